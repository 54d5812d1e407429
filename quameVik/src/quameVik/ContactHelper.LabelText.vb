' Shared helpers turn a device AddressItem or an IMType into label text, building it from the enum
' value's ToString() name.
Namespace quameVik
Partial Public Class ContactHelper
#Region "数据库时待处理的语句"
    Private Shared Function abstractLabel(ByVal label As Welmero.Device.AddressItem) As String
        Dim strLabel As String = String.Empty
        ' Both branches build the text from Type.ToString(); the item's own Label only decides
        ' which branch runs and is never copied into the result.
        If label.Label.Length = 0 Then
            strLabel = String.Format("", label.Type.ToString())
        Else
            strLabel = "" + label.Type.ToString()
        End If
        Return strLabel
    End Function
    Private Shared Function abstractIM(ByVal imtype As Welmero.Device.IMType) As String
        Return String.Format("", imtype.ToString())
    End Function
#End Region
End Class
End Namespace
