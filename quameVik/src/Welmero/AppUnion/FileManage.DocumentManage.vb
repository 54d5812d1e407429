' Keeps the form's list of apps that allow file sharing in step with the phone, switches the left
' pane between the folder tree and the document-app tree, and opens a file-sharing connection for
' whichever app node is selected. The fileSharingApps dictionary is shared by every part: install
' events patch it, the reload button empties it, icon loading copies its icons into two image
' lists, and lookups search it by identifier. A one-shot flag, selectNodeByTimer, lets either tree
' button defer node selection to timerSelectDocumentNode instead of selecting at once.
' Per-app-type helpers pick the caption, subtitle and picture shown for a sharing app.
Imports System.Threading
Imports Welmero.Device
Imports Welmero.DataTransfer
Imports Welmero.Components
Imports PkgInstaller
Imports Welmero.CoreFoundation
Imports Welmero.CrashReport
Imports System.Collections.Generic
Namespace Welmero.AppUnion
Partial Public Class FileManage
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' Small icons keyed by package identifier, filled from each app's AppIcon.
    ''' </summary>
    Private appIconsSmall As System.Windows.Forms.ImageList
    ''' <summary>
    ''' Large icons keyed by package identifier, filled from each app's AppIconOriginal.
    ''' </summary>
    Private appIconsLarge As System.Windows.Forms.ImageList
    Private sharingAppsLoaded As Boolean
    ''' <summary>
    ''' Connection handle for the app in currentSharingAppId, replaced whenever a different app node
    ''' is opened.
    ''' </summary>
    Private sharingAfcHandle As IntPtr
    ''' <summary>
    ''' Keyed by package identifier; the install handler only ever adds entries whose
    ''' UIFileSharingEnabled is true.
    ''' </summary>
    Private fileSharingApps As Dictionary(Of String, Welmero.CoreFoundation.FileSharingPackageInfo)
    ''' <summary>
    ''' One-shot flag: the next checked tree button clears it and hands selection to
    ''' timerSelectDocumentNode.
    ''' </summary>
    Private selectNodeByTimer As Boolean
    Private reloadAppList As Boolean

    ''' <summary>
    ''' Patches the dictionary in place after an install on this device, and skips events with no
    ''' identifier, for another device, with no package info, or when the dictionary is empty.
    ''' </summary>
    Public Sub mDevice_InstallApplicationSucceed(ByVal sender As Object, ByVal e As Welmero.Device.InstallApplicationCompletedEventArgs)
        Dim pkg As Welmero.CoreFoundation.FileSharingPackageInfo = e.Info
        If Len(e.Identifier) <= 0 Then Return
        If phoneDevice.Identifier <> e.Identifier Then Return
        If pkg Is Nothing OrElse fileSharingApps.Count <= 0 Then Return
        ' Dictionary.Add throws on a duplicate key, so an updated app's old entry is removed
        ' first.
        If fileSharingApps.ContainsKey(pkg.Identifier) Then
            fileSharingApps.Remove(pkg.Identifier)
        End If
        ' An update that turns file sharing off leaves the app removed rather than re-added.
        If Not pkg.UIFileSharingEnabled Then Return
        fileSharingApps.Add(pkg.Identifier, pkg)
    End Sub


