Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmPhoto

    Private Delegate Sub DeviceNameChangedHandler(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>The camera roll's choice button (checked when the screen opens on the camera roll).</summary>
    Friend WithEvents btnCamera As New tbRadioButton()

    ''' <summary>Pictures handed to the phone as wallpapers (another page's FuncAddWallpaper) go into its photos.</summary>
    Private Sub OnAddWallpaper(ByVal sender As Object, ByVal e As FuncFilesEventArgs)
        If e Is Nothing OrElse e.Files Is Nothing OrElse e.Files.Count = 0 Then Return
        AddPhotos(e.Files.ToArray(), Nothing, False)
    End Sub

    ''' <summary>The phone was renamed: the device node shows the new name.</summary>
    Private Sub OnDeviceNameChanged(ByVal sender As Object, ByVal e As EventArgs)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New DeviceNameChangedHandler(AddressOf OnDeviceNameChanged), sender, e)
            Return
        End If
        If mNodeDevice Is Nothing OrElse mDevice Is Nothing Then Return
        mNodeDevice.Text = String.Format(quameVik.GetRes(218872), Language.GetString(quameVik.GetRes(218894)), mDevice.DeviceName)
        tvwDevice.Invalidate()
    End Sub

    ''' <summary>Builds the device's nodes (camera roll, videos, wallpapers, photo library) and frees the tree.</summary>
    Private Sub LoadDeviceNodes()
        Init_Tree()
        tvwDevice.Enabled = True
    End Sub

End Class
End Namespace
