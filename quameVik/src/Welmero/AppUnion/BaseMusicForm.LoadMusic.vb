' Loads and refreshes the song list in this form's grid for whichever tree node is selected,
' deletes selected tracks from the database and the disk, and offers a device menu for importing.
' The tree's selection event drives loading. A one-time flag gates the work, and special list
' names route either to reload helpers or to database queries for recent additions and plays.
' Other nodes load by category or folder. Loaded items reach the grid and the player playlist
' through AddMuiscInfoList, and then the player's current track state is applied again.
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class BaseMusicForm
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' Raised at the end of DeleteFromDisk_EX with every selected source path, including empty ones
    ''' and paths whose files did not exist.
    ''' </summary>
    Public Event MusicDeleteFromDisk As MuiscDelHandler

    Friend DataGridView1 As Welmero.Components.tbDataGridView

    Private mPlayer As Welmero.Components.IPluginPlayer

    Private myMusicDB As Welmero.CoreFoundation.MusicDB

    ''' <summary>
    ''' Set once this form's list has loaded; the two recent lists reset it inside their branches so
    ''' each selection checks the database times again.
    ''' </summary>
    Private iHaveBindData As Boolean

    ''' <summary>
    ''' Newest insert time seen for Recently Added; only a later database time triggers a reload.
    ''' </summary>
    Private lastInsertMusic As Date
    ''' <summary>
    ''' Newest play time seen for Recently Played, compared the same way as lastInsertMusic.
    ''' </summary>
    Private lastPlayTime As Date

    Private mCMS As ContextMenuStrip

    Private ImportFromDeviceBtn As Welmero.Components.tbButton


    ''' <summary>
    ''' Counts only selected rows whose RealDel cell is true and lowers the selected node's count by
    ''' that number, e.g. three rows with two flagged and a count of 10 gives 8. It then marks all
    ''' paths in the database before removing the files.
    ''' </summary>
    Protected Overridable Sub DeleteFromDisk_EX()
        Dim DeletedFilePaths As List(Of String) = New List(Of String)()

        Dim c_Enabled As Integer = 0
        For Each row As DataGridViewRow In Me.DataGridView1.SelectedRows
            DeletedFilePaths.Add(CStr(row.Cells(MusicBaseInfoModel.SourceFilePath).Value))

            If ConvertHelper.ToBool(row.Cells(MusicBaseInfoModel.RealDel).Value) Then
                c_Enabled += 1
            End If
        Next

        '修改UI
        Me.mApplication.MainTreeView.SetcategoryMesicCount(Val(Me.mApplication.SelectedNode.NodeCountNumber & "") - c_Enabled)

        '真实删除
        Me.myMusicDB.Update_MusicInfo_MusicBaseInfo_DelFile(DeletedFilePaths)

        '再删除本地的数据
        For Each x As String In DeletedFilePaths
            ' Empty paths are skipped, and a failed delete is caught so the remaining files are
            ' still attempted.
            If Len(x) > 0 Then
                Try
                    If IO.File.Exists(x) Then
                        IO.File.Delete(x)
                    End If
                Catch ex As Exception
                End Try
            End If
        Next

        RaiseEvent MusicDeleteFromDisk(Me, DeletedFilePaths)
    End Sub


#Region "CMS"

    ''' <summary>
    ''' With exactly one connected device it authorizes that device directly; otherwise it rebuilds
    ''' the menu with one item per device, or a single No Device entry when none is connected, and
    ''' shows it under the button.
    ''' </summary>
    Private Sub ImportFromDeviceBtn_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        If Me.mDeviceManager.ConnectedDevices.Count = 1 Then
            AuthorAndDefault_Event(Me.mDeviceManager.ConnectedDevices(0))
            Exit Sub
        End If

        ' Layout is suspended while items are cleared and re-added so the menu lays out once at
        ' ResumeLayout.
        Me.mCMS.SuspendLayout()

        Me.mCMS.Items.Clear()

        If Me.mDeviceManager.ConnectedDevices.Count > 1 Then

            For Each x As iPhoneDevice In Me.mDeviceManager.ConnectedDevices
                Dim Mitem_To_iPhone As New ToolStripMenuItem(x.DeviceName, x.FuncDeviceIcon, New EventHandler(AddressOf SetDefaultIphone))
                ' The device is stored in Tag so SetDefaultIphone can recover it from the clicked
                ' item.
                Mitem_To_iPhone.Tag = x

                Me.mCMS.Items.Add(Mitem_To_iPhone)
            Next

        Else
            ' This item has no click handler, so choosing it does nothing.
            Dim cms_phone As ToolStripMenuItem = New ToolStripMenuItem(Language.GetString("No Device"))

            Me.mCMS.Items.Add(cms_phone)
        End If

        Me.mCMS.ResumeLayout()

        Me.mCMS.Show(Me.ImportFromDeviceBtn, New Point(0, Me.ImportFromDeviceBtn.Bottom - 3))

    End Sub


    Private Sub SetDefaultIphone(ByVal sender As Object, ByVal e As EventArgs)
        ' sender is the clicked menu item, read late-bound; its Tag holds the device set in
        ' ImportFromDeviceBtn_Click.
        Me.AuthorAndDefault_Event(DirectCast(sender.Tag, iPhoneDevice))
    End Sub

    ''' <summary>
    ''' Exec 设置默认Iphone  
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub AuthorAndDefault_Event(ByVal e As Welmero.Device.iPhoneDevice)
        ' Null or disconnected devices are ignored, and any exception from authorization is
        ' swallowed so the menu handler never throws.
        Try
            If e IsNot Nothing AndAlso e.IsConnected Then
                Dim aHelper As Device.AuthorizeHelper = Device.AuthorizeHelper.GetInstance(e)

                aHelper.Authorize(True)
            End If
        Catch : End Try
    End Sub

