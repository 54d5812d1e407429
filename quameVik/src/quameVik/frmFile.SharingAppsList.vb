Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>What frmFile.UpdateTreeNodes (the shared-files apps' list and the notices of a kind with no app) calls.</summary>
Partial Public Class frmFile

    Private Delegate Sub AdjustListViewViewCallback(ByVal listview As ListView, ByVal view As View)
    Private Delegate Sub IsEmptyDelegate(ByVal isEmpty As Boolean, ByVal node As TreeNode)

    ''' <summary>The language keys of the notices of the shared-files page.</summary>
    Private NotInheritable Class LanguageKey
        Public Const FileNoFileSharingApp As String = "File_NoFileSharingApp"
        Public Const FileJailbreakFirst As String = "File_JailbreakFirst"
        Public Const FileDownloadInstallApp As String = "File_DownloadInstallApp"
        Public Const FileNoFileSharingDownloadCydia As String = "File_NoFileSharingDownloadCydia"
        ' The keys of frmFile.ThreadLoad (load errors and the list of the phone's main folders).
        Public Const UnknowError As String = "Common_UnknowError"
        Public Const DeviceMain As String = "File_DeviceMain"
        Public Const ComputerDetail As String = "File_ComputerDetail"
        Public Const SystemRoot As String = "File_SystemRoot"
        Public Const SystemRootDetail As String = "File_SystemRootDetail"
        Public Const Jailbreak As String = "File_Jailbreak"
        Public Const UserFolder As String = "File_UserFolder"
        Public Const InstalousFolder As String = "File_InstalousFolder"
        Public Const CydiaDownloadFolder As String = "File_CydiaDownloadFolder"
        Public Const MediaFolder As String = "File_MediaFolder"
        Public Const PhotoFolder As String = "File_PhotoFolder"
        Public Const DeviceDetail As String = "File_DeviceDetail"
    End Class

    ''' <summary>The screen's log (the program's log file).</summary>
    Private NotInheritable Class LogHelper
        Public Shared Sub Log(ByVal text As String)
            Common.Log(text)
        End Sub
    End Class

    ''' <summary>The screen's tree (tvwLeft) under the name frmFile.UpdateTreeNodes uses.</summary>
    Private ReadOnly Property tvwFile As tbTreeViewEx
        Get
            Return tvwLeft
        End Get
    End Property

    ''' <summary>The worker that reads the phone's sharing apps (bgwGetiTunesSharingAppList).</summary>
    Private ReadOnly Property BackgroundWorker As System.ComponentModel.BackgroundWorker
        Get
            Return bgwGetiTunesSharingAppList
        End Get
    End Property

    ''' <summary>The picture of the app a kind of shared file needs (on the documents notice).</summary>
    Private ReadOnly Property picAppIcon As PictureBox
        Get
            Return picDocumentAppIcon
        End Get
    End Property

    ''' <summary>Shows the notice that no app on the phone shares files (isEmpty), or the list of apps.</summary>
    Private Sub SetEmptyState(ByVal isEmpty As Boolean)
        pnlNoApp.Visible = isEmpty
        If isEmpty Then
            lblNoAppInfo.Text = mEmptyDescription
            pnlNoApp.BringToFront()
        End If
        If lvFiles IsNot Nothing Then lvFiles.Visible = Not isEmpty
    End Sub

    ''' <summary>The name the app is shown under.</summary>
    Private Shared Function FSName(ByVal info As FileSharingPackageInfo) As String
        If info Is Nothing Then Return String.Empty
        If Not String.IsNullOrEmpty(info.DisplayName) Then Return info.DisplayName
        Return If(info.Name, info.Identifier)
    End Function

    ''' <summary>A tree node for an app that shares files (its key is the app's identifier).</summary>
    Private Function NodeWithNameForFileSharing(ByVal identifier As String, ByVal text As String, ByVal nodeType As TreeNodeType) As TreeNode
        If String.IsNullOrEmpty(identifier) OrElse tvwLeft.Nodes.Find(identifier, True).Length > 0 Then Return Nothing
        Dim node As New tbTreeNode(identifier, text, nodeType)
        node.Tag = identifier
        node.ImageKey = "FileSharing"
        node.SelectedImageKey = "FileSharing"
        Return node
    End Function

    ''' <summary>The apps' nodes show the apps' names.</summary>
    Private Sub UpdateNodesText()
        If mPackageDic Is Nothing Then Return
        For Each pair As KeyValuePair(Of String, FileSharingPackageInfo) In mPackageDic
            For Each node As TreeNode In tvwLeft.Nodes.Find(pair.Key, True)
                Dim text As String = FSName(pair.Value)
                If node.Text <> text Then node.Text = text
            Next
        Next
    End Sub

    ''' <summary>The title of the right side.</summary>
    Private Sub UpdateTitle(ByVal text As String)
        lblTitle.Text = text
    End Sub

    ''' <summary>
    ''' Which parts of the documents side show: the documents notice, the choice of another app,
    ''' the no-app notice, the file list, the too-low-version notice and the could-not-open notice.
    ''' </summary>
    Private Sub SetDetailDataVisible(ByVal blnDocument As Boolean, ByVal blnSelectApp As Boolean, ByVal blnNoApp As Boolean, ByVal blnFiles As Boolean, ByVal blnVersionTooLow As Boolean, ByVal blnLoadFailure As Boolean)
        pnlDocument.Visible = blnDocument AndAlso Not blnFiles
        pnlSelectApp.Visible = blnSelectApp
        lblNoInstallAppDescription.Visible = blnNoApp
        lblDownloadApp.Visible = blnNoApp
        btnDownloadApp.Visible = blnNoApp
        lblNoInstallAppDownloadCydia.Visible = blnNoApp
        If lvFiles IsNot Nothing Then lvFiles.Visible = blnFiles
        pnlDeviceVersionIsTooLow.Visible = blnVersionTooLow
        pnlLoadAfcFailure.Visible = blnLoadFailure
        If blnVersionTooLow Then pnlDeviceVersionIsTooLow.BringToFront()
        If blnLoadFailure Then pnlLoadAfcFailure.BringToFront()
    End Sub

    ''' <summary>The label shows the text at its full width.</summary>
    Private Shared Sub SetLinkLabel(ByVal label As Label, ByVal text As String)
        label.Text = text
        label.Width = label.PreferredWidth
    End Sub

    ''' <summary>The app installed on the phone for the kind of shared file (Nothing when none is).</summary>
    Private Function GetFSTypeApp(ByVal type As FileSharingType) As FileSharingPackageInfo
        If mFSTypesDic Is Nothing OrElse mPackageDic Is Nothing OrElse Not mFSTypesDic.ContainsKey(type) Then Return Nothing
        Dim appId As String = mFSTypesDic(type)
        If appId Is Nothing OrElse Not mPackageDic.ContainsKey(appId) Then Return Nothing
        Return mPackageDic(appId)
    End Function

    ''' <summary>The icon of the app the kind of shared file needs (the general app icon while it is not on the phone).</summary>
    Private Function GetAPIcon(ByVal type As FileSharingType) As Image
        Dim info As FileSharingPackageInfo = GetFSTypeApp(type)
        If info IsNot Nothing AndAlso info.AppIcon IsNot Nothing Then Return info.AppIcon
        Return My.Resources.file_fileapp_47
    End Function

    ''' <summary>The name of the installed app that takes the kind of shared file (its id while it is not on the phone).</summary>
    Private Function GetInstallAppName(ByVal type As FileSharingType) As String
        Dim info As FileSharingPackageInfo = GetFSTypeApp(type)
        If info IsNot Nothing Then Return FSName(info)
        Return GetDownloadAppName(type)
    End Function

    ''' <summary>The name of the app to get for the kind of shared file.</summary>
    Private Function GetDownloadAppName(ByVal type As FileSharingType) As String
        If mFSTypesDic IsNot Nothing AndAlso mFSTypesDic.ContainsKey(type) AndAlso Not String.IsNullOrEmpty(mFSTypesDic(type)) Then
            Return mFSTypesDic(type)
        End If
        Return type.ToString()
    End Function

End Class

End Namespace
