' Holds the photo manager's checks before a photo operation starts and its download of a missing
' video plugin. PicPrepare and CheckVideoPlugin each return True only when the operation may go
' ahead. A False result stops the operation, and the user is told why. When the plugin is missing,
' the download manager's events update the progress controls on the UI thread. On completion they
' unpack the plugin and upload any paths still waiting in afPath.
Imports System.IO
Imports SharePodLib
Imports SharePodLib.Parsers
Imports SharePodLib.Parsers.Artwork
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
    Partial Public Class PhotoManage
        Inherits tbBaseGuiForm

        ''' <summary>
        ''' Service host used to fetch the download manager and to build the PhotoInfo dialog.
        ''' </summary>
        Private app As IApplication

        ''' <summary>
        ''' Fetched from app on first need and reused, so handlers are attached to one shared
        ''' instance.
        ''' </summary>
        Private _dListDownload As PluginDownloadManager
        ''' <summary>
        ''' Paths held back from upload until the plugin is installed; OnDownloadItemCompleted sends
        ''' them once it finishes.
        ''' </summary>
        Private afPath As List(Of String)
        ''' <summary>
        ''' Photo database time the form expects; PicPrepare refuses to proceed when the current
        ''' time differs from it.
        ''' </summary>
        Private dt_last As DateTime

        ''' <summary>
        ''' Checks run in order and the first failing one returns False. An omitted action compares
        ''' equal to the enum's zero value, so only explicit AddToExist, Replace or Merge match
        ''' those branches.
        ''' </summary>
        Private Function PicPrepare(Optional ByVal action As PhotoAOEnum = Nothing) As Boolean
            If dev.VersionNumber >= 600 Then
                If mCurrentSelect = ButtonSelect.Camera Then
                    If action = PhotoAOEnum.AddToExist Then
                        MessageBox.Show(Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ElseIf action = PhotoAOEnum.Replace Then
                        MessageBox.Show(Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
                    Return False
                End If

                If mCurrentSelect = ButtonSelect.Vedio Then
                    MessageBox.Show(Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If

                ' A database that needs repair blocks the operation either way; OK only starts the
                ' reopen, and the user must retry afterwards.
                If mSqlitePhotoDB.NeedRepair Then
                    If MessageBox.Show(Language.GetString("prompt_photo_needrepair"), Language.GetString("tbname"), MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = DialogResult.OK Then
                        DisableProgressCaption()
                        OpenPhotoDB()
                    End If
                    Return False
                End If
            End If

            ' On 5.x devices repair is offered only when the named file exists in the device photo
            ' folder and the database reports NeedRepair.
            If dev.VersionNumber >= 500 AndAlso dev.VersionNumber < 600 AndAlso File.Exists(Path.Combine(GetDevicePhotoFolder(), "")) AndAlso mSqlitePhotoDB.NeedRepair Then
                If MessageBox.Show(Language.GetString("prompt_photo_phoneneedpair"), Language.GetString("tbname"), MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) = DialogResult.OK Then
                    DisableProgressCaption()
                    OpenPhotoDB()
                End If
                Return False
            End If

            If dev.VersionNumber >= 600 AndAlso mCurrentSelect = ButtonSelect.PhotoLib AndAlso (action = PhotoAOEnum.AddToExist OrElse action = PhotoAOEnum.Replace) Then
                ' Assumes the selected tree node carries an AlbumItem tag whenever the photo
                ' library is selected.
                Dim album As AlbumItem = CType(tvwDevice.SelectedNode.Tag, AlbumItem)
                If album.Kind = pAlbumKind.FilmRoll Then
                    MessageBox.Show(Language.GetString("prompt_photo_warning"), Language.GetString("tbname"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            End If

            If dev.VersionNumber >= 500 AndAlso dev.VersionNumber < 600 Then
                ' The info dialog shows for a merge into the photo library, or for any non-merge
                ' action while Camera or Vedio is selected; Cancel aborts.
                If (action = PhotoAOEnum.Merge AndAlso mCurrentSelect = ButtonSelect.PhotoLib) OrElse ((mCurrentSelect = ButtonSelect.Camera OrElse mCurrentSelect = ButtonSelect.Vedio) AndAlso action <> PhotoAOEnum.Merge) Then
                    Dim frmInfo As New PhotoInfo(app, dev)
                    If frmInfo.ShowDialog() = DialogResult.Cancel Then
                        Return False
                    End If
                End If

                Dim dtPhotoDB As DateTime = GetPhotoDBTime()
                Dim dtDevice As DateTime = GetDevicePhotoDBTime()
                ' Prompts when the device copy is more than a second newer than the local one.
                ' Example: device 10:00:05 and local 10:00:03 gives 10:00:03 < 10:00:04, so it
                ' prompts. Local 10:00:04.5 does not prompt.
                If dtDevice > DateTime.MinValue AndAlso dtPhotoDB < dtDevice.AddSeconds(-1) Then
                    If MessageBox.Show(Language.GetString("prompt_photo_afterfinished"), Language.GetString("tbname"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                        Return False
                    End If
                End If

                ' A mismatch means the loaded data is stale, so it reloads and makes the user
                ' start the action again.
                If dt_last <> dtPhotoDB Then
                    MessageBox.Show(Language.GetString("prompt_photo_inaccurate"), Language.GetString("tbname"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ReloadPhotoDB(True)
                    Return False
                End If
            End If

            Return True
        End Function

        Private Function CheckVideoPlugin() As Boolean
            Dim blnResult As Boolean = True

            ' Returns False whenever the plugin file is missing here, even after the download
            ' starts. The download runs asynchronously, and the caller must not continue now.
            If dev.VersionNumber >= 500 AndAlso (mCurrentSelect = ButtonSelect.Vedio OrElse mCurrentSelect = ButtonSelect.PhotoLib) AndAlso Not File.Exists(GetVideoPluginPath()) Then
                If MessageBox.Show(Language.GetString(""), Language.GetString(""), MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = DialogResult.OK Then
                    If _dListDownload Is Nothing Then
                        _dListDownload = CType(app.GetService(GetType(PluginDownloadManager)), PluginDownloadManager)
                    End If

                    ' Removing before adding keeps each handler attached once when the user
                    ' triggers this check repeatedly.
                    RemoveHandler _dListDownload.DownloadItemCallBack, AddressOf OnDownloadItemCallBack
                    AddHandler _dListDownload.DownloadItemCallBack, AddressOf OnDownloadItemCallBack
                    RemoveHandler _dListDownload.DownloadItemCompleted, AddressOf OnDownloadItemCompleted
                    AddHandler _dListDownload.DownloadItemCompleted, AddressOf OnDownloadItemCompleted

                    _dListDownload.VideoPluginDownload()
                End If
                blnResult = False
            End If

            Return blnResult
        End Function

        Private Sub OnDownloadItemCallBack(ByVal sender As Object, ByVal e As MultiThreadDownloadEventArgs)
            ' Download events arrive off the UI thread; Invoke reruns this method on the UI thread
            ' before any control is touched.
            If Me.InvokeRequired Then
                Me.Invoke(New MultiThreadDownloadHandler(AddressOf OnDownloadItemCallBack), New Object() {sender, e})
            Else
                Dim item As MultiThreadDownloadItem = CType(sender, MultiThreadDownloadItem)
                ' Other downloads also raise this event; only the video plugin item drives these
                ' progress controls.
                If item.ItemInfo.[Class] = ResourceClass.Plugins AndAlso item.ItemInfo.Type = ResourceType.Video Then
                    lblCurrentFile.Text = Language.GetString("")
                    lblTransSize.Text = String.Format(Language.GetString(""), Utility.FormatFileSize(e.ReceiveSize), Utility.FormatFileSize(e.ResourceSize))
                    pbarShowProgress.Value = e.Progress
                    ShowProgressWaiting(False)
                    SetProgressMarquee(False)
                End If
            End If
        End Sub

        Private Sub OnDownloadItemCompleted(ByVal sender As Object, ByVal e As MultiThreadDownloadCompletedEventArgs)
            If Me.InvokeRequired Then
                Me.Invoke(New MultiThreadDownloadCompletedHandler(AddressOf OnDownloadItemCompleted), New Object() {sender, e})
            Else
                ' Controls are re-enabled for every completed item, before the plugin filter
                ' below.
                SetControlsEnabled(True)
                Dim item As MultiThreadDownloadItem = CType(sender, MultiThreadDownloadItem)
                If item.ItemInfo.[Class] = ResourceClass.Plugins AndAlso item.ItemInfo.Type = ResourceType.Video Then
                    SetProgressCompleted(True)
                    SetProgress("", 0, 0, ProgressAction.Completed)
                    ' Handlers are detached once the plugin arrives, so later downloads no longer
                    ' reach this form.
                    RemoveHandler _dListDownload.DownloadItemCallBack, AddressOf OnDownloadItemCallBack
                    RemoveHandler _dListDownload.DownloadItemCompleted, AddressOf OnDownloadItemCompleted

                    Dim strFile As String = Path.Combine(Folder.Download, "")
                    ' The archive is unpacked into the plugins folder. Its deletion ignores any
                    ' error, because leaving it behind does not stop the plugin from working.
                    Utility.unzip(strFile, Folder.Plugins, New String() {""}, False, False)
                    Try
                        File.Delete(strFile)
                    Catch ex As Exception
                    End Try

                    ' Resumes an upload that was waiting for the plugin; with no pending paths,
                    ' nothing is sent.
                    If afPath IsNot Nothing AndAlso afPath.Count > 0 Then
                        UploadToPhoneThread(afPath)
                    End If
                End If
            End If
        End Sub

        ''' <summary>
        ''' Toggles the top panel, device tree and container together, marshalling to the UI thread
        ''' when called from a worker.
        ''' </summary>
        Private Sub SetControlsEnabled(ByVal blnEnabled As Boolean)
            If Me.InvokeRequired Then
                Me.Invoke(New SetControlsEnabledHandler(AddressOf SetControlsEnabled), New Object() {blnEnabled})
            Else
                pnlTop.Enabled = blnEnabled
                tvwDevice.Enabled = blnEnabled
                pnl_Container.Enabled = blnEnabled
            End If
        End Sub

    End Class
End Namespace
