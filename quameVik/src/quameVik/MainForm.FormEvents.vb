' Handles the main window's events: the device-list popup, the closing sequence, the
' maximize/restore button and the download-manager hooks. It also moves device connection events
' onto the UI thread. InitDownloadManager registers four download handlers, and OnClosed removes
' the same four. OnFormClosing sets mIsExiting, which decides whether OnClosed disposes the
' ProcForm singleton. OnConnecting and OnConnectionChanged wait until the window handle exists and
' then queue their work with BeginInvoke.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device


Namespace quameVik
Partial Class MainForm
	Inherits Welmero.Components.tbBaseGuiForm
	Implements IApplication
	
	Private Sub OnDeviceListClick(ByVal sender As Object,ByVal e As System.EventArgs)
		' With no connected devices, the click does nothing and no popup opens.
		If MobileDeviceManager.Instance().ConnectedDevices.Count = 0 Then
			Return
		End If
		Dim btn As tbRadioButton = CType(sender, tbRadioButton)
		Dim rect As Rectangle = btn.Bounds
		' The anchor is the horizontal middle of tbMoreRect, measured from the button's left edge,
		' at the bottom of tbMoreRect; it is then converted to screen coordinates.
		Dim pt As New Point(rect.Left + btn.tbMoreRect.Width \ 2, btn.tbMoreRect.Bottom)
		Dim screenPt As Point = btn.PointToScreen(pt)
		Dim frm As New frmDeviceList(Me, CType(sender, Control))
		frm.StartPosition = FormStartPosition.Manual
		' For example, screenPt (500,300) with Padding.Top 10 places the popup at (397,305).
		frm.Location = New Point( screenPt.X -103,screenPt.Y+ frm.Padding.Top-5)
		frm.ShowDialog()
	End Sub
	
	Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
		' ProcForm.Close may set e.Cancel, so the exit flag is set only when closing goes ahead;
		' OnClosed then disposes the singleton only on a real exit.
		If ProcForm.Instance().IsRunning Then
			ProcForm.Instance().Close(Me,e)
			If Not e.Cancel Then
				mIsExiting = True
			End If
		End If
		MyBase.OnFormClosing(e)
	End Sub
	
	Protected Overrides Sub OnClosed(ByVal e As EventArgs)
		MyBase.OnClosed(e)
		RemoveHandler mDownloadManager.TaskStart, AddressOf OnDownloadTaskStart
		RemoveHandler mDownloadManager.DownloadItemCompleted, AddressOf OnDownloadItemCompleted
		' These match the registrations in InitDownloadManager, so the shared download manager
		' stops calling into the closed form.
		mDownloadManager.UnregisterTaskStartHandler(AddressOf OnDownloadTaskAdd)
		mDownloadManager.UnregisterTaskEndHandler(AddressOf OnDownloadTaskDelete)
		If mIsExiting Then
			ProcForm.Instance().Dispose()
		End If
		Try
			Dim lstForms As New List(Of Form)
			' Children are copied to a list first, so the enumeration is not disturbed if closing
			' a form removes it from Controls.
			For Each ctl As Control In pnlFormContainer.Controls
				If TypeOf ctl Is Form Then
					lstForms.Add(CType(ctl, System.Windows.Forms.Form))
				End If
			Next
			For Each frm As Form In lstForms
				frm.Close()
			Next
			lstForms.Clear()
			lstForms = Nothing
		Catch ex As Exception
		End Try
	End Sub
	
	Private Sub OnFormSizeChanged(ByVal sender As Object,ByVal e As EventArgs)
		' Only Maximized and Normal update the button; when minimized, it keeps its last image and
		' tooltip.
		If WindowState = FormWindowState.Maximized Then
			If Language IsNot Nothing Then
				btn_normal.tbToolTip = Language("tip_restore")
			End If
			btn_normal.Image = My.Resources.btn_restore
			btn_normal.tbBackgroundImageState = ImageState.FourState
		ElseIf WindowState = FormWindowState.Normal Then
			If Language IsNot Nothing Then
				btn_normal.tbToolTip = Language("tip_max")
			End If
			btn_normal.Image = My.Resources.btn_max
			btn_normal.tbBackgroundImageState = ImageState.FourState
		End If
	End Sub
	
	Private Sub InitDownloadManager()
		mDownloadManager = tbPlugins.DownloadManager
		AddHandler mDownloadManager.TaskStart, AddressOf OnDownloadTaskStart
		AddHandler mDownloadManager.DownloadItemCompleted, AddressOf OnDownloadItemCompleted
		mDownloadManager.RegisterTaskStartHandler(AddressOf OnDownloadTaskAdd)
		mDownloadManager.RegisterTaskEndHandler(AddressOf OnDownloadTaskDelete)
		CopyRight(Me)
	End Sub
	
	Private Sub SetDeviceButtonsReadOnly(ByVal isReadOnly As Boolean)
		For Each btn As tbRadioButton In mListRadioButtons
			' Only buttons that have a read-only icon take the read-only flag.
			If btn.tbIconReadOnly IsNot Nothing Then
				btn.tbReadOnly = isReadOnly
			End If
		Next
	End Sub
	
	Public Sub OnConnecting(ByVal sender As Object,ByVal args As EventArgs)
		' BeginInvoke needs a window handle, so this loop pumps messages until the handle is
		' created.
		While Not Me.IsHandleCreated
			Application.DoEvents()
		End While
		Me.BeginInvoke(New EventHandler(Of EventArgs)(AddressOf DoConnecting),sender, args)
	End Sub
	
	Private Sub DoConnecting(ByVal sender As Object,ByVal e As EventArgs)
		Dim lstControls As List(Of System.Windows.Forms.Control)
		Try
			SyncLock Me.mLockObject
				' Device child forms are closed only when neither a normal device nor a recovery
				' device is held.
				If Me.mDevice Is Nothing AndAlso Me.mRecoveryDevice Is Nothing Then
					lstControls = New List(Of System.Windows.Forms.Control)
					Dim ctl As Windows.Forms.Control
					For Each ctl In Me.pnlFormContainer.Controls
						lstControls.Add(ctl)
					Next
					Dim ctlItem As Windows.Forms.Control
					For Each ctlItem In lstControls
						If TypeOf ctlItem Is frmDeviceBase Then
							CType(ctlItem, frmDeviceBase).Close()
						End If
					Next
					lstControls.Clear()
				End If
				' Returning inside SyncLock still releases mLockObject.
				Return
			End SyncLock
		Catch ex As Exception
			Common.Log(ex.ToString)
		End Try
	End Sub
	
	Public Sub OnConnectionChanged(ByVal sender As Object,ByVal args As ConnectionChangedEventArgs)
		While Not Me.IsHandleCreated
			Application.DoEvents()
		End While
		' Same pattern as OnConnecting: the handler queues DoConnectionChanged on the UI thread
		' and returns without waiting.
		Me.BeginInvoke(New ConnectionChangedEventHandler(AddressOf DoConnectionChanged),sender, args)
	End Sub
	
End Class
End Namespace
