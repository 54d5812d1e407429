' Puts localized captions on this form's buttons, menu items and labels, and chooses which list
' view to show and how the loading panel is laid out. SetInterface runs the base version first,
' then assigns each caption from Language.GetString by key. SwitchViewMode reads the mode from
' GetRightViewMode, stores it in _viewMode, shows the matching list view, and docks or sizes the
' loading panel depending on whether the form has a parent.
Imports Welmero.Components
Imports System.Security.Permissions

Namespace quameVik
Partial Public Class frmFile
    Inherits frmFileBase

#Region " -- UI 属性 -- "

#End Region

#Region "-- 方法重写 --"

    ''' <summary>
    ''' 设置文本
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub SetInterface()
        ' The base class sets its text first, so any caption it also assigns is replaced by the
        ' lines below.
        MyBase.SetInterface()

        ' btnGoUp takes its text through SetLanguageString, while the other buttons set tbText,
        ' tbToolTip or Text directly.
        btnGoUp.SetLanguageString(Language.GetString("file_goUp"))
        btnNewFolder.tbText = Language.GetString("file_btnNewFolder")
        btnDelete.tbText = Language.GetString("file_btnDelete")
        btnRefresh.tbToolTip = Language.GetString("file_btnRefresh")
        btnUpload.tbText = Language.GetString("file_btnUpload")
        btnExport.Text = Language.GetString("file_btnExport")

        tsmiUploadFile.Text = Language.GetString("")
        tsmiDelete.Text = Language.GetString("")
        tsmiRename.Text = Language.GetString("")
        tsmiUploadDirectory.Text = Language.GetString("file_tsmiUploadDirectory")
        tsmiDownLoadToPC.Text = Language.GetString("file_tsmiDownLoadToPC")
        tsmiRefresh.Text = Language.GetString("file_tsmiRefresh")
        tsmiOpenFile.Text = Language.GetString("file_tsmiOpenFile")
        tsmiAddToMyFavorite.Text = Language.GetString("file_tsmiAddToMyFavorite")
        tsmiShareToWeiBo.Text = Language.GetString("file_tsmiShareToWeiBo")
        tsmiNewFolder.Text = Language.GetString("file_tsmiNewFolder")
        tsmiCopyPath.Text = Language.GetString("")
        tsmiProperty.Text = Language.GetString("")
        tsmiSelectAll.Text = Language.GetString("")
        tsmiSearchFolderTop.Text = Language.GetString("file_tsmiSearchFolderTop")
        tsmiSearchApp.Text = Language.GetString("file_tsmiSearchAppName")
        btnView.tbToolTip = Language.GetString("")
        tsmiCopyFromPC.Text = Language.GetString("file_tsmiCopyFromPC")
        tsmiLargeIcon.Text = Language.GetString("")
        tsmiDetail.Text = Language.GetString("")

        lbltbTuiTitle.Text = Language.GetString("file_lbltbTuiTitle")

        lbltbTuiDescription.Text = Language.GetString("file_lbltbTuiDescription")

        lblLoading.Text = Language.GetString("")

        lblMessage.Text = Language.GetString("file_lblDocFileSharingNotInstall")

        ' The first looked-up string is used as a String.Format template, and the second is
        ' inserted into it.
        lblDocNotInstallTip.Text = String.Format(Language.GetString(""), Language.GetString(""))

        btnChecktbTui.Text = Language.GetString("check_tbtui")

        lblLoadAfcTitle.Text = Language.GetString("")
        btnUseOtherApp.Text = Language.GetString("main_btnUseOtherApp")
        btnReloadAfc.Text = Language.GetString("")
        lblDeviceVersionIsTooLow.Text = Language.GetString("file_lblDeviceVersionIsTooLow")
        ' Same pattern: the looked-up "ContactBBS" text is inserted into the first string as a
        ' format argument.
        lblContactBBS.Text = String.Format(Language.GetString(""), Language.GetString("ContactBBS"))
        lblLoadAfcFailure.Text = Language.GetString("file_lblLoadAfcFailure")

        btnReloadDocFileSharing.Text = Language.GetString("file_btnReloadDocFileSharing")

        lblFileSharingNotify.Text = Language.GetString("file_lblFileSharingNotify")

        ' X becomes lblDocNotInstallTip's left edge plus this label's width plus 5, and Y is kept.
        ' For example, Left 100 and Width 60 give X 165. The width is read before the next
        ' statement sets the label's text.
        lblGettbTui.Location = New Point(lblDocNotInstallTip.Left + lblGettbTui.Width + 5, lblGettbTui.Location.Y)

        lblGettbTui.Text = Language.GetString("file_lblGettbTui")

        lblNoAppInfo.Text = Language.GetString("file_lblGettbTui")

        lblNoFileTitle.Text = Language.GetString("")
        lblTitle.Text = ""
    End Sub

#End Region

    ''' <summary>
    ''' Set by SwitchViewMode and compared with View.LargeIcon to pick the list view.
    ''' </summary>
    Private _viewMode As View
    ''' <summary>
    ''' SwitchViewMode replaces this with a new empty list on each call.
    ''' </summary>
    Private _lastViewMode As List(Of String)

    Private Sub SwitchViewMode()
        Me._lastViewMode = New List(Of String)()
        Me._viewMode = Me.GetRightViewMode()

        ' LargeIcon shows fbDeviceSiteListView. Any other mode, such as View.Details, shows
        ' fbDeviceListView.
        If Me._viewMode = View.LargeIcon Then

            Me.fbDeviceSiteListView.Visible = True
        Else

            Me.fbDeviceListView.Visible = True
        End If

        ' With a parent, the layout and loading panel fill the container. Without one, the loading
        ' panel takes infoPanel's size at tlpMain's position.
        If Me.Parent IsNot Nothing Then

            Me.tlpMain.Dock = DockStyle.Fill
            Me.pnlTopLoading.Dock = DockStyle.Fill
        Else

            Me.pnlTopLoading.Size = Me.infoPanel.Size
            Me.pnlTopLoading.Location = Me.tlpMain.Location
        End If
    End Sub

End Class
End Namespace
