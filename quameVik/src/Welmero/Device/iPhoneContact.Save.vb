Namespace Welmero.Device
    Partial Public Class iPhoneContact

        ''' <summary>Writes the contact list to a backup file (frmContact names SaveToDB so).</summary>
        Public Function Save(ByVal strFile As String) As Boolean
            Return SaveToDB(strFile)
        End Function

    End Class
End Namespace