#End Region


#Region " Load Data "

    ''' <summary>
    ''' 根据 不同的Tree的选中的节点加载 节点的数据
    ''' </summary>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BaseMusicForm_SelectedIndexChanged(ByVal sender As Object, ByVal e As Components.tbTreeView_SelectedIndexChanged_EventArgs)

        ' Only checked nodes whose selected tree node name matches this form's Name are handled,
        ' so each form instance loads just its own list.
        If Not e.Node.Checked Then
            Exit Sub
        End If

        If Me.mApplication.MainTreeView.SelectedNode.Name <> Me.Name Then
            Exit Sub
        End If

        '--------时间 且相同 不加载--------
        Dim info_Start_Time As Date = Now()

        Dim un_info As CategoryInfo = CType(Me.mApplication.MainTreeView.SelectedNode.Tag, CategoryInfo)

        If un_info IsNot Nothing AndAlso Not un_info.UserDefine Then
            If un_info.Folders.Count <> 1 Then
            End If
        End If

        If Not Me.iHaveBindData Then
            Me.iHaveBindData = True

            Dim lMusicInfos As List(Of MusicInfo) = New List(Of MusicInfo)()
            Dim bBindList As Boolean = True

            ' The full and ringtone lists fill the grid through their own reload methods, so
            ' bBindList is turned off to skip the shared binding below.
            If Me.Name = ALL_MUSIC_PLAY_LIST Then
                '*************************************AllMusic************************************
                Me.ReloadAllMusic(True)
                bBindList = False

            ElseIf Me.Name = RECENTLY_ADDED_PLAY_LIST Then
                '*************************************Recently Added************************************
                Me.iHaveBindData = False

                Dim last_insert_time As Date = myMusicDB.Get_MusicInfo_LastInsertTime()

                ' Reloads only when the database reports a newer insert; the grid and playlist are
                ' cleared first so rows are not duplicated.
                If Date.Compare(last_insert_time, Me.lastInsertMusic) > 0 Then
                    Me.lastInsertMusic = last_insert_time
                    lMusicInfos = myMusicDB.GetAll_MusicInfo(, , , "", , 25)

                    Me.DataGridView1.Rows.Clear()
                    Me.mPlayer.GetUserPlaylist(Me.Name).Clear()
                Else
                    bBindList = False
                End If

            ElseIf Me.Name = RECENTLY_PLAYED_PLAY_LIST Then
                '*************************************Recently Played************************************
                Me.iHaveBindData = False

                ' This local shadows the field of the same name, so Me. is needed below to assign
                ' the field.
                Dim lastPlayTime As Date = Me.myMusicDB.Get_PlayRecord_LastPlayTime()

                If Date.Compare(lastPlayTime, Me.lastPlayTime) > 0 Then
                    Me.lastPlayTime = lastPlayTime
                    lMusicInfos = Me.myMusicDB.Get_PlayRecord_Recent()

                    Me.DataGridView1.Rows.Clear()
                    Me.mPlayer.GetUserPlaylist(Me.Name).Clear()

                    '因为如果音乐在设备上被删除时，修改了这个列表的值会导致运行时错误，所以使用了while 
                    Dim iMusicCounter As Integer = lMusicInfos.Count
                    ' Walks indices downward so removing an entry never shifts one not yet
                    ' visited, e.g. with 3 items it checks 2, 1, then 0. Tracks whose file no
                    ' longer exists are dropped.
                    While iMusicCounter > 0

                        iMusicCounter -= 1

                        Try
                            Dim info As MusicInfo = lMusicInfos.Item(iMusicCounter)

                            If Not IO.File.Exists(info.FilePath) Then
                                lMusicInfos.Remove(info)
                            End If
                        Catch ex As Exception
                        End Try

                    End While
                Else
                    bBindList = False
                End If

            ElseIf Me.Name = RINGTONE_PLAY_LIST Then
                Me.ReloadAllRingtone(True)
                bBindList = False

            ElseIf un_info.UserDefine Then
                ' User-defined categories load by their first folder, so Folders must hold at
                ' least one entry.
                lMusicInfos = Me.myMusicDB.GetAll_MusicInfo(, , , un_info.Folders(0))

            Else
                ' Other categories query by the category value with an empty folder argument.
                lMusicInfos = Me.myMusicDB.GetAll_MusicInfo(, , un_info.Category, "")

            End If

            ' Binding adds rows and playlist items, then starts monitoring each item before the
            ' local list is released.
            If bBindList Then
                info_Start_Time = Now()

                Me.AddMuiscInfoList(lMusicInfos, False)

                For Each x As MusicInfo In lMusicInfos
                    x.StartMonitor()
                Next

                lMusicInfos.Clear()
                lMusicInfos = Nothing
            End If

            info_Start_Time = Now()

            '将所有MusicList的Item 的制定播放状态 和 标识相同的Song 设置指定状态 
            If Me.mPlayer.CurrentMedia IsNot Nothing Then
                ' Any state other than playing or paused is passed as undefined, and rows matching
                ' the current source URL get that state.
                Dim playState As WMPPlayState = WMPPlayState.wmppsUndefined

                If Me.mPlayer.PlayState = WMPPlayState.wmppsPlaying Then
                    playState = WMPPlayState.wmppsPlaying
                ElseIf Me.mPlayer.PlayState = WMPPlayState.wmppsPaused Then
                    playState = WMPPlayState.wmppsPaused
                End If

                Me.SetPlayStatus(CStr(Me.mPlayer.CurrentMedia.sourceURL), playState)
            End If
        End If

        info_Start_Time = Now()
    End Sub

    ''' <summary>
    ''' On All Music Selected Load Data From DB
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ReloadAllMusic(Optional ByVal isFirstLoad As Boolean = False)

        ' Gathers songs from every monitored folder, then adds songs from the folders returned by
        ' CheckMusicFolder, flagged as monitor files. It clears the grid and player playlist and
        ' binds everything.
        Dim allMusicTreeNode As Components.tbTreeNode = Me.mApplication.MainTreeView.Nodes(ALL_MUSIC_PLAY_LIST)

        Dim lMusicInfos As List(Of MusicInfo) = New List(Of MusicInfo)()

        '将数据加入到 映射表里
        Dim monitorFolders As List(Of Welmero.CoreFoundation.FolderInfo) = myMusicDB.GetAll_MonitoredFolder()
        ' A null folder list contributes nothing, and the method still goes on to the checked
        ' folders.
        If monitorFolders IsNot Nothing Then
            For Each info As Welmero.CoreFoundation.FolderInfo In monitorFolders
                lMusicInfos.AddRange(myMusicDB.GetAll_MusicInfo(, , , info.MusicFolder))
            Next
        End If

        Dim chkfds As List(Of FolderInfo) = CheckMusicFolder()

        Dim var As List(Of String) = New List(Of String)()
        For Each minfld As FolderInfo In chkfds
            var.Add(minfld.MusicFolder)
        Next

        ' The list overload queries all checked folders in one call.
        If var.Count > 0 Then
            Dim lmList As List(Of MusicInfo) = myMusicDB.GetAll_MusicInfo(, , , var, , , , Nothing)

            For Each x As MusicInfo In lmList
                x.IsMonitorFile = True
            Next

            lMusicInfos.AddRange(lmList)

            ' On first load the checked-folder song count goes to SetcategoryMesicCount and is
            ' added to the All Music node count, e.g. 40 plus 12 becomes 52.
            If isFirstLoad Then
                Me.mApplication.MainTreeView.SetcategoryMesicCount(lmList.Count)

                allMusicTreeNode.NodeCountNumber = CStr(Val(allMusicTreeNode.NodeCountNumber & "") + lmList.Count)
            End If
        End If

        ' Clearing both the grid and the playlist first keeps repeated reloads from doubling
        ' entries.
        Me.DataGridView1.Rows.Clear()
        Me.mPlayer.GetUserPlaylist(Me.Name).Clear()

        '将 所有数据 添加到 播放器
        Me.AddMuiscInfoList(lMusicInfos, False)

        '-------------根据当前 分类列表显示的数目---------
        Dim currentTreeNode As Components.tbTreeNode = Me.mApplication.MainTreeView.Nodes(Me.Name)

        ' The node count only grows here: a node showing 50 with 60 rows becomes 60, and one
        ' showing 70 stays 70. Val reads non-numeric text as 0.
        If Val(currentTreeNode.NodeCountNumber) < DataGridView1.RowCount Then
            currentTreeNode.NodeCountNumber = CStr(DataGridView1.RowCount)
        End If

    End Sub

#End Region

End Class
End Namespace
