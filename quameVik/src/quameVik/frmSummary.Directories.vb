Namespace quameVik
Partial Public Class frmSummary

    ''' <summary>True when the folder exists on the device and can be listed.</summary>
    Private Shared Function LsDirectory(ByVal device As Welmero.Device.iPhoneDevice, ByVal path As String) As Boolean
        Return device IsNot Nothing AndAlso Not String.IsNullOrEmpty(path) AndAlso device.IsDirectoryByAFC(path)
    End Function

    ''' <summary>The number of folders in the device folder (0 when it can't be listed).</summary>
    Private Function GetDirectoryCount(ByVal path As String) As Integer
        If mDevice Is Nothing OrElse String.IsNullOrEmpty(path) Then Return 0
        Dim folders As String() = mDevice.GetDirectories(path)
        Return If(folders Is Nothing, 0, folders.Length)
    End Function

End Class
End Namespace
