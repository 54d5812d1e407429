' Event data that carries an item's SKU and display name.
Namespace quameVik
Public Class AppItemEventArgs
    Inherits EventArgs
    Public Property SKU As String
    Public Property DisplayName As String
End Class
End Namespace
