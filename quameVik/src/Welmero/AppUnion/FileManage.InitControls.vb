' Prepares the file manager form at runtime, skipping all device work inside the designer. It
' stores the connected device's AFC handle and then calls CheckAfcService, prepares image lists
' and the saved view mode, and builds six list views, five of which go onto the container panel.
' It then loads file-sharing data, starts a file watcher, and hooks the watcher and app-install
' events. Any exception in that setup is swallowed, and the title font and last selected tab are
' still restored afterwards. A disconnected device skips even those two steps.
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.AppUnion
Imports Welmero.CoreFoundation
Imports Welmero.MediaFoundation
Imports Welmero.iPhoneDB
Imports tb = Welmero
Imports Welmero.MediaFoundation.Itunes
Imports Welmero.iDeviceFileBrowser

Namespace Welmero.AppUnion
Partial Public Class FileManage
Inherits tbBaseGuiForm

#Region " GUI 控件声明 "
    Private WithEvents btnReloadDocFileSharing As tb.Components.tbButton
#End Region

    Private MyDevice As iPhoneDevice
    Private lvFoundAppFound As tbListView
    Private lvFoundSysApp As tbListView
    Private lvFoundSysPkg As tbListView
    Private lvVoiceMemos As tbListView
    Private mView As View
    Private imlAppsLargeIcons As ImageList
    Private imlMyFolderLargeIcons As ImageList
    Private imlFileSearchIcons As ImageList
    Private imlFileSearchLargeIcons As ImageList
    Private MyDocs As String
    Private iAppPath As String
    Private db As MusicDB
    Private fw As FileWatcher
    Private lvDocFileSharing As tbListView

    ' AFC 服务
    Private _afcClientHandle As IntPtr

    ' 用于加载初始化控件
    Protected Overrides Sub InitControls()

        ' Device access and saved-settings restore run only at runtime, so the form can open in
        ' the designer without a device.
        If Not DesignMode Then
            InitializeGui(Me)
            Dim dtStart As DateTime = DateTime.Now
            Try
                ' Return here leaves the whole Sub, not just the Try, so the font and tab restore
                ' below are skipped when no device is connected.
                If MyDevice.IsConnected = False Then
                    Return
                End If
                _afcClientHandle = MyDevice.DefaultAfcHandle
                CheckAfcService()
                MyDocs = ""
                InitImageLists()
                InitViewMode()
                mView = IniSetting.GetFileManagerViewMode()
                ' Only LargeIcon checks the switch button; any other saved mode leaves it as it
                ' is.
                If mView = View.LargeIcon Then
                    ' 大图标模式
                    btnSwitchView.Checked = True
                End If
                lvFoundAppFound = GetListView(TreeNodeType.Other, imlAppsLargeIcons, imlMyFolderLargeIcons, Nothing, True)
                lvFoundSysApp = GetListView(TreeNodeType.FileSearch, imlFileSearchIcons, imlFileSearchLargeIcons, Nothing, True)
                lvFoundSysPkg = GetListView(TreeNodeType.MyFavorite, imlSmall, Me.GetLargeImageList(), Nothing, True)
                lvVoiceMemos = GetListView(TreeNodeType.VoiceMemo, Me.GetVoiceMemoImageList(), Me.GetLargeImageList())
                lvDocFileSharing = GetListView(TreeNodeType.iTunesFileSharing, imlAppsLargeIcons, imlMyFolderLargeIcons, Nothing, True)
                ' This view wraps the existing MainListView and, unlike the five above, is not
                ' added to pnl_Container here.
                mListViewiAppList.ListView = GetListView(TreeNodeType.iTunesFileSharing, imlAppsLargeIcons, imlMyFolderLargeIcons, mListViewiAppList.MainListView, False)
                Me.pnl_Container.Controls.Add(Me.lvFoundAppFound)
                Me.pnl_Container.Controls.Add(Me.lvFoundSysApp)
                Me.pnl_Container.Controls.Add(Me.lvFoundSysPkg)
                Me.pnl_Container.Controls.Add(Me.lvVoiceMemos)
                Me.pnl_Container.Controls.Add(Me.lvDocFileSharing)
                SetListViewNames()
                LoadDocFileSharing()
                InitFileWatcher()
                db = MusicDB.Instance()
                ' iAppPath is used as a format template: the device Identifier fills its
                ' placeholder, giving a per-device path that is then passed to Folder.CheckFolder.
                iAppPath = String.Format(iAppPath, MyDevice.Identifier)
                Folder.CheckFolder(iAppPath)
                ' Removing before adding keeps repeated InitControls calls from attaching the same
                ' handler twice; RemoveHandler does nothing when the handler is not attached.
                RemoveHandler fw.Changed, AddressOf OnFileWatcherChanged
                AddHandler fw.Changed, AddressOf OnFileWatcherChanged
                RemoveHandler MyDevice.InstallApplicationSucceed, AddressOf mDevice_InstallApplicationSucceed
                AddHandler MyDevice.InstallApplicationSucceed, AddressOf mDevice_InstallApplicationSucceed
            Catch ex As Exception
            End Try

            Try
                ' If the configured font family cannot be constructed, the Catch falls back to the
                ' Arial Unicode family at the same size of 28.
                lblOtherAppTitle.Font = New System.Drawing.Font(Define.FileManage_lblOtherAppTitle, 28)
            Catch ex As Exception
                lblOtherAppTitle.Font = New Font(Define.FileManage_ArialUnicodeMS, 28)
            End Try

            ' 加载上一次选中的tag
            Dim SelectedTag As String = IniSetting.GetFileManagerSelectedTag()
            ' Any other saved tag, including an empty one, selects folder management.
            If SelectedTag = Define.FileManage_btnDocumentManage Then
                btnDocumentManage.Checked = True
            Else
                btnFolderManage.Checked = True
            End If

        End If
    End Sub

End Class
End Namespace
