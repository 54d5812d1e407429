Imports System.ComponentModel
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
''' <summary>
''' The import window's constructor and the members its pieces call under other names: the
''' obfuscated piece (.3) names the fields and helpers of the plain piece (.4) differently.
''' </summary>
Partial Public Class frmImportMusic

    ''' <summary>Columns of the folder grid ("clm" and the value name the column).</summary>
    Private Enum ColumnIndex
        btnDel = 0
        strPatch = 1
        strMusicCount = 2
        strMusicFolderSize = 3
    End Enum

    Private Delegate Sub GqQTaQ3tPaSqK5XSmCj(ByRef folders As List(Of FolderInfo))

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

#Region "fields of the .3 piece"
    ''' <summary>The folders to import (List).</summary>
    Private Property n8pMP4k96() As List(Of FolderInfo)
        Get
            Return _NewFolderInfoList
        End Get
        Set(ByVal value As List(Of FolderInfo))
            _NewFolderInfoList = value
        End Set
    End Property

    ''' <summary>The folders the library had (CurrentList).</summary>
    Private Property VmjSIVXpr() As List(Of FolderInfo)
        Get
            Return _DBFolderInfoList
        End Get
        Set(ByVal value As List(Of FolderInfo))
            _DBFolderInfoList = value
        End Set
    End Property

    Private ReadOnly Property nqpOEH3uX() As IApplication
        Get
            Return mApplication
        End Get
    End Property

    Private Property gnE2Qi3Dk() As tbDataGridView
        Get
            Return DvgView
        End Get
        Set(ByVal value As tbDataGridView)
            DvgView = value
            dgvMusic = value
        End Set
    End Property

    Private Property AVty2QA3J() As ImportFolderStatus
        Get
            Return _Status
        End Get
        Set(ByVal value As ImportFolderStatus)
            _Status = value
            mImportStatus = value
        End Set
    End Property
#End Region

#Region "helpers of the .3 piece"
    Private Sub SetBaseInterface()
        MyBase.SetInterface()
    End Sub

    Private Shared Sub wbJdQc4wJiTUZFpHAO7F(ByVal form As frmImportMusic)
        form.SetBaseInterface()
    End Sub

    Private Shared Function OBIbAd44ZJ7BEcWgDYUL(ByVal form As frmImportMusic) As tbButton
        Return form.btnResacn
    End Function

    Private Shared Sub cM7a5M4waLLC9gECdqQZ(ByVal button As tbButton, ByVal text As String)
        button.tbText = text
    End Sub

    Private Shared Function oFySSJ44gEi8vAeMtKwk(ByVal form As frmImportMusic) As Label
        Return form.lblImportMusic
    End Function

    Private Shared Function VLZsqc44PoL3RZwa2LUl(ByVal form As frmImportMusic) As Label
        Return form.lblGuideDescription1
    End Function

    Private Shared Function Y9E1254w12abZTOhmZ8H(ByVal form As frmImportMusic) As tbButton
        Return form.btnFinish
    End Function

    Private Shared Function rklblh4wl5PXkjorGLtF(ByVal form As frmImportMusic) As tbButton
        Return form.btnCancelGuide
    End Function

    Private Shared Function elUN5A4w0YXUCsPEe58w(ByVal form As frmImportMusic) As Label
        Return form.lblTitle
    End Function

    Private Shared Sub e5u75544JklBvBLPSMEM(ByVal label As Label, ByVal text As String)
        label.Text = text
    End Sub

    Private Shared Sub Im34Vk4wUEXIrTpIvUjV(ByVal form As frmImportMusic, ByVal grid As tbDataGridView, ByVal emptyMessage As String)
        form.InitDataGrid(grid, emptyMessage)
    End Sub

    Private Sub G0gw07YtF()
        bgwSearchMusicFolderStartRunWork()
    End Sub

    Private Sub RNJc3NaJw(ByVal page As PanelShowPage)
        ShowPanel(page)
    End Sub

    Private Sub SBJbNNG6H()
        UpdateTitle()
    End Sub

    Private Sub NZITbiRjU()
        btnOk_Click()
    End Sub

    Private Function L9TI33GTY(ByVal folder As String) As Boolean
        Return CBool(IsContainsFolder(folder))
    End Function

    Private Sub SelectFolder(ByVal row As DataGridViewRow)
        SelectedFolder(row)
    End Sub

    Private Shared Sub Etj24W441PiCLp4XRJDr(ByVal grid As tbDataGridView)
        grid.ResumeLayout()
    End Sub

    Private Shared Sub gNR6M34w7FV4dPxtQqoy(ByVal grid As tbDataGridView)
        grid.Refresh()
    End Sub

    Private Shared Function wdfu844we1ecZ3Sbfp7I(ByVal form As frmImportMusic) As Label
        Return form.lblState
    End Function

    Private Shared Sub xZ1l0Q4wiN2EcHxyBmbs(ByVal control As Control, ByVal enabled As Boolean)
        control.Enabled = enabled
    End Sub

    Private Shared Sub EtpFXV4wBg9Cqx3W6Dp3(ByVal form As frmImportMusic)
        form.UpdateTitle()
    End Sub

    Private Shared Function TbDi7Q4tNmCGQhZQeajI(ByVal value As Object) As Boolean
        Return CBool(value)
    End Function

    Private Shared Function KqSon84wzvSf1CpkJAto(ByVal form As frmImportMusic, ByVal folder As String) As Object
        Return form.IsContainsFolder(folder)
    End Function

    Private Shared Function m0sjrt4wuhdMFaHKLDxd(ByVal form As frmImportMusic) As BackgroundWorker
        Return form.bgwSearch
    End Function

    Private Shared Sub MaekYe4t4w5YvVSLO9kJ(ByVal worker As BackgroundWorker, ByVal folder As String)
        worker.RunWorkerAsync(folder)
    End Sub

    Private Shared Sub qoQ0eu4twViTm7J76HvY(ByVal form As frmImportMusic, ByVal searching As Boolean)
        form.UpdateButtonStatus(searching)
    End Sub

    Private Shared Sub ethqN04t6VaPhw5kkJNF(ByVal form As frmImportMusic)
        form.bgwSearchMusicFolderStartRunWork()
    End Sub
#End Region

End Class
End Namespace
