Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports Welmero.CoreFoundation

Namespace quameVik
''' <summary>
''' Checks a server for a newer build on a background worker, downloads the package and hands it to
''' an update dialog. bgwCheckUpdate_DoWork gets the download identifier and new version from
''' GetServiceVersion, downloads to a ".down" file and renames it to downLoadTo. Status text and
''' progress reach the UI thread through ChangeLableMessage and http_ProgressChanged.
''' bgwCheckUpdate_RunWorkerCompleted treats the presence of downLoadTo as its signal to extract the
''' update config and show LiveUpdateForm. CkUpdater works from the same paths to clean up or launch
''' the external updater.
''' </summary>
Public Class frmSoftUpdate
#Region "Private Variables"
    ''' <summary>
    ''' Working folder for extracted update files; it is deleted before each check and refilled
    ''' after a download.
    ''' </summary>
    Private updateTempPath As String
    Private _clientSize As Boolean = False

#End Region
    ''' <summary>
    ''' Filled by GetServiceVersion from the server reply and passed to LiveUpdateForm.
    ''' </summary>
    Private newVersion As String
    Private _downLoadTime As DateTime
    Private _downLoadId As String
    Private _currentSpeed As Double
    ''' <summary>
    ''' Final location of the package; its existence after the worker finishes decides whether the
    ''' update dialog opens.
    ''' </summary>
    Private downLoadTo As String
    Private _thread As Thread

    Private Delegate Sub ChangeLableMessageHandler(ByVal message As String)

    ''' <summary>
    ''' Rebuilt on each call, so the worker and CkUpdater see the same locations whichever runs
    ''' first.
    ''' </summary>
    Private Sub InitialVariables()
        downLoadTo = IO.Path.Combine(IO.Directory.GetCurrentDirectory(), "")
        updateTempPath = IO.Path.Combine(IO.Path.GetTempPath(), "")
    End Sub

    ''' <summary>
    ''' Stops unless a package is at downLoadTo, then clears the temp folder. If the "update.check"
    ''' marker is present, it deletes the marker and the package without launching anything;
    ''' otherwise it starts the live update executable.
    ''' </summary>
    Private Sub CkUpdater()
        Dim file_upcheck As String = IO.Path.Combine(My.Application.Info.DirectoryPath, "update.check")
        InitialVariables()
        If Not File.Exists(downLoadTo) Then
            Exit Sub
        End If
        Try
            If IO.Directory.Exists(updateTempPath) Then
                IO.Directory.Delete(updateTempPath, True)
            End If
        Catch
        End Try
        If File.Exists(file_upcheck) Then
            Try
                File.Delete(file_upcheck)
            Catch
            End Try
            Try
                File.Delete(downLoadTo)
            Catch
            End Try
            Exit Sub
        End If
        LiveUpdateHelper.StartLiveUpdateExe(downLoadTo, updateTempPath, Application.ExecutablePath, "")
    End Sub

    ''' <summary>
    ''' Raised on the download thread, so it re-enters itself through Invoke before touching the
    ''' progress bar.
    ''' </summary>
    Private Sub http_ProgressChanged(ByVal sender As Object, ByVal e As DownLoadEventArgs)
        If Me.InvokeRequired Then
            Me.Invoke(New EventHandler(Of DownLoadEventArgs)(AddressOf http_ProgressChanged), sender, e)
            Exit Sub
        End If
        Dim proValue As Integer = 0
        ' Percentage of bytes received: 512 of 2048 gives 25. A zero length leaves the bar at 0
        ' instead of dividing by zero.
        If (e.Length > 0) Then
            proValue = CInt(e.ReceiveLength * 100 / e.Length)
        End If
        proBar.tbPlayValue = proValue
    End Sub

    ''' <summary>
    ''' Any failure ends with the fail message instead of an exception reaching the worker.
    ''' </summary>
    Private Sub bgwCheckUpdate_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwCheckUpdate.DoWork
        Try
            InitialVariables()
            If Not My.Computer.Network.IsAvailable Then
                ChangeLableMessage(Language.GetString("UpdateMessageNoNetwork"))
                Me._clientSize = False
                Exit Sub
            End If
            ChangeLableMessage(Language.GetString("UpdateMessageClear"))
            Try
                If IO.Directory.Exists(updateTempPath) Then
                    IO.Directory.Delete(updateTempPath, True)
                End If
            Catch
            End Try
            ' An empty result means no newer build and leads to the else branch.
            Dim version As String = Me.GetServiceVersion(My.Application.Info.Version.ToString, newVersion)
            If Not String.IsNullOrEmpty(version) Then
                Dim http As New Http
                AddHandler http.ProgressChanged, New Http.ProgressChangedEventHandler(AddressOf http_ProgressChanged)
                ' Downloading to a side file keeps a partial download from replacing a complete
                ' package.
                Dim downLoadToTemp As String = downLoadTo + ".down"
                If File.Exists(downLoadTo) Then
                    Try
                        Dim info As FileInfo = New FileInfo(downLoadTo)
                        Dim fileLen As Long = info.Length
                        Dim fileSize As Long = http.GetDownloadFileSize(version)
                        ' A local file with the same byte length as the remote one counts as
                        ' already downloaded, so it is reused.
                        If fileSize = fileLen Then
                            Me._clientSize = False
                            Exit Sub
                        End If

                    Catch ex As Exception
                    End Try
                End If

                ChangeLableMessage(CStr(Language.GetString("UpdateMessageDowning")))
                Try
                    If File.Exists(downLoadToTemp) Then
                        File.Delete(downLoadToTemp)
                    End If
                Catch ex As Exception
                End Try
                ' Only a successful download replaces the old package.
                If http.DownLoadFile(version, downLoadToTemp) Then
                    Try
                        If File.Exists(downLoadTo) Then
                            File.Delete(downLoadTo)
                        End If
                        File.Move(downLoadToTemp, downLoadTo)
                    Catch ex As Exception
                        ChangeLableMessage(Language.GetString("UpdateMessageFail"))
                        Exit Sub
                    End Try
                End If
            Else
                ' Removing a leftover package keeps the completed handler from opening the update
                ' dialog.
                ChangeLableMessage(Language.GetString("UpdateMessageNoNew"))
                If File.Exists(downLoadTo) Then
                    File.Delete(downLoadTo)
                End If

            End If
        Catch ex As Exception
            ChangeLableMessage(Language.GetString("UpdateMessageFail"))
        End Try

        Me._clientSize = False
    End Sub

    Private Sub bgwCheckUpdate_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwCheckUpdate.RunWorkerCompleted
        If File.Exists(downLoadTo) Then
            Me.Hide()

            Dim configFile As String = Path.Combine(updateTempPath, "LiveUpdate.config")
            ' Unzips only the named entry, and only when no config is already in the temp folder.
            If Not File.Exists(configFile) Then
                Folder.CheckFolder(updateTempPath)

                Dim files As String() = {"6336Main.config"}

                Utility.unzip(downLoadTo, updateTempPath, files)
            End If

            Dim frmupdateinfo As LiveUpdateForm
            ' Shown modally, so this form closes only after the update dialog returns.
            frmupdateinfo = New LiveUpdateForm(System.Windows.Forms.Application.ExecutablePath, newVersion, configFile, downLoadTo, updateTempPath)
            frmupdateinfo.BringToFront()
            frmupdateinfo.ShowDialog()
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Only a reply starting with the expected prefix is used. Characters 2 through 6 go to date1,
    ''' and everything from index 10 is returned. Any other reply returns an empty string and leaves
    ''' date1 unchanged.
    ''' </summary>
    Private Function GetServiceVersion(ByVal version As String, ByRef date1 As String) As String
        Dim tmpDoc As String
        Dim tmpDescriptionFile As String = ""
        Dim tmpCheckUrl As String = String.Format(WebUrl.UpdateUrl, version)

        tmpDoc = Utility.GetContentStringFromUrl(tmpCheckUrl, System.Text.Encoding.UTF8, 40000)
        If tmpDoc.StartsWith("6336below") Then
            date1 = tmpDoc.Substring(2, 5)
            tmpDescriptionFile = tmpDoc.Substring(10)
        End If
        Return tmpDescriptionFile
    End Function

    Private Sub ChangeLableMessage(ByVal message As String)
        If Me.InvokeRequired Then
            Me.Invoke(New ChangeLableMessageHandler(AddressOf ChangeLableMessage), message)
            Exit Sub
        End If
        Me.lblMessage.Text = message
    End Sub

    Private Sub btn_close_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        bgwCheckUpdate.RunWorkerAsync()
    End Sub

End Class
End Namespace
