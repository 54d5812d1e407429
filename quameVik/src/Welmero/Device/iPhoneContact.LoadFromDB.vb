Namespace Welmero.Device
    Partial Public Class iPhoneContact
        ''' <summary>
        ''' Reads a file SaveToDB wrote. With toDevice the file's contacts are added to the phone
        ''' (LoadFromDB(file, conflict)); without, the records are only read into Contacts and
        ''' Groups and the phone stays as it is (the capacity bar counts them so).
        ''' </summary>
        Public Function LoadFromDB(ByVal strFile As String, ByVal conflict As SyncConflictEventHandler, ByVal toDevice As Boolean) As Boolean
            If toDevice Then Return LoadFromDB(strFile, conflict)
            Dim records As Dictionary(Of Object, Object) = TryCast(CoreFoundation.ReadPlist_managed(strFile), Dictionary(Of Object, Object))
            If records Is Nothing Then Return False
            mRecords = records
            mDB = ReadRecords(records, mDB.SystemLabels)
            Return True
        End Function
    End Class
End Namespace
