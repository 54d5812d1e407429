Imports Welmero.Device

Namespace quameVik
Partial Public Class ContactHelper

    ''' <summary>
    ''' Adds the contacts of a backup file (one iPhoneContact.SaveToDB wrote) to the phone; a
    ''' contact that is on the phone already goes to conflict. toDevice False only reads the file.
    ''' </summary>
    Public Shared Function ImportFromFile(ByVal contactDB As iPhoneContact, ByVal strFile As String, ByVal conflict As SyncConflictEventHandler, ByVal toDevice As Boolean) As Boolean
        Return contactDB.LoadFromDB(strFile, conflict, toDevice)
    End Function

End Class
End Namespace
