Imports Welmero.AppUnion

Namespace Welmero.Device
    ''' <summary>
    ''' The phone's contacts and their groups, read from and written to the sync service's data
    ''' class com.apple.Contacts. The records are those ContactDB reads and writes: a person or a
    ''' group ("ABRecordType") under its number, and each phone number, e-mail address, address ...
    ''' ("AddressType") naming its person in "id".
    ''' </summary>
    Public Class iPhoneContact
        Private Const DataClass As String = "com.apple.Contacts"

        Private ReadOnly mDevice As iPhoneDevice
        Private mDB As New ContactDB()
        ''' <summary>The records as the phone holds them, by record id.</summary>
        Private mRecords As New Dictionary(Of Object, Object)

        Public Sub New(ByVal device As iPhoneDevice)
            mDevice = device
        End Sub

        Public ReadOnly Property Contacts() As List(Of Contact)
            Get
                Return mDB.Contacts
            End Get
        End Property

        Public ReadOnly Property Groups() As List(Of ContactGroup)
            Get
                Return mDB.Groups
            End Get
        End Property

        ''' <summary>The labels of the user's own that the contacts use; a screen adds the ones it makes.</summary>
        Public ReadOnly Property CustomLabels() As List(Of String)
            Get
                Return mDB.LabelList
            End Get
        End Property

        Public Property SystemLabels() As Dictionary(Of LabelType, String)
            Get
                Return mDB.SystemLabels
            End Get
            Set(ByVal value As Dictionary(Of LabelType, String))
                mDB.SystemLabels = value
            End Set
        End Property

#Region "Reading"
        ''' <summary>Reads the contacts and groups from the phone; False when it could not be reached.</summary>
        Public Function Load() As Boolean
            Dim records As Dictionary(Of Object, Object) = mDevice.GetSyncRecords(DataClass)
            If records Is Nothing Then Return False
            mRecords = records
            mDB = ReadRecords(records, mDB.SystemLabels)
            Return True
        End Function

        ''' <summary>
        ''' Hands records to ContactDB as it reads them: the people and groups in one dictionary, then
        ''' one dictionary for each kind of field record.
        ''' </summary>
        Private Shared Function ReadRecords(ByVal records As Dictionary(Of Object, Object), ByVal systemLabels As Dictionary(Of LabelType, String)) As ContactDB
            Dim basic As New Dictionary(Of Object, Object)
            Dim kinds As New Dictionary(Of String, Dictionary(Of Object, Object))
            For Each record As KeyValuePair(Of Object, Object) In records
                Dim fields As Dictionary(Of Object, Object) = TryCast(record.Value, Dictionary(Of Object, Object))
                If fields Is Nothing Then Continue For
                If fields.ContainsKey("ABRecordType") Then
                    basic(record.Key) = fields
                ElseIf fields.ContainsKey("AddressType") Then
                    Dim kind As String = CStr(fields("AddressType"))
                    If Not kinds.ContainsKey(kind) Then kinds(kind) = New Dictionary(Of Object, Object)
                    kinds(kind)(record.Key) = fields
                End If
            Next
            Dim perKind As New List(Of Object)
            For Each kind As Dictionary(Of Object, Object) In kinds.Values
                perKind.Add(kind)
            Next
            Dim db As New ContactDB()
            db.SystemLabels = systemLabels
            db.Load(New Object() {basic, perKind}, False)
            Return db
        End Function
#End Region

#Region "Finding"
        ''' <summary>The first group of that name, Nothing when there is none.</summary>
        Public Function GetGroupByName(ByVal name As String) As ContactGroup
            For Each group As ContactGroup In mDB.Groups
                If group.Name = name Then Return group
            Next
            Return Nothing
        End Function

        Public Function GetGroup(ByVal name As String) As ContactGroup
            Return GetGroupByName(name)
        End Function

        Public Function FindGroup(ByVal name As String) As ContactGroup
            Return GetGroupByName(name)
        End Function

        Public Function GetContact(ByVal identifier As String) As Contact
            Return mDB.GetContact(identifier)
        End Function
#End Region

