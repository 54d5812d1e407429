' Sets up and tears down the device summary form. InitControls fixes fonts and lays out the launch
' buttons, SetInterface fills in localized captions, and CheckInit decides which controls show for
' the connected device and starts the capacity load. OnConnect and OnRecoverConnect set
' mIsRecoveryMode before passing the device to the base class, and CheckInit and SetInterface both
' branch on that flag. OnDisconnect closes the child windows held in the form's fields and stops
' the timer and the background worker.
Imports System.ComponentModel
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmSummary
    Inherits frmDeviceBase

#Region "Variables"

    ''' <summary>
    ''' 展示设备容量信息的变量
    ''' </summary>
    Private dc As DeviceCapacityShow
    ''' <summary>
    ''' Detail window; kept in a field so OnDisconnect can close it when the device goes away.
    ''' </summary>
    Private dShow As frmDetail
    ''' <summary>
    ''' 检查容量是否加载完成
    ''' </summary>
    Private loadCapacitityFinish As Boolean
    ''' <summary>
    ''' 图片查看窗体
    ''' </summary>
    Private ImageShow As tbImageViewForm
    ''' <summary>
    ''' 截屏预览窗体
    ''' </summary>
    Private shotPreview As frmPreview

#End Region

#Region "方法"

    Protected Overrides Sub CheckInit()
        MyBase.CheckInit()
        Me.btnJump.Visible = False
        Me.btnApps.tbToolTip = "id305556"
        Me.btnMusic.tbToolTip = "id305562"
        Me.btnVideo.tbToolTip = "id305568"
        Me.btnPhoto.tbToolTip = "id305574"
        Me.btnCustomer.tbToolTip = "id305580"
        Me.btnContacts.tbToolTip = "id305586"
        Me.lblWarning.Visible = False
        Me.lblWarning.Text = String.Empty
        ' The restore button and tmrTui are active only when Common.RunInChina is true and the
        ' device is not in recovery mode; in every other case the button is hidden and the timer
        ' is not started here.
        If Common.RunInChina AndAlso Not mIsRecoveryMode Then
            Me.btnRestoreMaster2.Enabled = True
            Me.tmrTui.Start()
        Else
            Me.btnRestoreMaster2.Visible = False
        End If
        ' Example: a VersionNumber of 429 hides pnlTuiBottom, and 430 shows it.
        If mDevice.VersionNumber >= 430 Then
            Me.pnlTuiBottom.Visible = True
        Else
            Me.pnlTuiBottom.Visible = False
        End If
        Me.btnTui.Visible = False
        Me.lblTuiProgress.Visible = False
        Me.RefreshButtons()
        ' Capacity loading and name tracking need a device in normal mode, so recovery mode skips
        ' this whole block.
        If Not mIsRecoveryMode Then
            'Setup Capacity Panel
            If dc IsNot Nothing Then
                RemoveHandler dc.CapacityCallback, AddressOf tbDeviceData_CapacityChanged
                RemoveHandler dc.CapacityLoadCompleted, AddressOf dCapacity_CapacityLoadCompleted
            End If
            dc = DeviceCapacityShow.GetInstance(mDevice)
            ' Cleared before each new load so the flag does not carry over a finished state from
            ' an earlier load.
            loadCapacitityFinish = False
            AddHandler dc.CapacityCallback, AddressOf tbDeviceData_CapacityChanged
            AddHandler dc.CapacityLoadCompleted, AddressOf dCapacity_CapacityLoadCompleted
            dc.LoadCapacity(False)
            ' Removing before adding leaves exactly one subscription no matter how often CheckInit
            ' runs; removing a handler that was never added does nothing.
            RemoveHandler mDevice.DeviceNameChanged, AddressOf OnDeviceNameChanged
            AddHandler mDevice.DeviceNameChanged, AddressOf OnDeviceNameChanged
        End If
        Me.btnWeather.Visible = True
        Me.btnRefresh.Visible = False
    End Sub

    Public Overrides Sub OnConnect(ByVal device As iPhoneDevice)
        ' CheckInit and SetInterface both read mIsRecoveryMode, so the flag is cleared before the
        ' base class takes the device in case that path reaches them.
        mIsRecoveryMode = False
        MyBase.OnConnect(device)
    End Sub

    Public Overrides Sub OnDisconnect(ByVal device As iPhoneDevice)
        ' Each close and stop below is guarded, so a window that was never opened, or a timer or
        ' worker already idle, is skipped.
        MyBase.OnDisconnect(device)
        Try
            If shotPreview IsNot Nothing Then
                shotPreview.Close()
            End If
            If ImageShow IsNot Nothing Then
                ImageShow.Close()
            End If
            If dShow IsNot Nothing Then
                dShow.Close()
            End If
            If tmrTui.Enabled Then
                tmrTui.Stop()
            End If
            If Me.bgwTui.IsBusy Then
                ' CancelAsync only requests cancellation and returns at once; the worker stops
                ' when it next checks for it, so TuiRunning is cleared without waiting for it to
                ' finish.
                Me.bgwTui.CancelAsync()
            End If
            Me.TuiRunning = False
        Catch ex As Exception
        End Try
    End Sub

    Public Overrides Sub OnRecoverConnect(ByVal device As iPhoneRecoveryDevice)
        ' Set before the base call for the same reason as in OnConnect. SetRecoveryModeView runs
        ' after the base has taken the device.
        mIsRecoveryMode = True
        MyBase.OnRecoverConnect(device)
        Me.SetRecoveryModeView()
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.btnRefresh.tbToolTip = Language.GetString("id305592")
        Me.btnDisconnect.tbToolTip = "id305652"
        Me.btnRename.tbToolTip = Language.GetString("id305668")
        Me.btnDetail.tbToolTip = Language.GetString("id305734")
        ' The recovery entry button gets a different caption depending on whether the device is in
        ' recovery mode.
        If mIsRecoveryMode Then
            Me.btn_EntryRecovery.tbText = Language.GetString("id305780")
        Else
            Me.btn_EntryRecovery.tbText = Language.GetString("id305844")
        End If

        ' BeginUpdate and EndUpdate bracket all caption changes on tbCapacity; keep the pair
        ' balanced when adding lines between them.
        Me.tbCapacity.BeginUpdate()
        Me.tbCapacity.PhotoCapacity.Text = Language.GetString("id305906")
        Me.tbCapacity.AppsCapacity.Text = Language.GetString("id305964")
        Me.tbCapacity.VideoCapacity.Text = Language.GetString("id306022")
        Me.tbCapacity.MusicCapacity.Text = Language.GetString("id306060")
        Me.tbCapacity.RingtoneCapacity.Text = Language.GetString("id306098")
        Me.tbCapacity.EBookCapacity.Text = Language.GetString("id306132")
        Me.tbCapacity.OtherCapacity.Text = Language.GetString("id306168")
        Me.tbCapacity.AvailableCapacity.Text = Language.GetString("id306208")

        Me.tsmiScreenshot.Text = Language.GetString("id306274")
        Me.tsmiScreenshotShell.Text = Language.GetString("id306338")
        Me.btnScreenshot.tbToolTip = Language.GetString("id306406")
        Me.btnScreenshotWeiBo.tbToolTip = Language.GetString("id306460")
        Me.btnScreenshotPreview.tbToolTip = Language.GetString("id306522")
        Me.btnScreenshotSetUp.tbToolTip = Language.GetString("id306582")

        Me.btnApps.Text = Language.GetString("id306628")
        Me.btnMusic.Text = Language.GetString("id306662")
        Me.btnVideo.Text = Language.GetString("id306700")
        Me.btnPhoto.Text = Language.GetString("id306738")
        Me.btnBooks.Text = Language.GetString("id306776")
        Me.btnContacts.Text = Language.GetString("id306812")
        Me.btnRepair.Text = Language.GetString("id306854")
        Me.btnRepair.tbShowToolTipOnButton = False
        Me.btnRepair.tbToolTip = "id306900"
        Me.lblVersion.Text = ""

        Me.tbCapacity.EndUpdate()
    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        ' A name wider than 300 by 30 pixels is cut with an ellipsis instead of widening the
        ' label.
        Me.lblNameValue.MaximumSize = New System.Drawing.Size(300, 30)
        Me.lblNameValue.AutoEllipsis = True
        Me.tbCapacity.Font = Common.CreateFont("id306948", 9, FontStyle.Regular)
        Me.btnApps.tbToolTipFont = Common.CreateFont("id306962", 9, FontStyle.Regular)
        Me.btnMusic.tbToolTipFont = Common.CreateFont("id306976", 9, FontStyle.Regular)
        Me.btnVideo.tbToolTipFont = Common.CreateFont("Helvetica", 9, FontStyle.Regular)
        Me.btnPhoto.tbToolTipFont = Common.CreateFont("id307004", 9, FontStyle.Regular)
        Me.btnCustomer.tbToolTipFont = Common.CreateFont("id307018", 9, FontStyle.Regular)
        Me.btnContacts.tbToolTipFont = Common.CreateFont("id307032", 9, FontStyle.Regular)
        Me.CanbeMove = False

        ' RefreshButtons runs before InitOtherControls, so the regional button layout is applied
        ' last.
        Me.RefreshButtons()
        Me.InitOtherControls()
    End Sub

    Private Sub ResetButtonLocation()
        Dim apps_left As Integer
        ' When running in China, the designer layout is kept unchanged.
        If Common.RunInChina Then
            Return
        End If
        Me.btnRepair.Visible = False
        Me.btnSplit.Visible = False
        Me.btnCustomer.Visible = True
        Me.btnSchool.Visible = True
        ' Example: btnBooks.Left 300, btnContacts.Left 200 and btnCustomer.Left 100 give apps_left
        ' = 300 - (200 - 100) = 200. The gap between the Customer and Contacts columns is repeated
        ' to the left of the Books column.
        apps_left = Me.btnBooks.Left - (Me.btnContacts.Left - Me.btnCustomer.Left)
        Me.btnApps.Location = New System.Drawing.Point(apps_left, Me.btnApps.Top)
        Me.btnMusic.Location = New System.Drawing.Point(Me.btnBooks.Left, Me.btnMusic.Top)
        Me.btnVideo.Location = New System.Drawing.Point(Me.btnContacts.Left, Me.btnVideo.Top)
        ' btnCustomer.Top is read here, before btnCustomer moves on the next line, so btnPhoto
        ' takes btnCustomer's original row.
        Me.btnPhoto.Location = New System.Drawing.Point(apps_left, Me.btnCustomer.Top)
        Me.btnCustomer.Location = New System.Drawing.Point(Me.btnBooks.Left, Me.btnBooks.Top)
        Me.btnContacts.Location = New System.Drawing.Point(Me.btnContacts.Left, Me.btnContacts.Top)
    End Sub

    ''' <summary>
    ''' Lays out the buttons the designer does not place for the region (customer, school).
    ''' </summary>
    Private Sub InitOtherControls()
        ResetButtonLocation()
    End Sub

#End Region

End Class
End Namespace
