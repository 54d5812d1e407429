' Drives a dialog that asks a service obtained from the application host which apps to back up,
' shows the result, and then starts the backup. InitControls subscribes to the service's status
' event. The event handler then moves the view through Ready2Check, Checking and CheckDone via
' ChangeView, which also records the current ViewState. The list found by the check is kept in
' pnlCheckResult.Tag between the done event and the button click that hands it back to the
' service. Closing without OK clears the service's backup flag and unsubscribes.
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace Welmero.AppUnion
Public Partial Class iPhoneIntelligenceBackupForm
    Inherits Welmero.Components.tbBaseGuiForm
    Public Enum ViewStyle
        Ready2Check
        Checking
        CheckDone
    End Enum
    Private app As IApplication

    Private idevice As iPhoneUnInstallForm
    ''' <summary>
    ''' btnCheck_Click reads this to decide what the button does. Only ChangeView sets it.
    ''' </summary>
    Private ViewState As ViewStyle

    Protected Overloads Overrides Sub InitControls()
        MyBase.InitControls()
        idevice = app.GetService(GetType(iPhoneUnInstallForm))

        If Not idevice Is Nothing Then
            ' Removing the handler first stops it from being attached twice if InitControls runs
            ' again.
            RemoveHandler idevice.UpdateStatusEvent, AddressOf idevice_UpdateStatusEvent
            AddHandler idevice.UpdateStatusEvent, AddressOf idevice_UpdateStatusEvent
        End If
        lblMsg.Text = ""
        ' The path is lowercased, so a setting of "D:\Soft" is shown as "d:\soft\backup". An empty
        ' or nonexistent folder falls back to Folder.DownloadFolder.
        Dim bpath = IniSettingCommon.GetDownloadSoftFolder().ToString().ToLower()
        If bpath.Length = 0 OrElse Not IO.Directory.Exists(bpath) Then
            bpath = Folder.DownloadFolder
        End If
        lblBackupFolder.Text = String.Format("{0}\backup", bpath)
        ChangeView(ViewStyle.Ready2Check)
    End Sub

    Protected Overloads Overrides Sub SetInterface()
        MyBase.SetInterface()
    End Sub


    Protected Overloads Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        ' Any close other than OK, including Cancel or the close button, tells the service that no
        ' backup is running.
        If Me.DialogResult <> Windows.Forms.DialogResult.OK AndAlso Not idevice Is Nothing Then
            idevice.IsBackuping = False
        End If
        If Not idevice Is Nothing Then
            ' Detaching here stops the service from raising updates into a closed form.
            RemoveHandler idevice.UpdateStatusEvent, AddressOf idevice_UpdateStatusEvent
        End If
        MyBase.BeforeFormClose(pblnCancelClose)

    End Sub


    Private Sub btnCheck_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        Select Case ViewState
            Case ViewStyle.CheckDone
                If Not idevice Is Nothing Then
                    ' Tag holds the list stored by the CheckDone event, and the view reaches
                    ' CheckDone only after that store.
                    Dim packageList = CType(pnlCheckResult.Tag, List(Of FileSharingPackageInfo))
                    idevice.IntelligenceBackup(packageList)
                End If
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            Case ViewStyle.Ready2Check
                ChangeView(ViewStyle.Checking)
                ' The Checking state needs no case because the button is disabled then. Progress
                ' and results arrive through idevice_UpdateStatusEvent.
                If Not idevice Is Nothing Then idevice.CheckSoft2Backup()
        End Select
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub


    Private Sub idevice_UpdateStatusEvent(ByVal sender As Object, ByVal e As IntelligenceBackupEventArgs)
        If Me.InvokeRequired Then
            ' Status events may be raised off the UI thread, so the call is re-run on the UI
            ' thread before any control is touched.
            Me.Invoke(New IAppleIntelligenceBackup.UpdateStatusEventHandler(AddressOf idevice_UpdateStatusEvent), New Object() {sender, e})
            Return
        End If

        Select Case e.ProgressStatus
            Case IntelligenceBackupStatus.Checking
                ' Each stage scales Progress by its own factor. A Progress of 1 gives 30 for
                ' ReadPc, 40 for ReadServer and 80 for Checking.
                pgbCheck.Value = 80 * e.Progress
            Case IntelligenceBackupStatus.CheckDone
                Dim backupList As List(Of FileSharingPackageInfo) = e.BackupList
                If backupList Is Nothing OrElse backupList.Count = 0 Then
                    ' ChangeView runs before the message is set because Ready2Check leaves lblMsg
                    ' untouched, so the text stays visible.
                    ChangeView(ViewStyle.Ready2Check)
                    lblMsg.ForeColor = Color.Black
                    lblMsg.Text = "暂未检测到软件有更新"
                    Return
                End If
                Dim appCount = backupList.Count
                ' Only the first package's icon and details are shown. The badge and the name
                ' label carry the total count.
                Dim info As PackageInfo = backupList(0)

                btnIcon.tbIconImage = info.AppIcon
                btnIcon.tbBadgeNumber = appCount
                If appCount > 1 Then
                    lblName.Text = String.Format("【{0}】等{1}款应用", info.Name, appCount)
                Else
                    lblName.Text = info.Name
                End If
                lblVersion.Text = info.Version
                lblIdentifier.Text = info.Identifier
                pnlCheckResult.Tag = backupList
                ChangeView(ViewStyle.CheckDone)
            Case IntelligenceBackupStatus.ReadPc
                pgbCheck.Value = 30 * e.Progress
            Case IntelligenceBackupStatus.ReadServer
                pgbCheck.Value = 40 * e.Progress
            Case IntelligenceBackupStatus.Failed
                ChangeView(ViewStyle.Ready2Check)
                lblMsg.ForeColor = Color.Red
                lblMsg.Text = "检测更新失败"
        End Select
    End Sub

    ''' <summary>
    ''' Ready2Check does not clear lblMsg, so callers can set a message after switching to it.
    ''' Checking and CheckDone clear it.
    ''' </summary>
    Private Sub ChangeView(ByVal newStyle As ViewStyle)
        Select Case newStyle
            Case ViewStyle.CheckDone
                pnlProgress.Visible = False
                pnlCheckResult.Visible = True
                btnCheck.Enabled = True
                lblMsg.Text = ""
                btnCheck.Text = "开始更新"
            Case ViewStyle.Ready2Check
                pnlProgress.Visible = False
                pnlCheckResult.Visible = False
                btnCheck.Enabled = True
                btnCheck.Text = "开始更新"
            Case ViewStyle.Checking
                pnlProgress.Visible = True
                pnlCheckResult.Visible = False
                btnCheck.Enabled = False
                lblMsg.Text = ""
        End Select
        ViewState = newStyle
    End Sub
End Class
End Namespace
