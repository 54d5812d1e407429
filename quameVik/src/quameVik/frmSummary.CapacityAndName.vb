' Keeps the summary form's capacity display and device identity in step with the connected device,
' and stops its background work when the form closes. Capacity events can arrive on any thread, so
' each handler re-invokes itself on the UI thread before touching controls. It then fills the
' capacity bar segments and the category buttons' tooltips. When a capacity load completes with
' values still missing, the form pauses and requests another load, and a flag set after the first
' completion stops later retries. For a recovery-mode device with no cached info, placeholder
' details are shown instead of loaded ones.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports System.ComponentModel
Imports System.Threading
Imports Welmero.Components.NativeMethods

Namespace quameVik

Partial Public Class frmSummary
    Inherits frmDeviceBase
#Region "InstanceVariables"

    Private mthDevice As Thread
    Private mDeviceInfo As tbDeviceInfo
    ''' <summary>
    ''' When set, closing skips all cleanup below and only disposes the form.
    ''' </summary>
    Private mAbort As Boolean
    Private mDeviceCapacityShow As DeviceCapacityShow
    ''' <summary>
    ''' Set after the first load-completed notification, so the retry in
    ''' dCapacity_CapacityLoadCompleted can come only from that first pass.
    ''' </summary>
    Private mDeviceCapacityShowAbort As Boolean
    ''' <summary>
    ''' Row 0, column 1 holds the device name, which OnDeviceNameChanged rewrites.
    ''' </summary>
    Private mDeviceFriendData As DataTable
    Private mImageViewForm As tbImageViewForm

#End Region