#Region "触发控件事件"
    Private Sub lblGettbTui_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGettbTui.Click
        Dim result As Boolean = CheckDownloadUrlHelper.DownloadTbTui(mainApp, phoneDevice.DeviceUniqueIdentifier)
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires on uncheck, so only the newly checked button does any work.
    ''' </summary>
    Private Sub btnFolderManage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not btnFolderManage.Checked Then Return
        ' A pending timer request is consumed once and returns early, leaving the other-app panel
        ' as it was.
        If selectNodeByTimer Then
            selectNodeByTimer = False
            timerSelectDocumentNode.Start()
            Return
        End If
        IniSetting.SetFileManagerSelectedTag("")
        tvwLeft.BringToFront()
        picFileManage.Image = My.Resources.FileManage_SimpleIcon
        ' An existing selection is re-assigned and TreeView_Selected is called directly so the
        ' right pane is rebuilt for that node.
        If tvwLeft.SelectedNode IsNot Nothing Then
            tvwLeft.SelectedNode = tvwLeft.SelectedNode
            Dim args As New System.Windows.Forms.TreeViewEventArgs(tvwLeft.SelectedNode)
            TreeView_Selected(tvwLeft, args)
        Else
            ' With no selection, Nodes.Find searches all levels for a node whose key equals the
            ' documents folder path; the first match is selected, and with none nothing is
            ' selected.
            Dim foundNodes As System.Windows.Forms.TreeNode() = tvwLeft.Nodes.Find(phoneDevice.iPath.DocumentsFolder, True)
            If foundNodes IsNot Nothing AndAlso foundNodes.Length > 0 Then
                tvwLeft.SelectedNode = foundNodes(0)
            End If
        End If
        plnSelectOtherApp.Visible = False
        plnSelectOtherApp.SendToBack()
        btnUseOtherApp.Visible = False
    End Sub

    ''' <summary>
    ''' Unlike the folder button, this brings its tree to the front before checking the timer flag,
    ''' so the tree shows even when selection is deferred.
    ''' </summary>
    Private Sub btnDocumentManage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Not btnDocumentManage.Checked Then Return
        IniSetting.SetFileManagerSelectedTag("")
        tvwLeftDocument.BringToFront()
        If selectNodeByTimer Then
            selectNodeByTimer = False
            timerSelectDocumentNode.Start()
            Return
        End If
        ' An empty tree returns with nothing selected; otherwise the first root node is the
        ' default.
        If tvwLeftDocument.SelectedNode Is Nothing Then
            If tvwLeftDocument.Nodes Is Nothing OrElse tvwLeftDocument.Nodes.Count <= 0 Then Return
            tvwLeftDocument.SelectedNode = tvwLeftDocument.Nodes(0)
        Else
            tvwLeftDocument.SelectedNode = tvwLeftDocument.SelectedNode
            Dim args As New System.Windows.Forms.TreeViewEventArgs(tvwLeftDocument.SelectedNode)
            TreeView_Selected(tvwLeftDocument, args)
        End If
    End Sub
#End Region

#Region "后台访问"

    ''' <summary>
    ''' Does nothing for a node with no package id or for the app already open, so repeated clicks
    ''' on one app reuse the same handle.
    ''' </summary>
    Private Sub OpenSharingAppConnection(ByVal node As System.Windows.Forms.TreeNode)
        Dim TreeTag As String = Me.GetPackageIdFromNode(node)
        If Len(TreeTag) <= 0 Then
            Return
        End If
        If TreeTag = currentSharingAppId Then
            Return
        End If

        ' The id is stored before the handle is requested, so it changes even if the request gives
        ' back no usable handle.
        currentSharingAppId = TreeTag
        sharingAfcHandle = phoneDevice.GetAfcByFileSharing(currentSharingAppId, Welmero.Device.HouseArrestType.Document, False)
    End Sub
#End Region

#Region "公用函数"
    ''' <summary>
    ''' Matches the last path saved for the current file view against the dictionary keys; for
    ''' example, a saved path equal to an app's identifier returns that app, and no match returns
    ''' Nothing.
    ''' </summary>
    Private Function GetCurrentSharingApp() As Welmero.CoreFoundation.FileSharingPackageInfo
        Dim info As Welmero.CoreFoundation.FileSharingPackageInfo = Nothing
        Dim ButtonName As String = lastPathByCategory(currentFileView)
        For Each NameStr As String In fileSharingApps.Keys
            If NameStr = ButtonName Then
                info = fileSharingApps(NameStr)
            End If
        Next
        Return info
    End Function

    ''' <summary>
    ''' Most app types map straight to a fixed caption; one type also depends on the device's
    ''' product type.
    ''' </summary>
    Private Function GetAppDocumentText(ByVal appType As FileManagerAppType) As String
        Dim DocumentText As String = ""

        Select Case appType
            Case FileManagerAppType.ZhuoYue : DocumentText = ""
            Case FileManagerAppType.OurSelf : DocumentText = ""
            Case FileManagerAppType.OPlayer : DocumentText = ""
            Case FileManagerAppType.HDPlayerSrot : DocumentText = ""
            Case FileManagerAppType.JiaLing : DocumentText = ""
            Case FileManagerAppType.MoreLaughterHD : DocumentText = ""
            Case FileManagerAppType.BBPlayerV5 : DocumentText = ""
            Case FileManagerAppType.QQPlaer
                ' The product type is lower-cased before Contains, so the device's casing does not
                ' change which branch runs.
                If phoneDevice.ProductType.ToLower().Contains("危♨F¤缠₭®缠〓 缠ξ极…F♌dia 缠○牟♀in缠▽f〒m缠┮a缠₪法") Then
                    DocumentText = ""
                Else
                    DocumentText = ""
                End If
            Case Else : DocumentText = ""
        End Select
        Return DocumentText
    End Function

    ''' <summary>
    ''' Only one app type takes its subtitle from the language resources; the rest use fixed values.
    ''' </summary>
    Private Function GetAppDocumentSubTitle(ByVal appType As FileManagerAppType) As String
        Dim DocumentText As String = ""

        Select Case appType
            Case FileManagerAppType.JiaLing : DocumentText = ""
            Case FileManagerAppType.MoreLaughterHD : DocumentText = ""
            Case FileManagerAppType.BBPlayerV5 : DocumentText = ""
            Case FileManagerAppType.ZhuoYue : DocumentText = ""
            Case FileManagerAppType.OurSelf : DocumentText = Language.GetString("LabelAfterSupportSearchAppFileSubTitle")
            Case FileManagerAppType.QQPlaer
                If phoneDevice.ProductType.ToLower().Contains("危♨F¤缠₭®缠〓 缠ξ极…F♌dia 缠○牟♀in缠▽f〒m缠┮a缠₪法") Then
                    DocumentText = ""
                Else
                    DocumentText = ""
                End If
            Case FileManagerAppType.OPlayer : DocumentText = ""
            Case FileManagerAppType.HDPlayerSrot : DocumentText = ""
            Case Else : DocumentText = ""
        End Select
        Return DocumentText
    End Function


    ''' <summary>
    ''' Most types share one large picture, two use the file-app picture, and unknown types return
    ''' Nothing, which callers must allow for.
    ''' </summary>
    Private Function GetAppDocumentImage(ByVal appType As FileManagerAppType) As System.Drawing.Image
        Dim DocumentImage As System.Drawing.Image = Nothing

        Select Case appType
            Case FileManagerAppType.ZhuoYue
                DocumentImage = My.Resources.FileManage_oPlayer_Large
            Case FileManagerAppType.OurSelf
                DocumentImage = My.Resources.FileManage_oPlayer_Large
            Case FileManagerAppType.OPlayer
                DocumentImage = My.Resources.FileManage_oPlayer_Large
            Case FileManagerAppType.JiaLing
                DocumentImage = My.Resources.FileManage_FileApp_Large
            Case FileManagerAppType.MoreLaughterHD
                DocumentImage = My.Resources.FileManage_oPlayer_Large
            Case FileManagerAppType.BBPlayerV5
                DocumentImage = My.Resources.FileManage_oPlayer_Large
            Case FileManagerAppType.QQPlaer
                If phoneDevice.ProductType.ToLower().Contains("危♨F¤缠₭®缠〓 缠ξ极…F♌dia 缠○牟♀in缠▽f〒m缠┮a缠₪法") Then
                    DocumentImage = My.Resources.FileManage_QQVideo_Large
                Else
                    DocumentImage = My.Resources.FileManage_oPlayer_Large
                End If
            Case FileManagerAppType.HDPlayerSrot
                DocumentImage = My.Resources.FileManage_FileApp_Large
            Case Else
                DocumentImage = Nothing
        End Select
        Return DocumentImage
    End Function

#End Region

#Region "私有函数"
    ''' <summary>
    ''' Marks the list as not loaded, flags a reload and empties the dictionary, then reruns
    ''' selection handling as a file-sharing node so the list is fetched again; with no selected
    ''' node only the state is reset.
    ''' </summary>
    Private Sub ReloadSharingApps_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.sharingAppsLoaded = False
        reloadAppList = True
        ' While the dictionary is empty, the install handler ignores install events.
        Me.fileSharingApps.Clear()

        Dim _TreeNode As TreeNode = GetCurrentTreeView().SelectedNode
        If Not _TreeNode Is Nothing Then
            Me.OnAfterSelect(TreeNodeType.DocumentFileSharing, _TreeNode)
        End If
    End Sub

    ''' <summary>
    ''' ImageList belongs to the UI thread, so calls from other threads are re-run there through a
    ''' blocking Invoke.
    ''' </summary>
    Private Sub LoadSharingAppIcons()
        If InvokeRequired Then
            Me.Invoke(New System.Threading.ThreadStart(AddressOf Me.LoadSharingAppIcons))
            Return
        End If
        If Me.fileSharingApps Is Nothing Then Return
        If Me.fileSharingApps.Count <= 0 Then Return
        Dim pkg As Welmero.CoreFoundation.FileSharingPackageInfo
        For Each pkg In Me.fileSharingApps.Values
            If Not pkg.AppIcon Is Nothing Then
                ' The key check stops repeated calls from adding the same identifier twice; apps
                ' without an icon are skipped.
                If Not Me.appIconsSmall.Images.ContainsKey(pkg.Identifier) Then
                    Me.appIconsSmall.Images.Add(pkg.Identifier, pkg.AppIcon)
                End If
            End If
            If Not pkg.AppIconOriginal Is Nothing Then
                If Not Me.appIconsLarge.Images.ContainsKey(pkg.Identifier) Then
                    appIconsLarge.Images.Add(pkg.Identifier, pkg.AppIconOriginal)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears whichever list view is current, switching to the UI thread first when needed.
    ''' </summary>
    Private Sub ClearCurrentListView()
        If Me.InvokeRequired Then
            Me.Invoke(New ThreadStart(AddressOf ClearCurrentListView))
        Else
            Me.GetCurrentListView().Items.Clear()
        End If
    End Sub
#End Region

    Private Sub btnUseOtherApp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUseOtherApp.Click
        ' A tree with nodes always ends up with a selection before the panel opens.
        If tvwLeftDocument.SelectedNode Is Nothing Then
            If tvwLeftDocument.Nodes.Count > 0 Then
                tvwLeftDocument.SelectedNode = tvwLeftDocument.Nodes(0)
            End If
        End If
        ' Icons are loaded before the list is filled, so its items can find their images by
        ' identifier.
        Me.LoadSharingAppIcons()
        plnSelectOtherApp.Visible = True
        plnSelectOtherApp.BringToFront()
        mListViewiAppList.MainListView.Focus()
        Me.ShowOtherAppList(mListViewiAppList.MainListView)
    End Sub

End Class
End Namespace
