' Converts vCard files into device contact records and group changes, then submits them to the
' contact database as one batch. Each parsed card becomes a new Contact marked Add, and its
' categories become groups: groups found in the database or earlier in the same import are marked
' Conflict, and unknown ones are created as Add. Blank multi-value entries are skipped. A card
' that throws is logged and left out. The optional start callback sees the finished contact list
' before contactDB.Changes applies contacts and groups together. The Outlook region keeps
' late-bound COM objects in shared fields, created lazily and reused across calls.
Imports Welmero.Device
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class ContactHelper

    ''' <summary>
    ''' 将 vcard 文件 （或文件夹）导入到通讯录
    ''' </summary>
    Public Shared Function ImportFromvCard(ByVal arrFiles() As String, ByVal contactDB As iPhoneContact, ByVal exitCallBack As SyncConflictEventHandler, ByVal startSaveCallBack As StartSaveDBHandler, Optional ByVal strDefaultGroup As String = "") As Boolean
        ' Holds only cards that converted without throwing, and only these reach startSaveCallBack
        ' and Changes.
        Dim contactList As New List(Of Contact)
        Dim contactGroupList As New List(Of Welmero.Device.ContactGroup)
        Dim vCardList As List(Of vCard) = vCardHelper.FromFile(arrFiles)
        For Each v As vCard In vCardList
            ' An exception anywhere in one card is logged, that card is not added to contactList,
            ' and the loop moves on to the next card.
            Try

                '创建contact
                Dim contact As New Contact
                ' Add marks the contact as a new record for contactDB.Changes.
                contact.ChangeType = Welmero.Device.ChangeType.Add


                ' Empty entries are dropped, so "Family,,Work" gives two names and an empty
                ' Category gives none, which enables the default-group branch below. Names are not
                ' trimmed, so "Family, Work" yields " Work".
                Dim groups() As String = v.Category.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
                For Each groupName As String In groups
                    ' The database is searched first, and the groups collected in this import are
                    ' searched only when the database has no match.
                    Dim group As Welmero.Device.ContactGroup = contactDB.GetGroupByName(groupName)
                    If group Is Nothing Then
                        For Each tmp As Welmero.Device.ContactGroup In contactGroupList
                            If tmp.Name = groupName Then
                                group = tmp
                                Exit For
                            End If
                        Next
                    End If

                    If group Is Nothing Then
                        group = New ContactGroup
                        group.ChangeType = Welmero.Device.ChangeType.Add
                        group.Name = groupName
                    Else
                        ' Any group returned by either lookup is marked Conflict rather than Add.
                        group.ChangeType = Welmero.Device.ChangeType.Conflict
                    End If

                    ' Membership is recorded by Identifier before any contact field is filled, so
                    ' the identifier must already be set on a newly constructed Contact.
                    group.Members.Add(contact.Identifier)

                    ' Prevents duplicate list entries when several cards share a group.
                    If contactGroupList.Contains(group) = False Then
                        contactGroupList.Add(group)
                    End If
                Next

                ' The default group is used for each card that names no category.
                If groups.Length = 0 AndAlso String.IsNullOrEmpty(strDefaultGroup) = False Then
                    ' The default group is only joined if it already exists in the database; no
                    ' new group is created for an unknown default name.
                    Dim defaultGroup As Welmero.Device.ContactGroup = contactDB.GetGroupByName(strDefaultGroup)
                    If defaultGroup Is Nothing = False Then
                        defaultGroup.ChangeType = Welmero.Device.ChangeType.Conflict
                        defaultGroup.Members.Add(contact.Identifier)
                        If contactGroupList.Contains(defaultGroup) = False Then
                            contactGroupList.Add(defaultGroup)
                        End If
                    End If
                End If


                ' A structured name takes precedence, and NickName is used as the first name only
                ' when the card has no structured name.
                If v.Name IsNot Nothing Then
                    contact.LastName = v.Name.LastName
                    contact.Name = v.Name.FirstName
                    contact.NamePinyin = v.Name.Pinyin
                    contact.Prefix = v.Name.HonorificPerfix
                    contact.Suffix = v.Name.HonorificSuffix
                Else
                    If v.NickName IsNot Nothing Then
                        contact.Name = v.NickName
                    End If
                End If

                For Each nnv As vNickName In v.NickNames
                    ' Several nicknames are joined with "::::", so "Bob" then "Rob" gives
                    ' "Bob::::Rob". This requires NickName to be non-null on a new Contact.
                    If contact.NickName.Length <= 0 Then
                        contact.NickName = nnv.Value
                    Else
                        contact.NickName = contact.NickName & "::::" & nnv.Value
                    End If
                Next


                Dim item As vItem
                ' Phonetic values come from the card's generic item collection by key, and "Name
                ' Phonetic" is stored as NickNamePinyin.
                item = DirectCast(v.Items.GetFirst("Name Phonetic"), vItem)
                If item IsNot Nothing Then
                    contact.NickNamePinyin = item.Value
                End If

                item = DirectCast(v.Items.Find("Last Name Phonetic"), vItem)
                If item IsNot Nothing Then
                    contact.LastNamePinyin = item.Value
                End If

                ' JobTitle is copied only when the card has an Organization.
                If v.Organization IsNot Nothing Then
                    contact.CompanyName = v.Organization.Company
                    contact.CompanyNamePinyin = v.Organization.CompanyPinyin
                    contact.JobTitle = v.JobTitle
                End If


                For Each vMail As vEmail In v.Emails
                    ' Whitespace-only values are skipped here, as in each of the following field
                    ' loops.
                    If vMail.Value.Trim() = String.Empty Then
                        Continue For
                    End If

                    Dim email As New ContactItem
                    email.ChangeType = Welmero.Device.ChangeType.Add
                    email.LabelType = ChangeTypeFromvCard(vMail.Type, vMail.Label, False)
                    email.Label = vMail.Label

                    email.Value = vMail.Value
                    contact.Emails.Add(email)
                Next


                For Each phoneNumber As vPhoneNumber In v.PhoneNumbers

                    If phoneNumber.Value.Trim().Length = 0 Then
                        Continue For
                    End If

                    Dim cph As New ContactItem
                    cph.ChangeType = Welmero.Device.ChangeType.Add
                    cph.LabelType = ChangeTypeFromvCard(phoneNumber.Type, phoneNumber.Label, False)

                    cph.Label = phoneNumber.Label
                    cph.Value = phoneNumber.Value
                    contact.PhoneNumbers.Add(cph)
                Next

                Dim address As AddressItem
                For Each va As vAddress In v.Addresses

                    If va.Value.Trim().Length = 0 Then
                        Continue For
                    End If

                    address = New AddressItem
                    address.ChangeType = Welmero.Device.ChangeType.Add
                    address.LabelType = ChangeTypeFromvCard(va.Type, va.Label, False)
                    address.Label = va.Label


                    address.Province = va.Province
                    address.PostalCode = va.PostalCode
                    address.CountryCode = va.CountryCode
                    address.City = va.City

                    ' The three parts are concatenated with no separator, and Trim with an empty
                    ' array strips leading and trailing whitespace. For example, "12", "" and "
                    ' Main St" give "12 Main St", while "12" and "Main St" give "12Main St".
                    address.Street = String.Concat(va.HouseNumber, va.SuburbAndRegion, va.Street).Trim(New Char() {})
                    contact.Addresses.Add(address)
                Next


                Dim contactUrl As ContactItem
                For Each urlItem As vUrl In v.URLs
                    If urlItem.Value.Trim().Length = 0 Then
                        Continue For
                    End If

                    contactUrl = New ContactItem

                    ' Only the URL mapping passes True to ChangeTypeFromvCard.
                    contactUrl.LabelType = ChangeTypeFromvCard(urlItem.Type, urlItem.Label, True)
                    contactUrl.Label = urlItem.Label
                    contactUrl.Value = urlItem.Value

                    contactUrl.ChangeType = Welmero.Device.ChangeType.Add
                    contact.URLs.Add(contactUrl)
                Next


                ' Birthday and Photo are assigned directly, with no blank check.
                contact.Birthday = v.Birthday
                contact.Photo = v.Photo

                Dim contactDate As ContactItem
                For Each dt As vDate In v.Dates
                    If dt.Value.Trim().Length = 0 Then
                        Continue For
                    End If
                    contactDate = New ContactItem
                    contactDate.ChangeType = Welmero.Device.ChangeType.Add
                    contactDate.LabelType = ChangeTypeFromvCard(dt.Type, dt.Label, False)
                    contactDate.Label = dt.Label
                    contactDate.Value = dt.Value
                    contact.Dates.Add(contactDate)
                Next

                Dim contactIm As IMItem
                For Each imItem As vIM In v.IMs
                    If imItem.Value.Trim() = String.Empty Then
                        Continue For
                    End If

                    contactIm = New IMItem
                    contactIm.ChangeType = Welmero.Device.ChangeType.Add
                    contactIm.LabelType = ChangeTypeFromvCard(imItem.Type, imItem.Label, False)
                    contactIm.Label = imItem.Label
                    contactIm.Value = imItem.Value
                    ' The vCard service string is converted to the device's IM service value.
                    contactIm.Service = vIM.GetiPhoneServiceFrom(imItem.Service)
                    contact.IMs.Add(contactIm)
                Next

                Dim contactItem As ContactItem
                For Each relatedItem As vRelated In v.Relateds
                    If relatedItem.Value.Trim() = String.Empty Then
                        Continue For
                    End If
                    contactItem = New ContactItem
                    contactItem.ChangeType = Welmero.Device.ChangeType.Add
                    contactItem.LabelType = ChangeTypeFromvCard(relatedItem.Type, relatedItem.Label, False)
                    contactItem.Label = relatedItem.Label
                    contactItem.Value = relatedItem.Value
                    contact.Relateds.Add(contactItem)
                Next

                If v.Note IsNot Nothing Then
                    contact.Notes = v.Note.Value
                End If
                ' The contact is added only after every field is filled, so a failure above keeps
                ' it out of the batch.
                contactList.Add(contact)
            Catch ex As Exception
                LogManager.LogError(ex)
            End Try

        Next

        ' The callback is optional and receives the complete list before anything is saved.
        If startSaveCallBack IsNot Nothing Then
            startSaveCallBack(contactList)
        End If

        ' Contacts and groups go in the same call, so group member identifiers refer to contacts
        ' in this batch. The import's result is whatever Changes returns.
        Return contactDB.Changes(contactList, contactGroupList, exitCallBack)
    End Function

#Region "OUTLOOK"
    ''' <summary>
    ''' These are cached late-bound Outlook COM objects that persist across calls once created.
    ''' </summary>
    Private Shared _outlookMeta As Object
    Private Shared _application As Object
    Private Shared _session As Object

    Private Shared Function LoadOutlook() As Boolean
        Try
            ' Each stage is created only when its cache is empty, and True is returned only when
            ' all three objects exist.
            If _outlookMeta Is Nothing Then
                _outlookMeta = CreateObject("Outlook.Application")
            End If
            If _outlookMeta Is Nothing Then
                Return False
            End If
            If _application Is Nothing Then
                _application = _outlookMeta.CreateObject("Outlook.Application")
            End If
            If _application Is Nothing Then Return False
            If _session Is Nothing Then
                _session = _application.GetNameSpace(Outlook.OlDefaultFolders.olFolderContacts)
            End If
            If _session Is Nothing Then Return False
            Return True
        Catch ex As Exception
            ' Any COM or late-binding failure returns False, and objects cached before the failure
            ' stay cached for the next call.
            Return False
        End Try
    End Function

    Private Shared Sub CloseOutlook()

    End Sub


#End Region

End Class

End Namespace