#Region "Form Events"

    ''' <summary>
    ''' The capacity load and the background worker are asked to stop before the data table and
    ''' thread are released. Errors from aborting the thread or disposing the image viewer are
    ''' swallowed so the close can still finish.
    ''' </summary>
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        MyBase.BeforeFormClose(pblnCancelClose)
        If mAbort Then
            Me.Dispose()
            Return
        End If
        If mDeviceCapacityShow IsNot Nothing Then
            mDeviceCapacityShow.LoadAbort()
        End If
        If Me.bgwTui.IsBusy Then
            Me.bgwTui.CancelAsync()
        End If
        DisposeControl(mDeviceFriendData)

        Try
            If Me.mthDevice IsNot Nothing Then
                ' Only a thread that has not stopped is aborted; the field is cleared afterwards
                ' either way.
                If Me.mthDevice.ThreadState <> System.Threading.ThreadState.Stopped Then
                    Me.mthDevice.Abort()
                End If
            End If
        Catch ex As Exception
        End Try
        Me.mthDevice = Nothing
        Try
            If mImageViewForm IsNot Nothing Then
                DisposeControl(mImageViewForm)
            End If
        Catch ex As Exception

        End Try

    End Sub

#End Region

    ''' <summary>
    ''' Invoke is synchronous, so the worker waits until the UI thread has applied the update. The
    ''' capacity pairs are copied into a local list first, so the loop walks a snapshot rather than
    ''' the event's own collection.
    ''' </summary>
    Private Sub tbDeviceData_CapacityChanged(ByVal sender As Object, ByVal e As DeviceCapacityArgs)
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New EventHandler(Of DeviceCapacityArgs)(AddressOf tbDeviceData_CapacityChanged), sender, e)
            Else
                tbCapacity.BeginUpdate()
                Try
                    Dim lst As New List(Of KeyValuePair(Of DeviceCapacityType, Long))
                    For Each dc As KeyValuePair(Of DeviceCapacityType, Long) In e.ListCapacityType
                        lst.Add(dc)
                    Next
                    For Each dc As KeyValuePair(Of DeviceCapacityType, Long) In lst
                        Select Case dc.Key
                            Case DeviceCapacityType.TotalDiskSize
                                Me.tbCapacity.TotalCapacity.Capacity = dc.Value
                            Case DeviceCapacityType.FreeDiskSpace
                                Me.tbCapacity.AvailableCapacity.Capacity = dc.Value
                            Case DeviceCapacityType.AudioSize
                                Me.tbCapacity.AudioCapacity.Capacity = dc.Value
                            Case DeviceCapacityType.VideoSize
                                Me.tbCapacity.VideoCapacity.Capacity = dc.Value
                            Case DeviceCapacityType.CameraPictureCount
                                Me.tbCapacity.CameraCapacity.Capacity = dc.Value
                                ' A negative count keeps the loading picture showing; the bar
                                ' becomes visible only when the camera figure arrives as zero or
                                ' more.
                                If dc.Value >= 0 Then
                                    Me.tbCapacity.Visible = True
                                    Me.picLoading.Visible = False
                                End If
                            Case DeviceCapacityType.ApplicationSize
                                Me.tbCapacity.AppCapacity.Capacity = dc.Value
                            Case DeviceCapacityType.BookCount
                                Me.tbCapacity.BooksCapacity.Capacity = dc.Value
                        End Select
                    Next
                Catch ex As Exception
                End Try
                ' The inner Try swallows per-entry errors, so EndUpdate is still reached after a
                ' bad value.
                tbCapacity.EndUpdate()

                Try
                    ' Counts go to button tooltips. TotalDiskSize and FreeDiskSpace fall into
                    ' empty cases and change nothing, and ContactCount has a tooltip but no
                    ' capacity segment.
                    For Each c In e.ListCapacityCount
                        Select Case c.Key
                            Case DeviceCapacityType.TotalDiskSize
                            Case DeviceCapacityType.FreeDiskSpace
                            Case DeviceCapacityType.AudioSize
                                btnMusic.tbToolTip = CStr(c.Value)
                                btnMusic.Refresh()
                            Case DeviceCapacityType.VideoSize
                                btnVideo.tbToolTip = CStr(c.Value)
                                btnVideo.Refresh()
                            Case DeviceCapacityType.CameraPictureCount
                                Me.btnPhoto.tbToolTip = CStr(c.Value)
                                btnPhoto.Refresh()
                            Case DeviceCapacityType.ApplicationSize
                                btnApps.tbToolTip = CStr(c.Value)
                                btnApps.Refresh()
                            Case DeviceCapacityType.BookCount
                                btnBooks.tbToolTip = CStr(c.Value)
                                btnBooks.Refresh()
                            Case DeviceCapacityType.ContactCount
                                Me.btnContacts.tbToolTip = CStr(c.Value)
                                btnContacts.Refresh()
                        End Select
                    Next
                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' If the first completion leaves values unready, it pauses through Utility.WaitSeconds(5) and
    ''' reloads with False. The flag is then set whether or not a retry happened.
    ''' </summary>
    Private Sub dCapacity_CapacityLoadCompleted(sender As Object, e As DeviceCapacityArgs)
        If Not Me.InvokeRequired Then
            If Not (mDeviceCapacityShowAbort OrElse CapacityReady()) Then
                Utility.WaitSeconds(5)
                mDeviceCapacityShow.LoadCapacity(False)
            End If
            mDeviceCapacityShowAbort = True
        Else
            Me.Invoke(New EventHandler(Of DeviceCapacityArgs)(AddressOf dCapacity_CapacityLoadCompleted), sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Total must be above zero while every other figure may be zero. For example, total 0 with all
    ''' others 0 is not ready, but total 64 with free 0 is.
    ''' </summary>
    Private Function CapacityReady() As Boolean
        Return Not (Me.tbCapacity.AvailableCapacity.Capacity < 0 OrElse Me.tbCapacity.TotalCapacity.Capacity <= 0 OrElse
                    Me.tbCapacity.AudioCapacity.Capacity < 0 OrElse Me.tbCapacity.VideoCapacity.Capacity < 0 OrElse
                    Me.tbCapacity.CameraCapacity.Capacity < 0 OrElse Me.tbCapacity.AppCapacity.Capacity < 0 OrElse
                    Me.tbCapacity.BooksCapacity.Capacity < 0)
    End Function

    ''' <summary>
    ''' The serial number of the recovery device is the lookup key into mDevices. On a miss,
    ''' localized placeholder values, a blank version and the iPhone 5 picture stand in for real
    ''' details.
    ''' </summary>
    Private Sub frmSummary_First()
        Me.btnAdvance.Text = "进入DFU"
        mDeviceInfo = CType(mDevices(mDeviceRecovery.SerialNumber), tbDeviceInfo)
        If mDeviceInfo Is Nothing Then
            mDeviceInfo = New tbDeviceInfo
            mDeviceInfo.UniqueID = mDeviceRecovery.SerialNumber
            mDeviceInfo.DeviceName = Language.GetString("恢复模式设备")
            mDeviceInfo.ActivationState = Language.GetString("设备未激活")
            mDeviceInfo.JailbreakStatus = Language.GetString("设备未越狱")
            mDeviceInfo.ProductVersion = Language.GetString("未知")
            mDeviceInfo.DeviceClass = Language.GetString("未知")
            mDeviceInfo.DeviceColor = Language.GetString("未知")

            Me.lblNameValue.Text = (mDeviceInfo.DeviceName)
            Me.lblVersion.Text = String.Empty

            Me.picLoading.Image = My.Resources.d_iPhone5
        Else
            LoadDeviceInfo()
        End If
    End Sub

    ''' <summary>
    ''' Forwards the tree's discharge button click to the same handler as the Advance button.
    ''' </summary>
    Private Sub butnDischarge_ButtonLeftClick(ByVal sender As Object, ByVal e As tbTreeView_DischargeButtonClick_EventArgs)
        btnAdvance_Click(btnAdvance, New EventArgs)
    End Sub

    ''' <summary>
    ''' The label always follows the device name, but the data table and cached info change only for
    ''' a non-empty name. The table must already have a first row with at least two columns.
    ''' </summary>
    Private Sub OnDeviceNameChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.lblNameValue.Text = mDevice.DeviceName
        Dim strName As String = mDevice.DeviceName
        If Not String.IsNullOrEmpty(strName) Then
            mDeviceFriendData.Rows(0)(1) = strName
            mDeviceInfo.DeviceName = strName
        End If
    End Sub

    ''' <summary>
    ''' Val reads leading digits and stops at the comma. For "iPad2,5", Substring(4) gives "2,5", so
    ''' Val returns 2 and the iPad 2 picture is chosen. Substring(6) gives "5", so Val returns 5 and
    ''' the mini picture replaces it. "iPhone5,1" gives Val("5,1") = 5, which selects the iPhone 5
    ''' picture. A color of "2" picks the white variant, and unmatched names keep the iPhone 4
    ''' default.
    ''' </summary>
    Private Function GetDeviceImage(ByVal name As String, ByVal deviceColor As String) As Image
        Dim img As Image = My.Resources.d_iPhone4
        name = name.ToLower()
        If name.StartsWith("ipad") AndAlso Val(name.Substring(4)) >= 2 Then
            img = CType(IIf(deviceColor = CStr(2), My.Resources.d_iPad2_w, My.Resources.d_iPad2), Image)
            If Val(name.Substring(6)) >= 5 Then
                img = CType(IIf(deviceColor = CStr(2), My.Resources.d_iPadmini_w, My.Resources.d_iPadmini), Image)
            End If
        ElseIf name.StartsWith("ipod") AndAlso Val(name.Substring(4)) >= 5 Then
            img = CType(IIf(deviceColor = CStr(2), My.Resources.d_iTouch5_w, My.Resources.d_iTouch5), Image)
        ElseIf name.StartsWith("iphone") AndAlso (Val(name.Substring(6)) = 3 OrElse Val(name.Substring(6)) = 4) Then
            img = CType(IIf(deviceColor = CStr(2), My.Resources.d_iPhone4_w, My.Resources.d_iPhone4), Image)
        ElseIf name.StartsWith("iphone") AndAlso Val(name.Substring(6)) >= 5 Then
            img = CType(IIf(deviceColor = CStr(2), My.Resources.d_iPhone5_w, My.Resources.d_iPhone5), Image)
        End If
        Return img
    End Function

    ''' <summary>
    ''' Drops the recovery device reference so later lookups no longer see it.
    ''' </summary>
    Private Sub ClearDeviceRecovery()
        mDeviceRecovery = Nothing
    End Sub

End Class
End Namespace
