' Declares private delegate types with no return value that take nothing, a String, an Image or a
' Boolean.
Namespace quameVik
Partial Public Class frmSummary
    Inherits frmDeviceBase

    Private Delegate Sub InvokeDelegate()
    Private Delegate Sub SetTextDelegate(ByVal p0 As String)
    ''' <summary>
    ''' This has the same signature as SetTextDelegate but is a separate type, so the two are not
    ''' directly assignable to each other.
    ''' </summary>
    Private Delegate Sub ShowMessageDelegate(ByVal p0 As String)
    Private Delegate Sub SetImageDelegate(ByVal p0 As Image)
    Private Delegate Sub SetEnabledDelegate(ByVal p0 As Boolean)

End Class
End Namespace
