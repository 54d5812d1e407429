' Counts the local music or ringtones behind a tree node, and handles a few of the form's UI
' events. For ringtones, LoadMediaCount first brings the database in line with the ringtone
' download folder. It deletes records whose files are gone and inserts records for new mp3 files,
' then counts the entries that pass CheckRingtone. For other media it removes monitored folders
' that sit inside another monitored folder and adds up the music found in the folders that remain.
' Load_MusicLocal can be called from any thread because it hands itself to the UI thread when
' needed.
Imports Microsoft.Win32
Imports PkgInstaller
Imports quameVik.DeviceManagement
Imports Welmero.Device
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports System.IO

Namespace quameVik
Partial Public Class frmMusicLocal
    Inherits frmDeviceBase

    ''' <summary>
    ''' When called off the UI thread it calls itself again through Invoke, so the search box and
    ''' refresh button are always changed on the UI thread and always together.
    ''' </summary>
    Private Sub Load_MusicLocal(ByVal isSearch As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New delegate_Load_MusicLocal(AddressOf Load_MusicLocal), New Object() {isSearch})
        Else
            Me.txtSearch.Enabled = isSearch
            Me.btnRefresh.Enabled = isSearch
        End If
    End Sub

    Private Sub btnAbrot_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Only raises the mStopLoad flag; nothing is stopped here directly.
        Me.mStopLoad = True
    End Sub

    Private Sub lblGetRingtones_Click(ByVal sender As Object, ByVal e As EventArgs)
        OpenWebPage(Me.mApplication, "", "")
    End Sub

    ''' <summary>
    ''' The count is written to node.NodeNumber; nothing is returned.
    ''' </summary>
    Public Sub LoadMediaCount(ByVal node As tbTreeNode, ByVal type As Welmero.Device.MediaKind)

        If type = Welmero.Device.MediaKind.Ringtones Then
            Dim arrylist As New List(Of String)
            Dim createPlaylist As List(Of MusicInfo) = mMusicDB.GetAll_MusicInfo(MusicState.Temp, FileState.downloaded, String.Empty, arrylist, String.Empty, 0, PlaylistState.All, DateTime.MinValue, String.Empty, String.Empty, Media_Kind.Ringtone, False)

            Dim existList As New List(Of MusicInfo)
            Dim removeList As New List(Of String)
            Dim newfolderList As New List(Of String)

            ' Only mp3 files directly in the download folder are seen; subfolders are not
            ' searched.
            Dim files As String() = Directory.GetFiles(IniSetting.GetDownloadRingtoneFolder(), "*.mp3", SearchOption.TopDirectoryOnly)

            For Each c As String In files
                newfolderList.Add(c)
            Next

            For Each music As MusicInfo In createPlaylist
                If File.Exists(DirectCast(music, Mp3Info).FilePath) = False Then
                    mMusicDB.Delete_MusicInfo(DirectCast(music, Mp3Info))
                    Continue For
                End If
                existList.Add(music)
                ' Remove compares the exact path string, so a file that already has a record is
                ' not inserted again below.
                newfolderList.Remove(music.FilePath)
            Next

            removeList.Clear()
            removeList = Nothing

            ' Whatever is left is a file on disk with no database record.
            For Each c As String In newfolderList
                Dim musicinfo As New MusicInfo(c)

                ' A blank tag title falls back to the file name, e.g. "tone.mp3" becomes "tone".
                If musicinfo.Title.Trim().Length = 0 Then
                    DirectCast(musicinfo, Mp3Info).Title = Path.GetFileNameWithoutExtension(DirectCast(musicinfo, Mp3Info).FilePath)
                End If

                DirectCast(musicinfo, Mp3Info).MediaKind = Media_Kind.Ringtone
                mMusicDB.Insert_MusicInfo(musicinfo)
                existList.Add(musicinfo)
            Next

            Dim list As New List(Of MusicInfo)
            For Each music As MusicInfo In existList
                ' Every record found or inserted stays in the database, but only those that pass
                ' CheckRingtone are counted.
                If CheckRingtone(music) Then
                    list.Add(music)
                End If
            Next

            node.NodeNumber = list.Count

        Else
            Dim listMusic As New List(Of MusicInfo)
            Dim FolderList_Monitored As List(Of FolderInfo) = mMusicDB.GetAll_MonitoredFolder()
            Dim FolderB As New List(Of FolderInfo)

            For Each folder As FolderInfo In FolderList_Monitored
                ' Trailing backslashes are trimmed so the prefix checks below compare like with
                ' like.
                folder.MusicFolder = folder.MusicFolder.TrimEnd(New Char() {"\"c})
            Next

            ' A folder is set aside when another monitored folder is a prefix of it that ends at a
            ' separator. With "C:\Music" (8 characters), "C:\Music\Pop" has '\' at index 8 and is
            ' removed, while "C:\Musical" has 'a' there and is kept.
            For i As Integer = 0 To FolderList_Monitored.Count - 1
                Dim FolderA As FolderInfo = FolderList_Monitored(i)
                For j As Integer = 0 To FolderList_Monitored.Count - 1
                    If j = i Then
                        Continue For
                    End If
                    Dim parentFolder As FolderInfo = FolderList_Monitored(j)
                    If FolderA.MusicFolder.Length < parentFolder.MusicFolder.Length Then
                        Continue For
                    End If
                    If FolderA.MusicFolder.StartsWith(parentFolder.MusicFolder, StringComparison.OrdinalIgnoreCase) AndAlso
                        (FolderA.MusicFolder.Length = parentFolder.MusicFolder.Length OrElse "\/".IndexOf(FolderA.MusicFolder.Chars(parentFolder.MusicFolder.Length)) >= 0) Then
                        FolderB.Add(FolderA)
                        Exit For
                    End If
                Next
            Next

            For Each FolderB1 As FolderInfo In FolderB
                FolderList_Monitored.Remove(FolderB1)
            Next

            For Each folder As FolderInfo In FolderList_Monitored
                For Each parentFolder As FolderInfo In FolderList_Monitored
                    If folder Is parentFolder OrElse folder.MusicFolder.Length < parentFolder.MusicFolder.Length Then
                        Continue For
                    End If
                    If folder.MusicFolder.StartsWith(parentFolder.MusicFolder, StringComparison.OrdinalIgnoreCase) Then
                        FolderB.Add(folder)
                    End If
                Next
            Next

            If FolderList_Monitored IsNot Nothing Then
                For Each folder As FolderInfo In FolderList_Monitored
                    ' Each remaining folder is queried separately and the results are added
                    ' together for the node's total.
                    listMusic.AddRange(mMusicDB.GetAll_MusicInfo(MusicState.Temp, FileState.normal, "", folder.MusicFolder, "", -1, PlaylistState.Normal))
                Next
            End If

            node.NodeNumber = listMusic.Count
        End If

    End Sub

End Class
End Namespace
