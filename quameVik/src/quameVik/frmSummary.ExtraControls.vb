Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmSummary

    Friend WithEvents lblCapacity As Welmero.Components.tbLabel
    Friend WithEvents lblWarning As Welmero.Components.tbLabel
    Friend WithEvents btnCustomer As Welmero.Components.tbButton
    Friend WithEvents btnSchool As Welmero.Components.tbButton
    Friend WithEvents btnRestoreMaster2 As Welmero.Components.tbButton
    Friend WithEvents btnWeather As Welmero.Components.tbButton
    Friend WithEvents btnScreenshotPreview As Welmero.Components.tbButton
    Friend WithEvents btnAdvance As Welmero.Components.tbButton
    Friend WithEvents pnlTuiBottom As Welmero.Components.tbPanel
    Friend WithEvents btnAppSync As Welmero.Components.tbButton
    Friend WithEvents ctlSummary As Welmero.Components.tbPanel
    Friend WithEvents ctlCapacity As Welmero.Components.tbPanel
    Friend WithEvents pnlDeviceName As Welmero.Components.tbPanel

    ''' <summary>
    ''' 是否为恢复模式下的设备
    ''' </summary>
    Private mIsRecoveryMode As Boolean

    ''' <summary>Creates the page's controls that the designer file does not hold.</summary>
    Private Sub InitializeExtraControls()
        Me.SuspendLayout()
        Me.lblCapacity = NewLabel("lblCapacity", 75, 430, 300)
        Me.lblWarning = NewLabel("lblWarning", 341, 140, 300)
        Me.btnCustomer = NewButton("btnCustomer", 329, 263, 88, 96)
        Me.btnSchool = NewButton("btnSchool", 602, 263, 88, 96)
        Me.btnRestoreMaster2 = NewButton("btnRestoreMaster2", 602, 278, 88, 74)
        Me.btnWeather = NewButton("btnWeather", 605, 88, 15, 15)
        Me.btnAdvance = NewButton("btnAdvance", 124, 416, 134, 25)
        Me.btnCustomer.Visible = False
        Me.btnSchool.Visible = False
        Me.btnAdvance.Visible = False
        Me.btnScreenshotPreview = New Welmero.Components.tbButton()
        Me.btnScreenshotPreview.Name = "btnScreenshotPreview"
        Me.btnScreenshotPreview.Location = New System.Drawing.Point(46, 5)
        Me.btnScreenshotPreview.Size = New System.Drawing.Size(18, 18)
        Me.pnlScreenshot.Controls.Add(Me.btnScreenshotPreview)
        Me.pnlTuiBottom = New Welmero.Components.tbPanel()
        Me.pnlTuiBottom.Name = "pnlTuiBottom"
        Me.pnlTuiBottom.Location = New System.Drawing.Point(329, 380)
        Me.pnlTuiBottom.Size = New System.Drawing.Size(361, 30)
        Me.pnlTuiBottom.BackColor = Color.Transparent
        Me.Controls.Add(Me.pnlTuiBottom)
        Me.btnAppSync = NewButton("btnAppSync", 329, 140, 88, 24)
        Me.btnAppSync.Visible = False
        Me.ctlSummary = New Welmero.Components.tbPanel()
        Me.ctlSummary.Name = "ctlSummary"
        Me.ctlSummary.Location = New System.Drawing.Point(75, 140)
        Me.ctlSummary.Size = New System.Drawing.Size(615, 260)
        Me.ctlSummary.BackColor = Color.Transparent
        Me.ctlSummary.Visible = False
        Me.Controls.Add(Me.ctlSummary)
        Me.ctlCapacity = New Welmero.Components.tbPanel()
        Me.ctlCapacity.Name = "ctlCapacity"
        Me.ctlCapacity.Location = New System.Drawing.Point(75, 140)
        Me.ctlCapacity.Size = New System.Drawing.Size(615, 260)
        Me.ctlCapacity.BackColor = Color.Transparent
        Me.ctlCapacity.Visible = False
        Me.Controls.Add(Me.ctlCapacity)
        Me.pnlDeviceName = New Welmero.Components.tbPanel()
        Me.pnlDeviceName.Name = "pnlDeviceName"
        Me.pnlDeviceName.Location = New System.Drawing.Point(Me.lblNameValue.Left, Me.lblNameValue.Top)
        Me.pnlDeviceName.Size = New System.Drawing.Size(Me.lblNameValue.Width, Me.lblNameValue.Height)
        Me.pnlDeviceName.BackColor = Color.Transparent
        Me.Controls.Add(Me.pnlDeviceName)
        Me.ResumeLayout(False)
    End Sub

    Private Function NewLabel(ByVal name As String, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer) As Welmero.Components.tbLabel
        Dim lbl As New Welmero.Components.tbLabel()
        lbl.Name = name
        lbl.BackColor = Color.Transparent
        lbl.Location = New System.Drawing.Point(x, y)
        lbl.Size = New System.Drawing.Size(width, 20)
        Me.Controls.Add(lbl)
        lbl.BringToFront()
        Return lbl
    End Function

    Private Function NewButton(ByVal name As String, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer) As Welmero.Components.tbButton
        Dim btn As New Welmero.Components.tbButton()
        btn.Name = name
        btn.BackColor = Color.Transparent
        btn.Location = New System.Drawing.Point(x, y)
        btn.Size = New System.Drawing.Size(width, height)
        Me.Controls.Add(btn)
        btn.BringToFront()
        Return btn
    End Function

    ''' <summary>Set while the helper (Tui) is being checked or installed on the phone.</summary>
    Private TuiRunning As Boolean

    ''' <summary>Enables the function buttons while a phone is connected (and enabled is set).</summary>
    Private Sub RefreshButtons(Optional ByVal enabled As Boolean = True)
        Dim isOn As Boolean = enabled AndAlso mDevice IsNot Nothing
        For Each btn As Welmero.Components.tbButton In New Welmero.Components.tbButton() {btnApps, btnMusic, btnVideo, btnPhoto, btnBooks, btnContacts, btnCustomer, btnSchool}
            btn.Enabled = isOn
        Next
    End Sub

    ''' <summary>Shows the phone in recovery mode: what the cache knows of it by its serial number, else its serial number.</summary>
    Private Sub LoadRecoveryInfo()
        If mDeviceRecovery Is Nothing Then Return
        Dim info As tbDeviceInfo = tbDeviceInfoCache.GetInstance().GetDeviceInfo(mDeviceRecovery.SerialNumber)
        If info IsNot Nothing Then
            Me.lblNameValue.Text = info.DeviceName
            Me.lblVersion.Text = info.ProductVersion
        Else
            Me.lblNameValue.Text = mDeviceRecovery.SerialNumber
            Me.lblVersion.Text = String.Empty
        End If
        Me.txtNameValue.Text = Me.lblNameValue.Text
    End Sub

    ''' <summary>Makes _dt the empty two-column (label, value) table the device details are added to.</summary>
    Private Sub InitDataTable()
        If _dt Is Nothing Then
            _dt = New DataTable()
            _dt.Columns.Add("Name", GetType(String))
            _dt.Columns.Add("Value", GetType(String))
        Else
            _dt.Rows.Clear()
        End If
    End Sub

    ''' <summary>Disposes what the page held (a table, a window), if anything.</summary>
    Private Sub DisposeControl(ByVal obj As IDisposable)
        If obj IsNot Nothing Then
            obj.Dispose()
        End If
    End Sub

    ''' <summary>The cached information of a phone by its serial number (Nothing when none is cached).</summary>
    Private ReadOnly Property mDevices(ByVal serialNumber As String) As tbDeviceInfo
        Get
            Return tbDeviceInfoCache.GetInstance().GetDeviceInfo(serialNumber)
        End Get
    End Property

    ''' <summary>The text shown for a package that failed to install: its file and the error given.</summary>
    Private Function GetInstallMsg(ByVal e As InstallArgs) As String
        Dim file As String = If(String.IsNullOrEmpty(e.FailFilePath), String.Empty, System.IO.Path.GetFileName(e.FailFilePath))
        Return (file & " " & e.ErrorMsg).Trim()
    End Function

End Class
End Namespace
