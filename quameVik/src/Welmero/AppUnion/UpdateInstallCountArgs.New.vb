Namespace Welmero.AppUnion
''' <summary>
''' The count is given when the event is made (iPhoneInstallHelper raises it with the number of
''' packages waiting or being installed).
''' </summary>
Partial Public Class UpdateInstallCountArgs

    Public Sub New(ByVal installCount As Integer)
        Me._installCount = installCount
    End Sub

End Class
End Namespace
