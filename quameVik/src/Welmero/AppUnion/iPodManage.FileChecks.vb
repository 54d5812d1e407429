' Decides which files can be added to the current media view, depending on whether the converter
' at MediaHelper.ffmpeg exists, and starts the plugin download when it is missing. While the
' download runs, the requested files wait in _lstWaitAddFiles. A background worker walks the
' device's track list and marks tracks whose file path ends with a fixed suffix, or cannot be
' found over AFC, as missing. When the worker completes, RefreshDataGridViewGUI copies each
' track's IsExist flag into the grid. Both download paths fetch the plugin download manager lazily
' from the application's service provider and share it.
Imports System.ComponentModel
Imports System.IO
Imports System.Web
Imports System.Runtime.InteropServices
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.Device.DeviceHelper
Imports Welmero.Database
Imports Welmero.Objects
Imports Welmero.Utility
Imports Welmero.CoreFoundation
Imports Welmero.Web
Imports SharePodLib
Imports Welmero.Sync
Imports Welmero.Controls
Imports Welmero.Controls.Synchronization
Imports SharePodLib.Parsers.iTunesDB

Namespace Welmero.AppUnion
Partial Class iPodManage
    Inherits tbBaseGuiForm

#Region "下载插件"

    ''' <summary>
    ''' Returns True only when the current media type is one of three specific values and the file's
    ''' extension, compared in lower case, is in the fixed list. Any other media type gives False,
    ''' whatever the extension.
    ''' </summary>
    Private Function CheckFileNeedConvert(ByVal strFile As String) As Boolean
        Dim blnResult As Boolean = False
        Dim strExt As String = Path.GetExtension(strFile)
        If mMediaType = CType(2097154, MediaType) OrElse mMediaType = CType(2, MediaType) OrElse mMediaType = CType(32, MediaType) Then
            Dim strLowerExt As String = strExt.ToLower()
            Select Case strLowerExt
                Case "<ext1>", "<ext2>", "<ext3>", "<ext4>", "<ext5>", "<ext6>"
                    blnResult = True
            End Select
        End If
        Return blnResult
    End Function

    Private Sub OnOpenDeviceView(ByVal sender As Object, ByVal e As EventArgs)
        OpenDeviceView(mDevice.Identifier, False)
    End Sub

    Private Sub OnDownloadVideoPlugin(ByVal sender As Object, ByVal e As EventArgs)
        If _pluginDownloadManager Is Nothing Then
            _pluginDownloadManager = CType(CType(mApplication, IServiceProvider).GetService(GetType(PluginDownloadManager)), PluginDownloadManager)
        End If
        ' Removing each handler before adding it keeps it subscribed once, so repeated calls don't
        ' make OnPluginDownloading or OnPluginDownloaded run several times per event.
        RemoveHandler _pluginDownloadManager.DownloadItemCallBack, AddressOf OnPluginDownloading
        AddHandler _pluginDownloadManager.DownloadItemCallBack, AddressOf OnPluginDownloading
        RemoveHandler _pluginDownloadManager.DownloadItemCompleted, AddressOf OnPluginDownloaded
        AddHandler _pluginDownloadManager.DownloadItemCompleted, AddressOf OnPluginDownloaded
        _pluginDownloadManager.VideoPluginDownload()
    End Sub

#End Region

#Region "检查文件是否可以添加"

    ''' <summary>
    ''' A file is refused only when three conditions all hold: the media type is one of the three
    ''' listed, the converter is absent, and CheckFileNeedConvert accepts the extension. Every other
    ''' case returns True.
    ''' </summary>
    Private Function CheckFileCanAdd(ByVal strFile As String) As Boolean
        If mMediaType = CType(2, MediaType) OrElse mMediaType = CType(2097154, MediaType) OrElse mMediaType = CType(32, MediaType) Then
            If Not File.Exists(MediaHelper.ffmpeg) AndAlso CheckFileNeedConvert(strFile) Then
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' For the four listed media types with no converter, the user is offered the download. OK
    ''' starts it, replaces any earlier batch in _lstWaitAddFiles with all files and returns an
    ''' empty list, so nothing is added yet. Cancel returns only files not in lstCanNotAdd. Any
    ''' other type, or a present converter, returns every file unchanged.
    ''' </summary>
    Private Function GetCanAddFiles(ByVal files As String(), ByVal lstCanNotAdd As List(Of String), ByVal fileType As MediaType) As List(Of String)
        Dim lstFiles As New List(Of String)
        Select Case fileType
            Case CType(2, MediaType), CType(32, MediaType), CType(2097154, MediaType), CType(96, MediaType)
                If Not File.Exists(MediaHelper.ffmpeg) Then
                    If MessageBox.Show(Language.GetString("Music.Message.PluginMissing"), Language.GetString("Music.Title.PluginMissing"), MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk) = DialogResult.OK Then
                        If _pluginDownloadManager Is Nothing Then
                            _pluginDownloadManager = CType(CType(mApplication, IServiceProvider).GetService(GetType(PluginDownloadManager)), PluginDownloadManager)
                        End If
                        RemoveHandler _pluginDownloadManager.DownloadItemCallBack, AddressOf OnPluginDownloading
                        AddHandler _pluginDownloadManager.DownloadItemCallBack, AddressOf OnPluginDownloading
                        RemoveHandler _pluginDownloadManager.DownloadItemCompleted, AddressOf OnPluginDownloaded
                        AddHandler _pluginDownloadManager.DownloadItemCompleted, AddressOf OnPluginDownloaded
                        _pluginDownloadManager.VideoPluginDownload()
                        If _lstWaitAddFiles Is Nothing Then
                            _lstWaitAddFiles = New List(Of String)
                        End If
                        _lstWaitAddFiles.Clear()
                        _lstWaitAddFiles.AddRange(files)
                    Else
                        For Each strFile As String In files
                            If Not lstCanNotAdd.Contains(strFile) Then
                                lstFiles.Add(strFile)
                            End If
                        Next
                        Dim strMsg As String = String.Format(Language.GetString("Music.Message.FilesCannotAdd"), lstCanNotAdd.Count)
                        ' The message names at most three rejected files. With five rejected,
                        ' three names are appended and then the fixed trailer. With exactly three,
                        ' no trailer is added.
                        Dim count As Integer = 0
                        For Each strItem As String In lstCanNotAdd
                            count += 1
                            strMsg = strMsg & "<sep>" & Path.GetFileName(strItem)
                            If count >= 3 Then
                                If lstCanNotAdd.Count > 3 Then
                                    strMsg &= "<more>"
                                End If
                                Exit For
                            End If
                        Next
                        ' count stays zero only when lstCanNotAdd is empty, so no dialog is shown
                        ' then.
                        If count > 0 Then
                            MessageBox.Show(strMsg, Language.GetString("Music.Title.FilesCannotAdd"), MessageBoxButtons.OK)
                        End If
                    End If
                    Return lstFiles
                End If
        End Select
        lstFiles.AddRange(files)
        Return lstFiles
    End Function

