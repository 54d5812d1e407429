' Sets up the music form: it localizes menu and button texts, hooks the form to the application's
' main toolbar, builds its own toolbar entries, and embeds one shared info subform in a panel.
' InitControls assigns Language from the application before InitMenu and CreateToolBarItems run,
' because both read their texts through it. The subform's save and cover requests are routed back
' into UpdateMusicInfo and LoadAlbumCover on this form.
Imports Welmero.CoreFoundation
Imports System.Windows.Forms
Namespace Welmero.AppUnion
Partial Public Class BaseMusicForm
    Inherits Components.tbBaseGuiForm

    Public Event PlayStatusChange As PlayStatusChangeHandler
    Public Event MusicMod As MuiscModHandler
    Public Event MusicDel As MuiscDelHandler
    Public Event MusicFolderAdd As System.EventHandler
    Public Event MusicAddFile As AddMusicFileHandler

    ''' <summary>
    ''' Created only on the first InitControls call and then reused, so later calls keep the same
    ''' subform and its handlers.
    ''' </summary>
    Private mBaseInfoForm As MusicBaseInfoForm
    Private tsmiPlay As System.Windows.Forms.ToolStripMenuItem
    Private tsmiDeleteFromList As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Only the main toolbar button is kept, because its tooltip is set after creation.
    ''' </summary>
    Private mToolBarButton As Welmero.Components.tbButton

    Protected Overrides Sub SetInterface()
        ' The base texts are applied first, and the assignments below then set this form's own
        ' controls.
        MyBase.SetInterface()
        Me.btnMusicInfo.Text = Me.Language.GetString("")
        Me.btnWebDetail.Text = Me.Language.GetString("")
        Me.tsmiPlay.Text = Me.Language.GetString("")
        Me.tsmiRingstoneMaker.Text = Me.Language.GetString("")
        Me.tsmiDeleteFromList.Text = Me.Language.GetString("")
        Me.tsmiDeleteFromDisk.Text = Me.Language.GetString("")
        Me.tsmiSearch.Text = Me.Language.GetString("")
        Me.tsmiAll.Text = Me.Language.GetString("")
        Me.tsmiTitle.Text = Me.Language.GetString("")
        Me.tmsiArtist.Text = Me.Language.GetString("")
        Me.tsmiAlbum.Text = Me.Language.GetString("")
        Me.btnMusicInfo.Text = Me.Language.GetString("")
        Me.btnCollapse.Text = Me.Language.GetString("")
        Me.lblLoading.Text = Me.Language.GetString("")
        Me.btnGetIRingtones.Text = Me.Language.GetString("")
        Me.btnMakeRingtone.Text = Me.Language.GetString("")
        Me.btnDelete.Text = Me.Language.GetString("")
        Me.btnAllSelect.Text = Me.Language.GetString("")
        Me.btnSelectRev.Text = Me.Language.GetString("")
    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        Me.CanbeMove = False
        Me.Language = Me.mApplication.Language

        ' Removing before adding keeps exactly one subscription if InitControls runs again, since
        ' removing a handler that is not attached does nothing.
        RemoveHandler Me.mApplication.MainToolBar_ItemClick, AddressOf OnMainToolBarItemClick
        AddHandler Me.mApplication.MainToolBar_ItemClick, AddressOf OnMainToolBarItemClick

        ' Both calls depend on Language having been assigned just above.
        Me.InitMenu()
        Me.CreateToolBarItems(Me.Name)

        If Me.mBaseInfoForm Is Nothing Then
            Me.mBaseInfoForm = New MusicBaseInfoForm(Me.mApplication, "")
            ' The same remove-then-add pattern guards against attaching the save handler twice.
            RemoveHandler Me.mBaseInfoForm.MusicSave, AddressOf OnMusicSave
            AddHandler Me.mBaseInfoForm.MusicSave, AddressOf OnMusicSave
            RemoveHandler Me.mBaseInfoForm.GetAlbumCover, AddressOf OnGetAlbumCover
            AddHandler Me.mBaseInfoForm.GetAlbumCover, AddressOf OnGetAlbumCover
        End If
        ' This runs on every InitControls call, including calls that reuse an existing subform.
        Utility.AddForm2Panel(Me.mBaseInfoForm, Me.pnlBaseInfo)

        Me.btnMusicInfo.Checked = True
        Me.btnCollapse.Checked = True

        Try
            ' The font is set inside Try so that an exception from creating it is caught rather
            ' than stopping the rest of initialization.
            Me.lblRingtoneTitle.Font = New System.Drawing.Font("", 28.0F)
        Catch ex As Exception
            Me.lblRingtoneTitle.Font = New System.Drawing.Font("", 28.0F)
        End Try
    End Sub

    Private Sub OnMusicSave(ByVal sender As Object, ByVal info As MusicInfo, ByVal blnChanged As Boolean)
        ' The changed flag is forwarded as received, and the third argument is always False on
        ' this path.
        Me.UpdateMusicInfo(info, blnChanged, False)
    End Sub

    Private Sub OnGetAlbumCover(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.LoadAlbumCover()
    End Sub

    Private Sub CreateToolBarItems(ByVal formName As String)
        ' Every item below is registered under Me.Name, which keys this form's toolbar.
        Me.mApplication.CreateNewToolBar(Me.Name, Me, True)

        Me.mToolBarButton = Me.mApplication.CreateNewToolBarItem(Me.Name, "", Me.Language.GetString(""), My.Resources.Toolbar_Main, New System.EventHandler(AddressOf OnToolBarMainButtonClick))
        Me.mToolBarButton.tbToolTip = Me.Language.GetString("")

        ' The import items use the overload that takes the form and a position index, 1 and 2
        ' here.
        Me.mApplication.CreateNewToolBarItem(Me.Name, Me, 1, "", Me.Language.GetString(""), My.Resources.Toolbar_ImportFiles, New System.EventHandler(AddressOf OnImportFilesClick))
        Me.mApplication.CreateNewToolBarItem(Me.Name, Me, 2, "", Me.Language.GetString(""), My.Resources.Toolbar_ImportFolder, New System.EventHandler(AddressOf OnImportFolderClick))
        Me.mApplication.CreateNewToolBarItem(Me.Name, "", Me.Language.GetString(""), My.Resources.Toolbar_Separator)
        Me.mApplication.CreateNewToolBarItem(Me.Name, "", Me.Language.GetString(""), My.Resources.Toolbar_Extra, New System.EventHandler(AddressOf OnToolBarExtraClick))
    End Sub
End Class
End Namespace
