Imports Welmero.CoreFoundation
Imports System.IO
Imports System.Threading
Imports System.ComponentModel
Imports System.Runtime.InteropServices


Namespace quameVik
Partial Public Class ProcForm
    Inherits Welmero.Components.tbBaseGuiForm

    Private IsforceExit As Boolean

    Private UpgradeZipFile As String
    Private UpdatePath As String

    Private versionDesc As String

    Private tBegin As Double

    Private eTimer As Integer

    Private blnExchangeResource As Boolean

    Private Sub tsmiCheckUpdate_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.StartToCheckUpdate(True)
    End Sub

    Private Sub tsmiExist_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiExist.Click
        Me.IsforceExit = True
        Me.EixtApp()
    End Sub

    Private Sub tsmiOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.mNotifyIcon_DoubleClick(Me.tsmiOpen, New EventArgs())
    End Sub

    Public Sub InitLang(ByVal itemLang As System.Windows.Forms.ToolStripMenuItem)
        Try
            itemLang.DropDownItems.Clear()

            For Each lg As Welmero.CoreFoundation.LangInfo In Language.Languages
                If Not itemLang.DropDownItems.ContainsKey(lg.LangName) Then
                    Dim item As New ToolStripMenuItem(lg.LangDisplayName, Nothing, AddressOf onSelectLang, lg.LangName)
                    itemLang.DropDownItems.Add(item)
                End If
            Next
            DirectCast(itemLang.DropDownItems.Item(Language.CurrentLanguage.LangName), ToolStripMenuItem).Checked = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub onSelectLang(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim itemLang As ToolStripMenuItem = DirectCast(sender, ToolStripMenuItem)
        For Each lg As Welmero.CoreFoundation.LangInfo In Language.Languages
            If lg.LangName = itemLang.Name Then
                IniSetting.SetLanguage(lg.LangName)
                If tbMessageBox.Show(Language.GetString("msg_restart_to_switch_language"), Language.GetString("title_information"), MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                    Me.IsforceExit = True
                    Me.EixtApp()

                    Dim proc As Process = New Process

                    proc.StartInfo.FileName = Me.AppPath & "ThisApp.exe"
                    proc.StartInfo.Arguments = "-initmobiledevice"
                    proc.Start()
                End If
            End If
        Next
    End Sub

    Private Sub ReadTempPath()
        Me.UpgradeZipFile = Path.Combine(Welmero.CoreFoundation.Common.AppDataTempPath, "upgrade.dat")
        Me.UpdatePath = Path.Combine(Path.GetTempPath, "tbUpdateScheduleApp")
    End Sub

    Private Sub DeleteTempFiles()
        Dim tempVersionFile As String = Path.Combine(My.Application.Info.DirectoryPath, "upgrade_version.ini")
        Me.ReadTempPath()
        If Not File.Exists(Me.UpgradeZipFile) Then
            Return
        End If

        Try
            If Directory.Exists(Me.UpdatePath) Then
                Directory.Delete(Me.UpdatePath, True)
            End If
        Catch
        End Try

        If File.Exists(tempVersionFile) Then
            Try
                File.Delete(tempVersionFile)
            Catch
            End Try
            Try
                File.Delete(Me.UpgradeZipFile)
            Catch
            End Try
        ElseIf Welmero.CoreFoundation.Common.RunInChina Then
            Welmero.CoreFoundation.Utility.CheckUpgradeFile(Me.UpgradeZipFile, Me.UpdatePath, Application.ProductVersion, "")
        End If
    End Sub

    Public Sub StartToCheckUpdate(Optional ByVal blnUserCheckUpgrade As Boolean = False)
        If Me.bgwCheckUpdate.IsBusy Then
            Return
        End If

        If Not (Me.UpdateForm Is Nothing) Then
            If Not (Me.UpdateForm.IsDisposed) AndAlso Me.UpdateForm.Visible Then Return
        End If

        Me.bgwCheckUpdate.RunWorkerAsync(blnUserCheckUpgrade)
    End Sub

    Private Sub bgWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Try
            Me.bgWorkerReady()

            Dim blnUserCheckUpgrade As Boolean = (Not e.Argument Is Nothing AndAlso CBool(e.Argument) = True)
            If Not My.Computer.Network.IsAvailable Then
                Me.VersionManageCheck(blnUserCheckUpgrade, Language.GetString("label_net_error"))
                Return
            End If

            Me.VersionManageCheck(blnUserCheckUpgrade, Language.GetString("label_network_stats_ok"))
            Try
                If Directory.Exists(Me.UpdatePath) Then
                    Directory.Delete(Me.UpdatePath, True)
                End If
            Catch
            End Try

            Dim dltXmlUrl As String = Me.GetUpgradeDesc(My.Application.Info.Version.ToString(), Me.versionDesc)
            If dltXmlUrl <> "" Then
                Me.Invoke(New MethodInvoker(AddressOf Me.tmrUpgrade.Start))
                Dim tHttp As Welmero.CoreFoundation.Http = New Welmero.CoreFoundation.Http
                Dim tempPath As String = Me.UpgradeZipFile & ".tmp"
                If File.Exists(Me.UpgradeZipFile) Then
                    Try
                        Dim fi As FileInfo = New FileInfo(Me.UpgradeZipFile)
                        Dim zipLength As Long = fi.Length
                        Dim downloadLength As Long = tHttp.GetDownloadFileSize(dltXmlUrl)
                        If downloadLength = zipLength Then
                            Return
                        End If
                    Catch ex As Exception
                    End Try
                End If
                Me.VersionManageCheck(blnUserCheckUpgrade, Language.GetString("label_begin_checking_update"))

                Try
                    If File.Exists(tempPath) Then
                        File.Delete(tempPath)
                    End If
                Catch ex As Exception
                End Try

                If (tHttp.DownLoadFile(dltXmlUrl, tempPath)) Then
                    Try
                        If File.Exists(Me.UpgradeZipFile) Then
                            File.Delete(Me.UpgradeZipFile)
                        End If
                        File.Move(tempPath, Me.UpgradeZipFile)
                    Catch ex As Exception
                        Me.VersionManageCheck(blnUserCheckUpgrade, Language.GetString("label_download_failed"))
                        Return
                    End Try
                    Return
                Else
                    Me.VersionManageCheck(blnUserCheckUpgrade, Language.GetString("label_download_failed"))
                End If
            Else
                Me.VersionManageCheck(blnUserCheckUpgrade, Language.GetString("label_is_latest_version"))
                If File.Exists(Me.UpgradeZipFile) Then
                    File.Delete(Me.UpgradeZipFile)
                End If
            End If
        Catch ex As Exception
            Me.VersionManageCheck(Not e.Argument Is Nothing AndAlso CBool(e.Argument) = True, Language.GetString("label_download_failed"))
        End Try
    End Sub

    Private Sub bgWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        Me.tmrUpgrade.Stop()
        Me.mNotifyIcon.Icon = My.Resources.quameVik

        If Not File.Exists(Me.UpgradeZipFile) Then
            Return
        End If

        Dim upgradebat As String = Path.Combine(Me.UpdatePath, "upgrade.bat")

        Welmero.CoreFoundation.Utility.unzip(Me.UpgradeZipFile, Me.UpdatePath, New String() {"update"})

        Me.UpdateForm = New LiveUpdateForm(Application.ExecutablePath, Me.versionDesc, upgradebat, Me.UpgradeZipFile, Me.UpdatePath)
        If Welmero.CoreFoundation.Common.GetOpenedForm(Me.UpdateForm.GetType()) Is Nothing Then
            Me.UpdateForm.BringToFront()
            Me.UpdateForm.ShowDialog()
        End If
    End Sub


    Private Function GetUpgradeDesc(ByVal curVersion As String, ByRef latestVersion As String) As String
        GetUpgradeDesc = ""
        Dim url As String = String.Format(Welmero.CoreFoundation.WebUrl.UpdateUrl, curVersion)
        If Not Welmero.CoreFoundation.Common.RunInChina Then
            url = String.Format(Welmero.CoreFoundation.WebUrl.UpdateUrlGlobal, curVersion)
        End If
        Dim strData As String = Welmero.CoreFoundation.Http.Get(url, System.Text.Encoding.UTF8, 15000)

        If Not strData.StartsWith("new version: ") Then
            Return GetUpgradeDesc
        End If

        latestVersion = strData.Substring(13, 5)
        GetUpgradeDesc = strData.Substring(18)
    End Function

    Private Sub VersionManageCheck(ByVal isSawTip As Boolean, ByVal msgTips As String)
        If isSawTip Then
            ShowTip(msgTips, 3, True)
        End If
    End Sub


    Private Sub tmrUpgrade_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrUpgrade.Tick
        If Not Welmero.CoreFoundation.Common.RunInChina Then
            Me.tmrUpgrade.Stop()
            Return
        End If

        Select Case Me.eTimer
            Case 1
                Me.mNotifyIcon.Icon = My.Resources.quameVik_check1
                Me.eTimer = 2
            Case 2
                Me.mNotifyIcon.Icon = My.Resources.quameVik_check2
                Me.eTimer = 3
            Case 3
                Me.mNotifyIcon.Icon = My.Resources.quameVik_check3
                Me.eTimer = 4
            Case 4
                Me.mNotifyIcon.Icon = My.Resources.quameVik
                Me.eTimer = 1
        End Select
    End Sub

    Private Sub WaitReleaseMemorySearch()
        Dim hProc As IntPtr = Welmero.Components.NativeMethods.GetCurrentProcess()
        Welmero.Components.NativeMethods.SetProcessWorkingSetSize(hProc, -1, -1)
    End Sub

    Private blnGetVirtual As Boolean

    Public Sub SetVirtualMemory()
        Me.blnGetVirtual = True
    End Sub

    Private Sub tmrTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrTimer.Tick
        Try
            Me.tBegin += 1

            If Me.blnExchangeResource Then
                If (Me.blnGetVirtual AndAlso Me.tBegin Mod 13 = 0) OrElse Me.tBegin Mod 61 = 0 Then
                    Me.WaitReleaseMemorySearch()
                    Me.blnGetVirtual = False
                    Return
                End If
            End If

            If Me.tBegin = 11 Then
                Me.CheckTuiExist()
                Return
            End If
            If Me.tBegin = 20 Then
                Me.DeleteTempFiles()
                Return
            End If
            If Me.tBegin = 25 Then
                Me.DoDelayTask()
                Return
            End If
            If Me.tBegin = 30 OrElse Me.tBegin Mod 3600 = 0 Then
                Me.StartToCheckUpdate(False)
            End If
        Catch ex As Exception
            Welmero.CoreFoundation.Common.Log(ex.Message)
        End Try
    End Sub

    Private Sub CheckTuiExist()
        Try
            Dim db As Welmero.CoreFoundation.SoftManageDB = Welmero.CoreFoundation.SoftManageDB.GetInstance()
            db.CheckTuiExist()
        Catch ex As Exception
        End Try
    End Sub
End Class

End Namespace