#Region "Writing"
        Public Function Changes(ByVal group As ContactGroup) As Boolean
            Return Changes(New List(Of Contact), New List(Of ContactGroup)(New ContactGroup() {group}), Nothing)
        End Function

        Public Function UpdateGroup(ByVal group As ContactGroup) As Boolean
            Return Changes(group)
        End Function

        Public Function Changes(ByVal contacts As List(Of Contact)) As Boolean
            Return Changes(contacts, New List(Of ContactGroup), Nothing)
        End Function

        Public Function Changes(ByVal contacts As List(Of Contact), ByVal group As ContactGroup) As Boolean
            Return Changes(contacts, New List(Of ContactGroup)(New ContactGroup() {group}), Nothing)
        End Function

        Public Function Changes(ByVal contacts As List(Of Contact), ByVal groups As List(Of ContactGroup)) As Boolean
            Return Changes(contacts, groups, Nothing)
        End Function

        ''' <summary>
        ''' Writes contacts and groups to the phone. A deleted contact leaves the phone and its
        ''' groups; a contact the phone does not hold yet is added under a new number (when a contact
        ''' of the same name is there, the conflict handler chooses: skip it, put it in the other's
        ''' place, keep both, or stop); any other is written as it stands now. Groups are written,
        ''' added (with a new key) or removed as their ChangeType says. True when the phone took the
        ''' changes.
        ''' </summary>
        Public Function Changes(ByVal contacts As List(Of Contact), ByVal groups As List(Of ContactGroup), ByVal conflict As SyncConflictEventHandler) As Boolean
            Return Changes(contacts, groups, conflict, Nothing)
        End Function

        Private Function Changes(ByVal contacts As List(Of Contact), ByVal groups As List(Of ContactGroup), ByVal conflict As SyncConflictEventHandler, ByVal progress As quameVik.SyncEventHandler) As Boolean
            If contacts Is Nothing Then contacts = New List(Of Contact)
            If groups Is Nothing Then groups = New List(Of ContactGroup)
            Dim records As New Dictionary(Of Object, Object)
            Dim touchedGroups As New List(Of ContactGroup)
            Dim written As New List(Of Contact)
            Dim answer As SyncConflictEventArgs = Nothing
            Dim args As New quameVik.SyncEventArgs(0, contacts.Count, String.Empty, False)
            args.Action = quameVik.ActionType.Exporting

            ' Groups first, so that a new group has its key before its members are written.
            For Each group As ContactGroup In groups
                If group Is Nothing Then Continue For
                If group.ChangeType = ChangeType.Deleted Then
                    records(ContactDB.GroupRecordID(group)) = String.Empty
                    mDB.Groups.Remove(group)
                    Continue For
                End If
                If String.IsNullOrEmpty(group.Key) Then group.Key = mDB.NewGroupKey()
                If Not mDB.Groups.Contains(group) Then mDB.Groups.Add(group)
                touchedGroups.Add(group)
            Next

            For Each con As Contact In contacts
                If con Is Nothing Then Continue For
                args.Current += 1
                args.StateText = (con.LastName & " " & con.FirstName).Trim()
                If progress IsNot Nothing Then
                    progress(args)
                    If args.Cancel Then Exit For
                End If
                Dim onPhone As Boolean = mRecords.ContainsKey(con.Identifier)
                If con.ChangeType = ChangeType.Deleted Then
                    If onPhone Then
                        records(con.Identifier) = String.Empty
                        RemoveFieldRecords(con.Identifier, records)
                    End If
                    For Each group As ContactGroup In mDB.Groups
                        If group.Members.Remove(con.Identifier) AndAlso Not touchedGroups.Contains(group) Then touchedGroups.Add(group)
                    Next
                    mDB.RemoveContact(con.Identifier)
                    Continue For
                End If
                If Not onPhone Then
                    Dim existing As Contact = FindSameName(con)
                    If existing IsNot Nothing Then
                        If answer Is Nothing OrElse Not answer.UnPrompt Then
                            Dim e As New SyncConflictEventArgs()
                            e.SrcData = con
                            e.DesData = existing
                            e.SelectType = SelectType.Skip
                            If conflict IsNot Nothing Then conflict(e)
                            answer = e
                        End If
                        Select Case answer.SelectType
                            Case SelectType.Cancel
                                Exit For
                            Case SelectType.Skip
                                RenameMember(con.Identifier, Nothing, groups)
                                Continue For
                            Case SelectType.Replace
                                RenameMember(con.Identifier, existing.Identifier, groups)
                                con.Identifier = existing.Identifier
                                RemoveFieldRecords(existing.Identifier, records)
                                mDB.Contacts.Remove(existing)
                                onPhone = True
                        End Select
                    End If
                    If Not onPhone Then
                        Dim newID As String = mDB.NewContactID()
                        RenameMember(con.Identifier, newID, groups)
                        con.Identifier = newID
                    End If
                    If Not mDB.Contacts.Contains(con) Then mDB.Contacts.Add(con)
                Else
                    RemoveFieldRecords(con.Identifier, records)
                    If Not mDB.Contacts.Contains(con) Then
                        mDB.RemoveContact(con.Identifier)
                        mDB.Contacts.Add(con)
                    End If
                End If
                written.Add(con)
            Next

            For Each con As Contact In written
                For Each record As KeyValuePair(Of Object, Object) In mDB.GetRecords(con)
                    records(record.Key) = record.Value
                Next
            Next
            For Each group As ContactGroup In touchedGroups
                group.Members.RemoveAll(Function(id) CInt(Val(id)) <= 0)
                records(ContactDB.GroupRecordID(group)) = mDB.GetGroupRecord(group)
            Next
            If records.Count = 0 Then Return answer Is Nothing OrElse answer.SelectType <> SelectType.Cancel

            If Not mDevice.SendSyncChanges(DataClass, records) Then Return False
            For Each record As KeyValuePair(Of Object, Object) In records
                If TypeOf record.Value Is String Then
                    mRecords.Remove(record.Key)
                Else
                    mRecords(record.Key) = record.Value
                End If
            Next
            For Each con As Contact In written
                con.ChangeType = ChangeType.None
                For Each item As ContactItem In con.PhoneNumbers : item.ChangeType = ChangeType.None : Next
                For Each item As ContactItem In con.Emails : item.ChangeType = ChangeType.None : Next
                For Each item As ContactItem In con.URLs : item.ChangeType = ChangeType.None : Next
                For Each item As ContactItem In con.Dates : item.ChangeType = ChangeType.None : Next
                For Each item As IMItem In con.IMs : item.ChangeType = ChangeType.None : Next
                For Each item As AddressItem In con.Addresses : item.ChangeType = ChangeType.None : Next
            Next
            For Each group As ContactGroup In touchedGroups
                group.ChangeType = ChangeType.None
            Next
            args.Action = quameVik.ActionType.Exported
            If progress IsNot Nothing Then progress(args)
            Return True
        End Function

        ''' <summary>
        ''' Writes every contact and group that carries a change, telling progress of each, and
        ''' reads the list again from the phone.
        ''' </summary>
        Public Function Sync(ByVal progress As quameVik.SyncEventHandler, ByVal conflict As SyncConflictEventHandler) As Boolean
            Dim pending As New List(Of Contact)
            For Each con As Contact In mDB.Contacts
                If con.ChangeType <> ChangeType.None Then pending.Add(con)
            Next
            Dim pendingGroups As New List(Of ContactGroup)
            For Each group As ContactGroup In mDB.Groups
                If group.ChangeType <> ChangeType.None Then pendingGroups.Add(group)
            Next
            If Not Changes(pending, pendingGroups, conflict, progress) Then Return False
            Return Load()
        End Function

        ''' <summary>
        ''' Writes one field of a contact (its ID names the contact): it takes the place of the
        ''' contact's field with the same Key, or joins the contact's fields of its kind.
        ''' </summary>
        Public Function AddOrUpdateRecord(ByVal item As ContactItem) As Boolean
            Dim con As Contact = mDB.GetContact(item.ID)
            If con Is Nothing Then Return False
            Dim lists As New List(Of List(Of ContactItem))(New List(Of ContactItem)() {con.PhoneNumbers, con.Emails, con.URLs, con.Dates, con.Relateds})
            Dim target As List(Of ContactItem) = con.PhoneNumbers
            For Each list As List(Of ContactItem) In lists
                Dim index As Integer = list.FindIndex(Function(x) x.Key = item.Key)
                If index >= 0 Then
                    list(index) = item
                    target = Nothing
                    Exit For
                End If
            Next
            If target IsNot Nothing Then target.Add(item)
            If con.ChangeType = ChangeType.None Then con.ChangeType = ChangeType.Modify
            Return Changes(New List(Of Contact)(New Contact() {con}))
        End Function
