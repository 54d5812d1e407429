Imports System.ComponentModel
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
''' <summary>
''' The import window's constructor and the members its pieces call under other names: the
''' obfuscated piece (InitControls) names the fields and helpers of the plain piece (SearchFolders) differently.
''' </summary>
Partial Public Class frmImportMusic

    ''' <summary>Columns of the folder grid ("clm" and the value name the column).</summary>
    Private Enum ColumnIndex
        btnDel = 0
        strPatch = 1
        strMusicCount = 2
        strMusicFolderSize = 3
    End Enum

    Private Delegate Sub AddFolderRowsHandler(ByRef folders As List(Of FolderInfo))

    Public Sub New(ByVal application As IApplication)
        Me.InitializeComponent()
        Me.mApplication = application
        Me.Language = application.Language
        Me._MusicManager = CType(application.GetService(GetType(IPluginMusicManager)), IPluginMusicManager)
        Me.mMusicManager = Me._MusicManager
        Me._NewFolderInfoList = New List(Of FolderInfo)
        Me._DBFolderInfoList = New List(Of FolderInfo)
        AddHandler btnAdd.Click, AddressOf btnAdd_Click
        AddHandler btnDel.Click, AddressOf btnDel_Click
        AddHandler btnNext.Click, AddressOf OnCommandClick
        AddHandler btnCancelGuide.Click, AddressOf btnCancel_Click
        AddHandler btn_close.Click, AddressOf btnCancel_Click
        AddHandler bgwSearch.DoWork, AddressOf bgwSearch_DoWork
        AddHandler bgwSearch.RunWorkerCompleted, AddressOf bgwSearch_RunWorkerCompleted
        AddHandler bgwSearchMusicFolder.DoWork, AddressOf bgwSearchMusicFolder_DoWork
        AddHandler bgwSearchMusicFolder.RunWorkerCompleted, AddressOf bgwSearchMusicFolder_RunWorkerCompleted
    End Sub

#Region "fields of the InitControls piece"
    ''' <summary>The folders to import (List).</summary>
    Private Property newFolders() As List(Of FolderInfo)
        Get
            Return _NewFolderInfoList
        End Get
        Set(ByVal value As List(Of FolderInfo))
            _NewFolderInfoList = value
        End Set
    End Property

    ''' <summary>The folders the library had (CurrentList).</summary>
    Private Property libraryFolders() As List(Of FolderInfo)
        Get
            Return _DBFolderInfoList
        End Get
        Set(ByVal value As List(Of FolderInfo))
            _DBFolderInfoList = value
        End Set
    End Property

    Private ReadOnly Property hostApp() As IApplication
        Get
            Return mApplication
        End Get
    End Property

    Private Property folderGrid() As tbDataGridView
        Get
            Return DvgView
        End Get
        Set(ByVal value As tbDataGridView)
            DvgView = value
            dgvMusic = value
        End Set
    End Property

    Private Property currentStatus() As ImportFolderStatus
        Get
            Return _Status
        End Get
        Set(ByVal value As ImportFolderStatus)
            _Status = value
            mImportStatus = value
        End Set
    End Property
#End Region

#Region "helpers of the InitControls piece"
    Private Sub SetBaseInterface()
        MyBase.SetInterface()
    End Sub

    Private Shared Sub CallBaseSetInterface(ByVal form As frmImportMusic)
        form.SetBaseInterface()
    End Sub

    Private Shared Function GetRescanButton(ByVal form As frmImportMusic) As tbButton
        Return form.btnResacn
    End Function

    Private Shared Sub SetButtonText(ByVal button As tbButton, ByVal text As String)
        button.tbText = text
    End Sub

    Private Shared Function GetImportMusicLabel(ByVal form As frmImportMusic) As Label
        Return form.lblImportMusic
    End Function

    Private Shared Function GetGuideDescriptionLabel(ByVal form As frmImportMusic) As Label
        Return form.lblGuideDescription1
    End Function

    Private Shared Function GetFinishButton(ByVal form As frmImportMusic) As tbButton
        Return form.btnFinish
    End Function

    Private Shared Function GetCancelGuideButton(ByVal form As frmImportMusic) As tbButton
        Return form.btnCancelGuide
    End Function

    Private Shared Function GetTitleLabel(ByVal form As frmImportMusic) As Label
        Return form.lblTitle
    End Function

    Private Shared Sub SetLabelText(ByVal label As Label, ByVal text As String)
        label.Text = text
    End Sub

    Private Shared Sub InitGridOf(ByVal form As frmImportMusic, ByVal grid As tbDataGridView, ByVal emptyMessage As String)
        form.InitDataGrid(grid, emptyMessage)
    End Sub

    Private Sub StartFolderSearch()
        bgwSearchMusicFolderStartRunWork()
    End Sub

    Private Sub ShowPage(ByVal page As PanelShowPage)
        ShowPanel(page)
    End Sub

    Private Sub RefreshTitle()
        UpdateTitle()
    End Sub

    Private Sub CancelImport()
        CloseWithoutImport()
    End Sub

    Private Function ContainsFolder(ByVal folder As String) As Boolean
        Return CBool(IsContainsFolder(folder))
    End Function

    Private Sub SelectFolder(ByVal row As DataGridViewRow)
        SelectedFolder(row)
    End Sub

    Private Shared Sub ResumeGridLayout(ByVal grid As tbDataGridView)
        grid.ResumeLayout()
    End Sub

    Private Shared Sub RefreshGrid(ByVal grid As tbDataGridView)
        grid.Refresh()
    End Sub

    Private Shared Function GetStateLabel(ByVal form As frmImportMusic) As Label
        Return form.lblState
    End Function

    Private Shared Sub SetEnabled(ByVal control As Control, ByVal enabled As Boolean)
        control.Enabled = enabled
    End Sub

    Private Shared Sub UpdateTitleOf(ByVal form As frmImportMusic)
        form.UpdateTitle()
    End Sub

    Private Shared Function ToBoolean(ByVal value As Object) As Boolean
        Return CBool(value)
    End Function

    Private Shared Function ContainsFolderOf(ByVal form As frmImportMusic, ByVal folder As String) As Object
        Return form.IsContainsFolder(folder)
    End Function

    Private Shared Function GetSearchWorker(ByVal form As frmImportMusic) As BackgroundWorker
        Return form.bgwSearch
    End Function

    Private Shared Sub StartWorker(ByVal worker As BackgroundWorker, ByVal folder As String)
        worker.RunWorkerAsync(folder)
    End Sub

    Private Shared Sub UpdateButtonStatusOf(ByVal form As frmImportMusic, ByVal searching As Boolean)
        form.UpdateButtonStatus(searching)
    End Sub

    Private Shared Sub StartMusicFolderSearch(ByVal form As frmImportMusic)
        form.bgwSearchMusicFolderStartRunWork()
    End Sub
#End Region

End Class
End Namespace
