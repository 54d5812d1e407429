Imports Welmero.Device
Namespace Welmero.AppUnion
    ''' <summary>
    ''' What the phone's contact list (iPhoneContact) asks of the records: the lists made ready,
    ''' the people and groups read, and the records of one person or group to write back.
    ''' </summary>
    Partial Public Class ContactDB

        Public Sub New()
            _lstContacts = New List(Of Contact)
            _lstContactGroups = New List(Of ContactGroup)
            _lstDuplicate = New List(Of Contact)
            _lstLabels = New List(Of String)
            _dicLabels = New Dictionary(Of LabelType, String)
        End Sub

        Public ReadOnly Property Contacts() As List(Of Contact)
            Get
                Return _lstContacts
            End Get
        End Property

        Public ReadOnly Property Groups() As List(Of ContactGroup)
            Get
                Return _lstContactGroups
            End Get
        End Property

        ''' <summary>The custom labels as the list they are kept in, so a screen can add to it.</summary>
        Friend ReadOnly Property LabelList() As List(Of String)
            Get
                Return _lstLabels
            End Get
        End Property

        ''' <summary>
        ''' The records of one person, record id to record: the person, each group that lists it, and
        ''' its phone numbers, e-mail addresses, web addresses, addresses, dates and messenger ids.
        ''' </summary>
        Friend Function GetRecords(ByVal con As Contact) As Dictionary(Of Object, Object)
            Dim lstRecords As New List(Of Object)
            SaveBasicInfo(con, lstRecords)
            SavePhoneNumber(con, lstRecords)
            SaveEmail(con, lstRecords)
            SaveUrl(con, lstRecords)
            SaveAddress(con, lstRecords)
            SaveDate(con, lstRecords)
            SaveIM(con, lstRecords)
            Dim result As New Dictionary(Of Object, Object)
            For Each record As Dictionary(Of Object, Object) In lstRecords
                For Each kv As KeyValuePair(Of Object, Object) In record
                    result(kv.Key) = kv.Value
                Next
            Next
            Return result
        End Function

        ''' <summary>The record id of a group: "Group" and its key, as the person records name it.</summary>
        Friend Shared Function GroupRecordID(ByVal group As ContactGroup) As String
            Return String.Format("Group{0}", group.Key)
        End Function

        ''' <summary>A group's record, as SaveBasicInfo writes it beside each of its members.</summary>
        Friend Function GetGroupRecord(ByVal group As ContactGroup) As Dictionary(Of Object, Object)
            Dim record As New Dictionary(Of Object, Object)
            record.Add("ABRecordType", "ABGroup")
            record.Add("GroupName", group.Name)
            record.Add("Members", New ArrayList(group.Members))
            Return record
        End Function

        ''' <summary>The Identifier for a person new on the phone: one above the highest read or given.</summary>
        Friend Function NewContactID() As String
            _nextID += 1
            Return CStr(_nextID)
        End Function

        ''' <summary>The key for a group new on the phone.</summary>
        Friend Function NewGroupKey() As String
            _nextGUID += 1
            Return CStr(_nextGUID)
        End Function
    End Class
End Namespace