#End Region

#Region "Backup file"
        ''' <summary>Writes the phone's contact records (as last read or written) to a file.</summary>
        Public Function SaveToDB(ByVal strFile As String) As Boolean
            Return CoreFoundation.WritePlist(mRecords, strFile)
        End Function

        ''' <summary>
        ''' Adds the contacts of a file SaveToDB wrote to the phone, each as a new contact (a contact
        ''' of the same name asks the conflict handler), in groups of the same names.
        ''' </summary>
        Public Function LoadFromDB(ByVal strFile As String, ByVal conflict As SyncConflictEventHandler) As Boolean
            Dim records As Dictionary(Of Object, Object) = TryCast(CoreFoundation.ReadPlist_managed(strFile), Dictionary(Of Object, Object))
            If records Is Nothing Then Return False
            Dim backup As ContactDB = ReadRecords(records, mDB.SystemLabels)
            Dim contacts As New List(Of Contact)
            Dim groups As New List(Of ContactGroup)
            Dim newIDs As New Dictionary(Of String, String)
            For Each con As Contact In backup.Contacts
                Dim copy As New Contact()
                newIDs(con.Identifier) = copy.Identifier
                con.Identifier = copy.Identifier
                con.ChangeType = ChangeType.Add
                contacts.Add(con)
            Next
            For Each saved As ContactGroup In backup.Groups
                Dim group As ContactGroup = GetGroupByName(saved.Name)
                If group Is Nothing Then
                    group = New ContactGroup()
                    group.Name = saved.Name
                    group.ChangeType = ChangeType.Add
                Else
                    group.ChangeType = ChangeType.Modify
                End If
                For Each member As String In saved.Members
                    If newIDs.ContainsKey(member) AndAlso Not group.Members.Contains(newIDs(member)) Then group.Members.Add(newIDs(member))
                Next
                groups.Add(group)
            Next
            Return Changes(contacts, groups, conflict)
        End Function
#End Region

#Region "Helpers"
        Private Function FindSameName(ByVal con As Contact) As Contact
            For Each other As Contact In mDB.Contacts
                If other IsNot con AndAlso other.LastName = con.LastName AndAlso other.FirstName = con.FirstName Then Return other
            Next
            Return Nothing
        End Function

        ''' <summary>Marks for removal the field records (phone numbers, addresses ...) of a person.</summary>
        Private Sub RemoveFieldRecords(ByVal identifier As String, ByVal records As Dictionary(Of Object, Object))
            For Each record As KeyValuePair(Of Object, Object) In mRecords
                Dim fields As Dictionary(Of Object, Object) = TryCast(record.Value, Dictionary(Of Object, Object))
                If fields Is Nothing OrElse Not fields.ContainsKey("AddressType") OrElse Not fields.ContainsKey("id") Then Continue For
                For Each owner As Object In CType(fields("id"), IEnumerable)
                    If CStr(owner) = identifier Then
                        records(record.Key) = String.Empty
                        Exit For
                    End If
                Next
            Next
        End Sub

        ''' <summary>A contact's number changes (or, with Nothing, it leaves): its groups follow.</summary>
        Private Sub RenameMember(ByVal oldID As String, ByVal newID As String, ByVal groups As List(Of ContactGroup))
            Dim all As New List(Of ContactGroup)(mDB.Groups)
            For Each group As ContactGroup In groups
                If group IsNot Nothing AndAlso Not all.Contains(group) Then all.Add(group)
            Next
            For Each group As ContactGroup In all
                Dim index As Integer = group.Members.IndexOf(oldID)
                If index < 0 Then Continue For
                If newID Is Nothing Then
                    group.Members.RemoveAt(index)
                Else
                    group.Members(index) = newID
                End If
            Next
        End Sub
#End Region
    End Class
End Namespace
