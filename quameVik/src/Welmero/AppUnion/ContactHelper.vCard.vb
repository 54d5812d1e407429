' Turns vCard files into new phone contacts and groups, and submits them all to the contact
' database in one batched call. ImportFromvCard parses every file first. It then maps each card to
' a Contact and collects the groups across all cards in one shared list, so a category used by
' several cards yields one group object. initwinDataClass lazily builds a chain of three
' late-bound objects. It caches them in shared fields, and each link is fetched from the one
' before it, so they must be created in order.
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
    Partial Public Class ContactHelper
        ''' <summary>
        ''' The result is whatever contactDB.Changes returns. An exception while mapping one card is
        ''' caught and that card is left out, but the remaining cards are still imported.
        ''' </summary>
        Public Shared Function ImportFromvCard(ByVal arrFiles As String(), ByVal contactDB As Welmero.Device.iPhoneContact, ByVal exitCallBack As SyncConflictEventHandler, Optional ByVal strDefaultGroup As String = "") As Boolean
            Dim returnValue As Boolean = False
            ' All files are parsed before any mapping starts, so every card is in memory at once.
            Dim lstvCards As List(Of vCard) = vCardHelper.FromFile(arrFiles)
            Dim lstAddContacts As New List(Of Device.Contact)
            Dim lstAddGroups As New List(Of Device.ContactGroup)
            For Each vCard As vCard In lstvCards
                Try
                    ' Group membership refers to contact.Identifier as it stands right after
                    ' construction, before any field below is filled.
                    Dim contact As New Welmero.Device.Contact
                    contact.ChangeType = Device.ChangeType.ChangeTypeAdd
                    ' Categories are split on commas with empty entries dropped but not trimmed.
                    ' For example, "Family,,Work" gives Family and Work, while "Family, Work"
                    ' gives Family and " Work". An empty category gives a zero-length array, which
                    ' leads to the default-group branch below.
                    Dim arrg As String() = vCard.Category.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
                    For Each g As String In arrg
                        ' The phone's existing groups are searched first, then the groups already
                        ' collected in this import, so a new category shared by two cards is
                        ' created only once.
                        Dim group As Device.ContactGroup = contactDB.GetGroupByName(g)
                        If IsNothing(group) Then
                            For Each x As Device.ContactGroup In lstAddGroups
                                If x.Name = g Then
                                    group = x
                                    Exit For
                                End If
                            Next
                        End If
                        ' A group not found anywhere is marked as an add; a found one, whether on
                        ' the phone or already collected, is marked as an update.
                        If IsNothing(group) Then
                            group = New Device.ContactGroup
                            group.ChangeType = ChangeType.ChangeTypeAdd
                            group.Name = g
                        Else
                            group.ChangeType = Device.ChangeType.ChangeTypeUpdate
                        End If
                        group.Members.Add(contact.Identifier)
                        ' This check keeps a group that several cards reference from being listed
                        ' twice in the batch.
                        If Not lstAddGroups.Contains(group) Then
                            lstAddGroups.Add(group)
                        End If
                    Next
                    ' lstAddGroups is shared by every card in the import. The default group is
                    ' used only for a card with no category, and only if it already
                    ' exists on the phone, since it is never created here.
                    If arrg.Length = 0 AndAlso Not String.IsNullOrEmpty(strDefaultGroup) Then
                        Dim defaultGroup As Device.ContactGroup = contactDB.GetGroupByName(strDefaultGroup)
                        If Not defaultGroup Is Nothing Then
                            defaultGroup.ChangeType = ChangeType.ChangeTypeUpdate
                            defaultGroup.Members.Add(contact.Identifier)
                            If Not lstAddGroups.Contains(defaultGroup) Then
                                lstAddGroups.Add(defaultGroup)
                            End If
                        End If
                    End If
                    ' Structured name parts win. FullName is used only when there is no Name, and
                    ' then all of it goes into LastName.
                    If Not vCard.Name Is Nothing Then
                        contact.LastName = vCard.Name.LastName
                        contact.FirstName = vCard.Name.FirstName
                        contact.MiddleName = vCard.Name.MiddleName
                        contact.Prefix = vCard.Name.HonorificPrefix
                        contact.Suffix = vCard.Name.HonorificSuffix
                    ElseIf Not vCard.FullName Is Nothing Then
                        contact.LastName = vCard.FullName
                    End If
                    ' Nicknames are joined with single spaces, so "Bob" and "Bobby" give "Bob
                    ' Bobby". Len of an unset NickName is 0, so the first one is assigned
                    ' directly.
                    For Each nickname As Welmero.CoreFoundation.vNickName In vCard.NickNames
                        If Len(contact.NickName) > 0 Then
                            contact.NickName = contact.NickName & " " & nickname.Value
                        Else
                            contact.NickName = nickname.Value
                        End If
                    Next
                    Dim item As CoreFoundation.vItem = Nothing
                    ' The standard phonetic tag is preferred, and the X-Pinyin tag is read only
                    ' when it is absent. In each case only the first matching item is used.
                    item = vCard.Items.GetFirst("X-PHONETIC-FIRST-NAME")
                    If Not item Is Nothing Then
                        contact.FirstNamePinyin = item.Value
                    Else
                        item = vCard.Items.GetFirst("X-Pinyin")
                        If Not item Is Nothing Then
                            contact.FirstNamePinyin = item.Value
                        End If
                    End If

                    item = vCard.Items.GetFirst("X-PHONETIC-LAST-NAME")
                    If Not item Is Nothing Then
                        contact.LastNamePinyin = item.Value
                    Else
                        item = vCard.Items.GetFirst("X-LastNamePinyin")
                        If Not item Is Nothing Then
                            contact.LastNamePinyin = item.Value
                        End If
                    End If

                    ' JobTitle is copied only when an Organization is present, so a card with a
                    ' title but no organization gets no job title.
                    If Not vCard.Organization Is Nothing Then
                        contact.CompanyName = vCard.Organization.Company
                        contact.Department = vCard.Organization.Department
                        contact.JobTitle = vCard.Title
                    End If
                    For Each proto As vEmail In vCard.Emails
                        ' Items whose value is blank or only whitespace are skipped. The same rule
                        ' is applied to every item list below.
                        If proto.Value.Trim().Length = 0 Then Continue For
                        Dim itemEmail As New Device.ContactItem()
                        itemEmail.ChangeType = Device.ChangeType.ChangeTypeAdd
                        ' ChangeTypeFromvCard derives the label type from the vCard type and
                        ' label. Its third argument is True only for URLs.
                        itemEmail.LabelType = ChangeTypeFromvCard(proto.Type, proto.Label, False)
                        itemEmail.Label = proto.Label
                        itemEmail.Value = proto.Value
                        contact.Emails.Add(itemEmail)
                    Next
                    Dim itemPhone As Device.ContactItem = Nothing
                    For Each proto As vPhoneNumber In vCard.PhoneNumbers
                        If proto.Value.Trim().Length = 0 Then Continue For
                        itemPhone = New ContactItem
                        itemPhone.ChangeType = Device.ChangeType.ChangeTypeAdd
                        itemPhone.LabelType = ChangeTypeFromvCard(proto.Type, proto.Label, False)
                        itemPhone.Label = proto.Label
                        itemPhone.Value = proto.Value
                        contact.PhoneNumbers.Add(itemPhone)
                    Next
                    For Each proto As vAddress In vCard.Addresses
                        If proto.Value.Trim().Length = 0 Then Continue For
                        Dim itemAddress As New Device.AddressItem()
                        itemAddress.ChangeType = Device.ChangeType.ChangeTypeAdd
                        itemAddress.LabelType = ChangeTypeFromvCard(proto.Type, proto.Label, False)
                        itemAddress.Label = proto.Label
                        ' The street line joins house number, street and extended address with
                        ' spaces and trims only the ends. For example, "", "Main St", "" gives
                        ' "Main St", but "12", "", "Apt 3" gives "12  Apt 3" with a double space.
                        itemAddress.Street = String.Format("{0} {1} {2}", proto.HouseNumber, proto.Street, proto.ExtendedAddress).Trim()
                        itemAddress.City = proto.City
                        itemAddress.State = proto.Province
                        itemAddress.ZipCode = proto.PostalCode
                        itemAddress.Country = proto.Country
                        itemAddress.CountryCode = proto.CountryCode
                        contact.Addresses.Add(itemAddress)
                    Next

                    For Each proto As vUrl In vCard.Urls
                        If proto.Value.Trim().Length = 0 Then Continue For
                        Dim itemUrl As Device.ContactItem
                        itemUrl = New Device.ContactItem
                        itemUrl.ChangeType = Device.ChangeType.ChangeTypeAdd
                        itemUrl.LabelType = ChangeTypeFromvCard(proto.Type, proto.Label, True)
                        itemUrl.Label = proto.Label
                        itemUrl.Value = proto.Value
                        contact.URLs.Add(itemUrl)
                    Next
                    contact.Birthday = vCard.Birthday
                    contact.Note = vCard.Note
                    Dim itemDate As Device.ContactItem
                    For Each proto As vDate In vCard.Dates
                        If proto.Value.Trim().Length = 0 Then Continue For
                        itemDate = New Device.ContactItem
                        itemDate.ChangeType = Device.ChangeType.ChangeTypeAdd
                        itemDate.LabelType = ChangeTypeFromvCard(proto.Type, proto.Label, False)
                        itemDate.Label = proto.Label
                        itemDate.Value = proto.Value
                        contact.Dates.Add(itemDate)
                    Next
                    Dim itemIM As Device.IMItem
                    For Each proto As vIM In vCard.IMPPs
                        If proto.Value.Trim().Length = 0 Then Continue For
                        itemIM = New Device.IMItem
                        itemIM.ChangeType = Device.ChangeType.ChangeTypeAdd
                        itemIM.LabelType = ChangeTypeFromvCard(proto.Type, proto.Label, False)
                        itemIM.Label = proto.Label
                        itemIM.Value = proto.Value
                        ' Only the service name is trimmed; the IM value is kept as given.
                        itemIM.Service = proto.Service.Trim()
                        contact.IMs.Add(itemIM)
                    Next
                    Dim itemRelated As Device.ContactItem
                    For Each proto As vRelated In vCard.Relateds
                        If proto.Value.Trim().Length = 0 Then Continue For
                        itemRelated = New Device.ContactItem
                        itemRelated.ChangeType = Device.ChangeType.ChangeTypeAdd
                        itemRelated.LabelType = ChangeTypeFromvCard(proto.Type, proto.Label, False)
                        itemRelated.Label = proto.Label
                        itemRelated.Value = proto.Value
                        contact.Relateds.Add(itemRelated)
                    Next
                    ' Notes receives the note's Value text, while Note above was assigned the note
                    ' object itself.
                    If Not vCard.Note Is Nothing Then
                        contact.Notes = vCard.Note.Value
                    End If

                    ' A contact reaches the batch only if every mapping step above finished
                    ' without an exception.
                    lstAddContacts.Add(contact)
                Catch ex As Exception

                End Try
                ' Lets the Windows Forms message loop handle pending messages between cards, so a
                ' long import called from the UI thread does not freeze the window.
                System.Windows.Forms.Application.DoEvents()
            Next
            ' One call submits all contacts and groups together with the callback. Exceptions from
            ' this call are not caught here and go to the caller.
            returnValue = contactDB.Changes(lstAddContacts, lstAddGroups, exitCallBack)
            Return returnValue
        End Function

        ''' <summary>
        ''' Each shared field is created only if it is still Nothing. A failure returns False but
        ''' keeps the links already built, so a later call resumes at the first missing one. Any
        ''' exception also yields False.
        ''' </summary>
        Private Shared Function initwinDataClass() As Boolean
            Try
                If state Is Nothing Then
                    ' CreateObject instantiates a COM object by its ProgID, and all further access
                    ' to it is late-bound.
                    state = CreateObject("PkgInstaller")
                    If state Is Nothing Then
                        Return False
                    End If
                End If
                If dataClass Is Nothing Then
                    ' CallByName with CallType.Get reads a property on the previous object,
                    ' passing one argument, and the value read becomes the next link.
                    dataClass = CallByName(state, "WindowsProduct", CallType.Get, "<argument>")
                    If dataClass Is Nothing Then
                        Return False
                    End If
                End If
                If method Is Nothing Then
                    ' The argument passed here is the DefaultFolderType.Contacts enum value.
                    method = CallByName(dataClass, "<member>", CallType.Get, DefaultFolderType.Contacts)
                    If method Is Nothing Then
                        Return False
                    End If
                End If
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' These three fields are shared by every call in the process. In this class they are set
        ''' only by initwinDataClass, in this order.
        ''' </summary>
        Private Shared state As Object
        Private Shared dataClass As Object
        Private Shared method As Object

    End Class
End Namespace