#End Region

#Region "检测文件是否丢失"

    ''' <summary>
    ''' If a check is running, cancellation is requested and DoEvents gives the worker a chance to
    ''' finish. If it is still busy, this call returns instead of starting a second run, because
    ''' RunWorkerAsync on a busy worker throws InvalidOperationException.
    ''' </summary>
    Private Sub StartCheckFilesExist()
        If bgwCheckFilesExist.IsBusy Then
            bgwCheckFilesExist.CancelAsync()
            Application.DoEvents()
        End If
        If bgwCheckFilesExist.IsBusy Then Return
        bgwCheckFilesExist.RunWorkerAsync()
    End Sub

    Private Sub bgwCheckFilesExist_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Try
            Dim fileInfo As iPhoneFileInfo = Nothing
            If mIPod.ITunesDB IsNot Nothing Then
                If mIPod.Tracks.Count > 0 Then
                    For index As Integer = mIPod.Tracks.Count - 1 To 0 Step -1
                        Dim track As Track = mIPod.Tracks(index)
                        ' This only ever sets IsExist to False, never back to True. OrElse skips
                        ' the AFC lookup when the suffix already matches.
                        If track.FilePath.EndsWith("<suffix>") OrElse Not mDevice.ExistsByAFC(track.FilePath) Then
                            track.IsExist = False
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            ' The exception is logged and swallowed, so the worker completes normally, and flags
            ' set before the failure stay set.
            tbLog.WriteLine("检查文件是否丢失出错:" & ex.ToString())
            crashLog(ex.ToString())
        End Try
    End Sub

    Private Sub bgwCheckFilesExist_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' DoWork never sets e.Cancel, so Cancelled stays False and the grid is refreshed after
        ' each run.
        If Not e.Cancelled Then
            RefreshDataGridViewGUI()
        End If
    End Sub

#End Region

#Region "更新数据表UI"

    Private Sub RefreshDataGridViewGUI()
        dgvDetail.SuspendLayout()
        For Each r As tbDataGridViewRow In dgvDetail.Rows
            ' Every row's Tag must hold a Track, or this cast throws.
            Dim t As Track = CType(r.Tag, Track)
            r.Cells("IsExist").Value = t.IsExist
            ' DoEvents after each row keeps the form responsive while a long track list is
            ' updated.
            Application.DoEvents()
        Next
        dgvDetail.ResumeLayout()
    End Sub

#End Region

End Class
End Namespace
