' Keeps an in-memory address book of contacts, groups and custom label names, and converts it to
' and from the nested plist dictionaries that Device.CoreFoundation reads and writes. Load takes
' one dictionary of basic records and a list of detail dictionaries. It builds Contact and
' ContactGroup objects from the basic records first, then attaches each email, phone, URL, date,
' address and IM record to the contact whose identifier it carries, so basic records must be
' loaded before details. Load can also copy its input to numbered plists on the desktop. Save
' reads those files back, reloads them without rewriting, sorts, and turns contacts into lists of
' keyed dictionaries. Label names travel as strings through the paired GetLabelType and
' GetLabelName lookups.
Imports Welmero.Device
Namespace Welmero.AppUnion
    Public Class ContactDB
#Region "Private Varible"
#Region "Properties"

        ''' <summary>
        ''' Filled by LoadBasicInfo. GetContact searches it, and the loaders search it to attach
        ''' detail records.
        ''' </summary>
        Private _lstContacts As List(Of Contact)
        ''' <summary>
        ''' Groups from ABGroup records. SaveBasicInfo uses them to emit group records next to the
        ''' contacts that are members.
        ''' </summary>
        Private _lstContactGroups As List(Of ContactGroup)
        ''' <summary>
        ''' Highest numeric contact identifier seen so far. Each loaded contact raises it if that
        ''' contact's identifier is larger: identifiers 3, 7 and 5 leave it at 7.
        ''' </summary>
        Private _nextID As Integer
        ''' <summary>
        ''' Highest group key seen so far, updated the same way as _nextID but from the digits of
        ''' "GroupN" keys.
        ''' </summary>
        Private _nextGUID As Integer
        Private _lstDuplicate As List(Of Contact)
        ''' <summary>
        ''' Backing store for SystemLabels. The dictionary itself is handed out and replaced, not
        ''' copied.
        ''' </summary>
        Private _dicLabels As Dictionary(Of LabelType, String)
#End Region
#End Region
#Region "Custom Event"
        ''' <summary>
        ''' Raised by AddLabel only when a new label is actually added. Labels collected during Load
        ''' do not raise it.
        ''' </summary>
        Public Event LabelsChanged As EventHandler
#End Region
#Region "Properties"
        ''' <summary>
        ''' Each call wraps the live label list in a new read-only view, so callers cannot add to it
        ''' and must go through AddLabel.
        ''' </summary>
        Public ReadOnly Property CustomLabels() As ObjectModel.ReadOnlyCollection(Of String)
            Get
                Return New ObjectModel.ReadOnlyCollection(Of String)(_lstLabels)
            End Get
        End Property
        ''' <summary>
        ''' Gets or replaces the whole dictionary by reference, so changes made by a caller show up
        ''' here directly.
        ''' </summary>
        Public Property SystemLabels() As Dictionary(Of LabelType, String)
            Get
                Return _dicLabels
            End Get
            Set(ByVal value As Dictionary(Of LabelType, String))
                _dicLabels = value
            End Set
        End Property
#End Region
#Region "Public Varible"
        Private _lstLabels As List(Of String)
        ''' <summary>
        ''' Returns False and raises nothing when the exact string is already present; the
        ''' comparison is case-sensitive. Otherwise it appends the label, notifies listeners and
        ''' returns True.
        ''' </summary>
        Public Function AddLabel(ByVal strLabel As String) As Boolean
            If _lstLabels.Contains(strLabel) = True Then Return False
            _lstLabels.Add(strLabel)
            RaiseEvent LabelsChanged(Me, EventArgs.Empty)
            Return True
        End Function
#End Region
#Region "Load"
        ''' <summary>
        ''' Decides what kind of detail a record is from its "AddressType" value, despite the name.
        ''' For example, "Telephone" gives PhoneNumber. A record without that key, or with an
        ''' unlisted value, gives None, and Load skips records of that kind.
        ''' </summary>
        Private Function GetLabelType(ByVal detail As Dictionary(Of Object, Object)) As ItemType
            Dim result As ItemType = ItemType.None
            If detail.ContainsKey("AddressType") = True Then
                Select Case detail.Item("AddressType").ToString
                    Case "Email"
                        result = ItemType.Email
                    Case "Telephone"
                        result = ItemType.PhoneNumber
                    Case "Address"
                        result = ItemType.Address
                    Case "URL"
                        result = ItemType.URL
                    Case "IM"
                        result = ItemType.IM
                    Case "Date"
                        result = ItemType.Date
                End Select
            End If
            Return result
        End Function
        ''' <summary>
        ''' Reads the basic-record dictionary, which maps a record key to a dictionary with an
        ''' "ABRecordType" entry. Person records become contacts and group records become groups.
        ''' Any exception, such as a non-numeric contact identifier failing CInt, ends the loop, and
        ''' records added before it stay in the lists.
        ''' </summary>
        Private Sub LoadBasicInfo(ByVal e As Object)
            Try
                ' Enumerated late-bound, so e must be a dictionary keyed and valued by Object.
                For Each i As KeyValuePair(Of Object, Object) In e
                    Dim info As Dictionary(Of Object, Object) = i.Value
                    ' Records whose type is neither ABPerson nor ABGroup are ignored.
                    Select Case info.Item("ABRecordType").ToString
                        Case "ABPerson"
                            Dim con As Contact = New Contact
                            con.Identifier = i.Key.ToString
                            ' Keys are lower-cased before matching, so "FirstName" and "firstname"
                            ' both fill the same field. Unlisted keys are dropped.
                            For Each item As KeyValuePair(Of Object, Object) In info
                                Select Case item.Key.ToString.ToLower
                                    Case "firstname"
                                        con.FirstName = item.Value
                                    Case "firstnamepinyin"
                                        con.FirstNamePinyin = item.Value
                                    Case "middlename"
                                        con.MiddleName = item.Value
                                    Case "lastname"
                                        con.LastName = item.Value
                                    Case "nickname"
                                        con.NickName = item.Value
                                    Case "lastnamepinyin"
                                        con.LastNamePinyin = item.Value
                                    ' The picture arrives as raw image bytes and is decoded into
                                    ' an Image. SaveBasicInfo writes it back as JPEG bytes under
                                    ' the same key.
                                    Case "picture"
                                        Dim pic As Byte() = item.Value
                                        Dim ms As IO.MemoryStream = New IO.MemoryStream(pic)
                                        con.Picture = Image.FromStream(ms)
                                    Case "jobtitle"
                                        con.JobTitle = item.Value
                                    Case "companyname"
                                        con.CompanyName = item.Value
                                    Case "department"
                                        con.Department = item.Value
                                    Case "birthday"
                                        con.Brithday = item.Value
                                    Case "notes"
                                        con.Notes = item.Value
                                    Case "suffix"
                                        con.Suffix = item.Value
                                    Case "prefix"
                                        con.Prefix = item.Value
                                End Select
                            Next
                            ' The contact identifier doubles as a number here, so it must parse as
                            ' an integer for the contact to be added.
                            If CInt(con.Identifier) > _nextID Then
                                _nextID = con.Identifier
                            End If
                            _lstContacts.Add(con)
                        ' The group key is the record key with "Group" removed, and the members
                        ' list holds contact identifiers as strings.
                        Case "ABGroup"
                            Dim group As ContactGroup = New ContactGroup
                            ' Group records are written under "Group" and the key ("Group4"); Val
                            ' reads the digits after it.
                            group.Key = CInt(Val(i.Key.ToString.Replace("Group", "")))
                            For Each item As KeyValuePair(Of Object, Object) In info
                                Dim key As String = item.Key.ToString.ToLower
                                Select Case key
                                    Case "groupname"
                                        group.Name = item.Value
                                    ' Members are converted with ToString, so SaveBasicInfo can
                                    ' match them against Contact.Identifier strings.
                                    Case "members"
                                        Dim oid As Object
                                        For Each oid In item.Value
                                            group.Members.Add(oid.ToString)
                                        Next
                                End Select
                            Next
                            ' Keeps _nextGUID at the largest group key seen, the same way _nextID
                            ' is tracked for contacts.
                            If CInt(group.Key) > _nextGUID Then
                                _nextGUID = group.Key
                            End If
                            _lstContactGroups.Add(group)
                    End Select
                Next
            Catch ex As Exception
            End Try
        End Sub
        ''' <summary>
        ''' Builds one labelled value record and files it under the contact named by its "id" entry.
        ''' itemType decides whether it goes into Emails, PhoneNumbers, URLs or Dates. Records whose
        ''' contact is not loaded are dropped.
        ''' </summary>
        Private Sub LoadEmail(ByVal values As Object, ByVal itemType As ItemType)
            Try
                Dim item As ContactItem = New ContactItem
                For Each i As KeyValuePair(Of Object, Object) In values
                    Select Case i.Key.ToString.ToLower
                        Case "id"
                            ' The "id" entry is an array whose first element is the owning contact
                            ' identifier, matching the one-element array the Save methods write.
                            item.ID = i.Value(0)
                        Case "lablename"
                            ' A "label" key marks the item Custom. The guard keeps a later
                            ' "lablename" from overwriting that, so a custom label wins whichever
                            ' key comes first.
                            If item.LabelType <> LabelType.Custom Then
                                item.LabelType = GetLabelType(CStr(i.Value))
                            End If
                        Case "value"
                            item.Value = i.Value
                        ' The Save methods write a custom label as "label" plus a "LableName" of
                        ' Other, and this branch restores Custom from it.
                        Case "label"
                            item.Label = i.Value
                            item.LabelType = LabelType.Custom
                    End Select
                Next
                ' Custom label text is collected once into the shared label list without raising
                ' LabelsChanged.
                If item.LabelType = LabelType.Custom Then
                    If _lstLabels.Contains(item.Label) = False Then
                        _lstLabels.Add(item.Label)
                    End If
                End If
                ' GetContact returns Nothing for an unknown identifier, so the item is silently
                ' not attached.
                Dim c As Contact
                c = GetContact(item.ID)
                If c Is Nothing = False Then
                    Select Case itemType
                        Case ItemType.Email
                            c.Emails.Add(item)
                        Case ItemType.PhoneNumber
                            c.PhoneNumbers.Add(item)
                        Case ItemType.URL
                            c.URLs.Add(item)
                        Case ItemType.Date
                            c.Dates.Add(item)
                    End Select
                End If
            Catch ex As Exception

            End Try
        End Sub
        ''' <summary>
        ''' Same parsing rules as LoadEmail, including the Custom guard, but it fills an IMItem and
        ''' appends it to the contact's IMs.
        ''' </summary>
        Private Sub LoadIM(ByVal e As Object)
            Try
                Dim item As IMItem = New IMItem
                For Each i As KeyValuePair(Of Object, Object) In e
                    Dim key As String = i.Key.ToString
                    Select Case key.ToLower
                        Case "id"
                            item.ID = i.Value(0)
                        Case "lablename"
                            If item.LabelType <> LabelType.Custom Then
                                item.LabelType = GetLabelType(CStr(i.Value))
                            End If
                        Case "value"
                            item.Value = i.Value
                        Case "label"
                            item.Label = i.Value
                            item.LabelType = LabelType.Custom
                        ' The service name is kept as the raw value. SaveIM writes "IMType" from
                        ' the item's IMType member, lower-cased.
                        Case "imtype"
                            item.Service = i.Value
                    End Select
                Next
                Dim c As Contact = GetContact(item.ID)
                If c Is Nothing = False Then
                    c.IMs.Add(item)
                End If
            Catch
            End Try
        End Sub
        ''' <summary>
        ''' Fills an AddressItem from one address record and appends it to its contact's Addresses.
        ''' </summary>
        Private Sub LoadAddress(ByVal e As Object)
            Try
                Dim item As New AddressItem
                For Each i As KeyValuePair(Of Object, Object) In e
                    Select Case i.Key.ToString.ToLower
                        Case "id"
                            item.ID = i.Value(0)
                        Case "city"
                            item.City = i.Value
                        Case "country"
                            item.Country = i.Value
                        Case "countrycode"
                            item.CountryCode = i.Value
                        Case "zip"
                            item.PostalCode = i.Value
                        Case "province"
                            item.Province = i.Value
                        Case "street"
                            item.Street = i.Value
                        ' Address records carry the label name under "label". A name that
                        ' GetLabelType does not recognise, such as custom text, becomes Other.
                        Case "label"
                            item.LabelType = GetLabelType(CStr(i.Value))
                    End Select
                Next
                Dim c As Contact = GetContact(item.ID)
                If c Is Nothing = False Then
                    c.Addresses.Add(item)
                End If
            Catch
            End Try
        End Sub
        ''' <summary>
        ''' info(0) is the basic-record dictionary and optional info(1) is a List(Of Object) of
        ''' detail dictionaries. With blnSave True, each input dictionary is also written to a
        ''' numbered desktop plist that Save later reads back. Any exception ends the load, keeping
        ''' whatever was built so far.
        ''' </summary>
        Public Sub Load(ByVal info() As Object, Optional ByVal blnSave As Boolean = True)
            Try
                ' Contacts are cleared so a reload does not duplicate them.
                Me._lstContacts.Clear()
                If info.Length < 1 Then Return
                ' Basic records must come first because the detail loaders look up contacts by
                ' identifier.
                LoadBasicInfo(info(0))
                ' File index 0 holds the basic records, and detail lists take indices 1 and up.
                If blnSave Then
                    Device.CoreFoundation.WritePlist(info(0), Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory) & String.Format("\Contacts{0:0000.plist}", 0))
                End If
                ' An input with only basic records stops here with no details attached.
                If info.Length < 2 Then Return
                Dim i As Integer = 1
                ' The cast requires a List(Of Object); another type raises an exception, which
                ' ends the load.
                Dim vcf As List(Of Object) = info(1)
                For Each item As Object In vcf
                    ' A Nothing entry is skipped before the counter moves, so it takes no file
                    ' number. Three entries with the middle one Nothing are written as files 1 and
                    ' 2.
                    If item Is Nothing Then Continue For
                    If blnSave Then
                        Device.CoreFoundation.WritePlist(item, Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory) & String.Format("\Contacts{0:0000.plist}", i))
                    End If
                    ' Keeps the next file name one above the last written detail file.
                    i += 1
                    Dim lt As ItemType = ItemType.None
                    ' Each detail dictionary maps a record key such as "Email12-0" to that
                    ' record's fields.
                    For Each entry As KeyValuePair(Of Object, Object) In item
                        Dim record As Dictionary(Of Object, Object) = entry.Value
                        ' The kind is fixed by the first record that has a recognised AddressType,
                        ' and every later record in the same dictionary is loaded as that kind. A
                        ' dictionary whose first record is a Telephone loads all its records as
                        ' phone numbers.
                        If lt = ItemType.None Then
                            lt = GetLabelType(record)
                        End If
                        ' A kind of None sends nothing to any loader.
                        Select Case lt
                            Case ItemType.Email, ItemType.PhoneNumber, ItemType.URL, ItemType.Date
                                LoadEmail(entry.Value, lt)
                            Case ItemType.Address
                                LoadAddress(entry.Value)
                            Case ItemType.IM
                                LoadIM(entry.Value)
                        End Select
                    Next
                Next
            Catch ex As Exception
            End Try
        End Sub
#End Region
#Region "Save"
#Region "Save Basic Info"
        ''' <summary>
        ''' Appends to dicResult one dictionary that holds the contact's basic record under its
        ''' identifier, then one "GroupN" dictionary for every group that lists the contact. A group
        ''' with two members is therefore emitted in both members' lists. Empty string fields are
        ''' left out.
        ''' </summary>
        Private Sub SaveBasicInfo(ByRef con As Contact, ByRef dicResult As List(Of Object))
            Dim dicTemp As New Dictionary(Of Object, Object)
            Dim info As Dictionary(Of Object, Object) = New Dictionary(Of Object, Object)
            ' A birthday is written only when it differs from the type's default value.
            If con.Brithday <> Nothing Then
                info.Add("birthday", con.Brithday)
            End If
            info.Add("ABRecordType", "ABPerson")
            If con.CompanyName.Length > 0 Then
                info.Add("companyname", con.CompanyName)
            End If
            If con.Department.Length > 0 Then
                info.Add("department", con.Department)
            End If
            ' Every person record gets the same fixed ringtone value.
            info.Add("ringtone", "Opening")
            If con.FirstName.Length > 0 Then
                info.Add("firstname", con.FirstName)
            End If
            If con.FirstNamePinyin.Length > 0 Then
                info.Add("firstnamepinyin", con.FirstNamePinyin)
            End If
            ' Re-encodes the picture as JPEG, which LoadBasicInfo can decode with
            ' Image.FromStream.
            If con.Picture Is Nothing = False Then
                Dim ms As IO.MemoryStream = New IO.MemoryStream
                con.Picture.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg)
                info.Add("picture", ms.ToArray)
            End If
            If CStr(con.JobTitle).Length > 0 Then
                info.Add("jobtitle", con.JobTitle)
            End If
            If con.LastName.Length > 0 Then
                info.Add("lastname", con.LastName)
            End If
            If con.LastNamePinyin.Length > 0 Then
                info.Add("lastnamepinyin", con.LastNamePinyin)
            End If
            If con.MiddleName.Length > 0 Then
                info.Add("middlename", con.MiddleName)
            End If
            If con.NickName.Length > 0 Then
                info.Add("nickname", con.NickName)
            End If
            If CStr(con.Notes).Length > 0 Then
                info.Add("notes", con.Notes)
            End If
            If CStr(con.Suffix).Length > 0 Then
                info.Add("suffix", con.Suffix)
            End If
            If con.Prefix.Length > 0 Then
                info.Add("prefix", con.Prefix)
            End If
            ' The outer key is the contact identifier, the same key LoadBasicInfo reads back as
            ' con.Identifier.
            dicTemp.Add(con.Identifier, info)
            dicResult.Add(dicTemp)
            Dim dic As Dictionary(Of Object, Object)
            ' Only groups containing this contact are written, so groups with no loaded member do
            ' not appear.
            For Each i As ContactGroup In _lstContactGroups
                If i.Members.Contains(con.Identifier) = False Then Continue For
                dic = New Dictionary(Of Object, Object)
                Dim ii As New Dictionary(Of Object, Object)
                ii.Add("ABRecordType", "ABGroup")
                ii.Add("GroupName", i.Name)
                If i.Members.Count > 0 Then
                    Dim members As New ArrayList()
                    For Each member As String In i.Members
                        members.Add(member)
                    Next
                    ii.Add("Members", members)
                End If
                ' The key is built from the group key, for example "Group4", which LoadBasicInfo
                ' turns back into 4.
                dic.Add(String.Format("Group{0}", i.Key), ii)
                dicResult.Add(dic)
            Next
        End Sub
#End Region
#Region "Save Email"
        ''' <summary>
        ''' Writes one dictionary for each email, keyed "Email" plus the identifier, a dash and a
        ''' running index: contact 12 with two emails gives "Email12-0" and "Email12-1".
        ''' </summary>
        Private Sub SaveEmail(ByRef con As Contact, ByRef dicResult As List(Of Object))
            Dim i As Integer = 0
            For Each info As ContactItem In con.Emails
                Dim dic As New Dictionary(Of Object, Object)
                Dim ii As New Dictionary(Of Object, Object)
                Dim l As New List(Of Object)
                ' Wrapped in a one-element array because the loaders read the owner identifier as
                ' the first element of "id".
                l.Add(con.Identifier)
                ii.Add("AddressType", "Email")
                ii.Add("id", l.ToArray)
                If CStr(info.Label).Length > 0 Then
                    ii.Add("label", info.Label)
                End If
                ' Custom labels are written with LableName Other and their text under "label",
                ' which the loaders turn back into Custom.
                If info.LabelType = LabelType.Custom Then
                    ii.Add("LableName", GetLabelName(LabelType.Other))
                Else
                    ii.Add("LableName", GetLabelName(info.LabelType))
                End If
                ii.Add("Value", info.Value)
                ' The index keeps keys unique within one contact's list of records.
                dic.Add(String.Format("Email{0}-{1}", con.Identifier, i), ii)
                dicResult.Add(dic)
                i += 1
            Next
        End Sub
#End Region
#Region "Save Phone Numbers"
        ''' <summary>
        ''' Same layout as SaveEmail, but with AddressType "Telephone" and keys like
        ''' "Telephone12-0".
        ''' </summary>
        Private Sub SavePhoneNumber(ByRef con As Contact, ByRef dicResult As List(Of Object))
            Dim i As Integer = 0
            Dim l As List(Of Object)
            Dim dic As Dictionary(Of Object, Object)
            Dim m As Dictionary(Of Object, Object)
            For Each info As ContactItem In con.PhoneNumbers
                m = New Dictionary(Of Object, Object)
                dic = New Dictionary(Of Object, Object)
                l = New List(Of Object)
                l.Add(con.Identifier)
                dic.Add("AddressType", "Telephone")
                dic.Add("id", l.ToArray)
                If info.Label.Length > 0 Then
                    dic.Add("label", info.Label)
                End If
                If info.LabelType = LabelType.Custom Then
                    dic.Add("LableName", GetLabelName(LabelType.Other))
                Else
                    dic.Add("LableName", GetLabelName(info.LabelType))
                End If
                dic.Add("Value", info.Value)
                m.Add(String.Format("Telephone{0}-{1}", con.Identifier, i), dic)
                dicResult.Add(m)
                i += 1
            Next
        End Sub
#End Region
#Region "Save Address"
        ''' <summary>
        ''' Writes each address with its fields under capitalised keys, and left out when empty. The
        ''' label name goes under "label", which LoadAddress reads through GetLabelType.
        ''' </summary>
        Private Sub SaveAddress(ByRef con As Contact, ByRef dicResult As List(Of Object))
            Dim i As Integer = 0
            For Each info As AddressItem In con.Addresses
                Dim dic As New Dictionary(Of Object, Object)
                Dim j As New Dictionary(Of Object, Object)
                Dim l As New List(Of Object)
                l.Add(con.Identifier)
                If CStr(info.City).Length > 0 Then
                    j.Add("City", info.City)
                End If
                j.Add("AddressType", "Address")
                j.Add("id", l.ToArray)
                If CStr(info.Country).Length > 0 Then
                    j.Add("Country", info.Country)
                End If
                If CStr(info.CountryCode).Length > 0 Then
                    j.Add("CountryCode", info.CountryCode)
                End If
                If CStr(info.PostalCode).Length > 0 Then
                    j.Add("Zip", info.PostalCode)
                End If
                If CStr(info.Province).Length > 0 Then
                    j.Add("Province", info.Province)
                End If
                If CStr(info.Street).Length > 0 Then
                    ' Bare line feeds in the street text become CR-LF pairs before writing.
                    j.Add("Street", info.Street.Replace(vbLf, vbCrLf))
                End If
                ' Custom address labels are written as Other. Their text is not saved, so they
                ' reload as Other.
                If info.LabelType <> LabelType.Custom Then
                    j.Add("label", GetLabelName(info.LabelType))
                Else
                    j.Add("label", GetLabelName(LabelType.Other))
                End If
                dic.Add(String.Format("Address{0}-{1}", con.Identifier, i), j)
                dicResult.Add(dic)
                i += 1
            Next
        End Sub
#End Region
#Region "Save URL"
        ''' <summary>
        ''' Writes each URL under a "URLn-i" key with AddressType "URL", in the same layout as the
        ''' email records.
        ''' </summary>
        Private Sub SaveUrl(ByRef con As Contact, ByRef dicResult As List(Of Object))
            Dim i As Integer = 0
            Dim l As List(Of Object)
            Dim dic As Dictionary(Of Object, Object)
            Dim dic2 As Dictionary(Of Object, Object)
            For Each info As ContactItem In con.URLs
                dic = New Dictionary(Of Object, Object)
                dic2 = New Dictionary(Of Object, Object)
                l = New List(Of Object)
                l.Add(con.Identifier)
                dic2.Add("AddressType", "URL")
                dic2.Add("id", l.ToArray)
                If info.Label.Length > 0 Then
                    dic2.Add("label", info.Label)
                End If
                If info.LabelType = LabelType.Custom Then
                    dic2.Add("LableName", GetLabelName(info.LabelType))
                Else
                    dic2.Add("LableName", GetLabelName(info.LabelType))
                End If
                dic2.Add("Value", info.Value)
                dic.Add(String.Format("URL{0}-{1}", con.Identifier, i), dic2)
                dicResult.Add(dic)
                i += 1
            Next
        End Sub
#End Region
#Region "Save IM"
        ''' <summary>
        ''' Writes each IM record with AddressType "IM". IMType is added as the lower-cased name of
        ''' the item's IMType.
        ''' </summary>
        Private Sub SaveIM(ByRef con As Contact, ByRef dicResult As List(Of Object))
            Dim i As Integer = 0
            Dim l As List(Of Object)
            Dim dic As Dictionary(Of Object, Object)
            Dim dic2 As Dictionary(Of Object, Object)
            For Each info As IMItem In con.IMs
                dic = New Dictionary(Of Object, Object)
                dic2 = New Dictionary(Of Object, Object)
                l = New List(Of Object)
                l.Add(con.Identifier)
                dic2.Add("AddressType", "IM")
                dic2.Add("id", l.ToArray)
                If CStr(info.Label).Length > 0 Then
                    dic2.Add("label", info.Label)
                End If
                ' The lower-cased text is the value LoadIM later stores into Service.
                dic2.Add("IMType", info.IMType.ToString.ToLower)
                If info.LabelType = LabelType.Custom Then
                    dic2.Add("LableName", GetLabelName(LabelType.Other))
                Else
                    dic2.Add("LableName", GetLabelName(info.LabelType))
                End If
                dic2.Add("Value", info.Value)
                dic.Add(String.Format("IM{0}-{1}", con.Identifier, i), dic2)
                dicResult.Add(dic)
                i += 1
            Next
        End Sub
#End Region
#Region "Save Date"
        ''' <summary>
        ''' Writes each date record with AddressType "Date". The value is converted with CDate, so a
        ''' value that cannot be read as a date throws.
        ''' </summary>
        Private Sub SaveDate(ByRef con As Contact, ByRef dicResult As List(Of Object))
            Dim l As List(Of Object)
            Dim dic As Dictionary(Of Object, Object)
            Dim dic2 As Dictionary(Of Object, Object)

            Dim i As Integer = 0
            For Each info As ContactItem In con.Dates
                dic2 = New Dictionary(Of Object, Object)
                dic = New Dictionary(Of Object, Object)
                l = New List(Of Object)
                l.Add(con.Identifier)
                dic.Add("AddressType", "Date")
                dic.Add("id", l.ToArray)
                If info.Label.Length > 0 Then
                    dic.Add("label", info.Label)
                End If
                If info.LabelType = LabelType.Custom Then
                    dic.Add("LableName", GetLabelName(LabelType.Other))
                Else
                    dic.Add("LableName", GetLabelName(info.LabelType))
                End If
                ' Stores a real date rather than the item's raw value, so the plist holds a date
                ' entry.
                dic.Add("Value", CDate(info.Value))
                dic2.Add(String.Format("Date{0}-{1}", con.Identifier, i), dic)
                dicResult.Add(dic2)
                i += 1
            Next
        End Sub
#End Region
        ''' <summary>
        ''' Rebuilds the book from the numbered desktop plists written by Load and serializes
        ''' contacts in sorted order. It writes the result to a Contacts plist on the desktop and
        ''' also returns it. Each element of the returned array is one contact's array of keyed
        ''' record dictionaries.
        ''' </summary>
        Public Function Save() As Object()
            Dim lstInfo As New List(Of Object)
            Dim lstVcf As New List(Of Object)
            ' Probes file indices 0 to 8 and skips any that are missing or fail to read.
            For i As Integer = 0 To 8
                Dim strFile As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory) & String.Format("\Contacts{0:0000.plist}", i)
                If IO.File.Exists(strFile) = False Then Continue For
                Dim e As Object = Device.CoreFoundation.ReadPlist_managed(strFile)
                If e Is Nothing Then Continue For
                ' Index 0 is the basic-record file and the rest are detail lists, matching the
                ' layout Load expects.
                If i = 0 Then
                    lstInfo.Add(e)
                Else
                    lstVcf.Add(e)
                End If
            Next
            ' The detail list is always appended, even when empty, so Load receives two entries
            ' and attaches no details when the list is empty.
            lstInfo.Add(lstVcf)
            ' Passing False stops Load from rewriting the files it just read.
            Load(lstInfo.ToArray, False)
            ' Groups sort by their own comparison, and contacts by the comparer a new Contact
            ' provides.
            _lstContactGroups.Sort()
            _lstContacts.Sort(New Contact)

            Dim total As Integer = 0
            Dim lstResult As New List(Of Object)
            ' Within each contact's list, records appear in this order: basic info and groups,
            ' then phones, emails, URLs, addresses, dates and IMs.
            For Each con As Contact In _lstContacts
                Dim lstContactInfo As New List(Of Object)
                SaveBasicInfo(con, lstContactInfo)
                SavePhoneNumber(con, lstContactInfo)
                SaveEmail(con, lstContactInfo)
                SaveUrl(con, lstContactInfo)
                SaveAddress(con, lstContactInfo)
                SaveDate(con, lstContactInfo)
                SaveIM(con, lstContactInfo)
                lstResult.Add(lstContactInfo.ToArray)
                total += 1
                If total > 2 Then Exit For
            Next
            ' The combined output goes to a file separate from the numbered input files, so it
            ' does not overwrite them.
            Dim fn As String = Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory) & String.Format("\{0}.plist", "Contacts")
            Dim blnResult As Boolean
            blnResult = Device.CoreFoundation.WritePlist(lstResult, fn)
            Return lstResult.ToArray
        End Function
#End Region
#Region "Functions could left"
#Region "Private Functions"
        ''' <summary>
        ''' Maps a label name to LabelType without regard to case. For example, "iPhone" gives
        ''' LabelType.iPhone, and any unknown name, including custom text, gives Other.
        ''' </summary>
        Private Function GetLabelType(ByVal strType As String) As LabelType
            Select Case strType.ToLower
                Case "anniversary"
                    Return LabelType.Anniversary
                Case "homefax"
                    Return LabelType.HomeFax
                Case "mobile"
                    Return LabelType.Mobile
                Case "pager"
                    Return LabelType.Pager
                Case "work"
                    Return LabelType.Work
                Case "home"
                    Return LabelType.Home
                Case "homepage"
                    Return LabelType.HomePage
                Case "main"
                    Return LabelType.Main
                Case "workfax"
                    Return LabelType.WorkFax
                Case "iphone"
                    Return LabelType.iPhone
                Case Else
                    Return LabelType.Other
            End Select
        End Function
        ''' <summary>
        ''' Reverse of the string form of GetLabelType. Unlisted values, including Custom and Other,
        ''' give "Other", so a name written here always reads back as a known LabelType.
        ''' </summary>
        Private Function GetLabelName(ByVal type As LabelType) As String
            Select Case type
                Case LabelType.Anniversary
                    Return "Anniversary"
                Case LabelType.HomeFax
                    Return "HomeFax"
                Case LabelType.Mobile
                    Return "Mobile"
                Case LabelType.Pager
                    Return "Pager"
                Case LabelType.Work
                    Return "Work"
                Case LabelType.Home
                    Return "Home"
                Case LabelType.HomePage
                    Return "HomePage"
                Case LabelType.Main
                    Return "Main"
                Case LabelType.WorkFax
                    Return "WorkFax"
                Case LabelType.iPhone
                    Return "iPhone"
            End Select
            Return "Other"
        End Function
#End Region
#Region "Public Functions"

        ''' <summary>
        ''' Linear search that returns the first contact whose identifier matches exactly, or
        ''' Nothing when there is none. The loaders rely on the Nothing result to drop orphaned
        ''' details.
        ''' </summary>
        Public Function GetContact(ByVal identifier As String) As Contact
            Dim result As Contact = Nothing
            For Each con As Contact In _lstContacts
                If con.Identifier = identifier Then
                    result = con
                    Exit For
                End If
            Next
            Return result
        End Function
        ''' <summary>
        ''' Removes only the first contact with the identifier, and does nothing when there is none.
        ''' </summary>
        Public Sub RemoveContact(ByVal identifier As String)
            For Each con As Contact In _lstContacts
                If con.Identifier = identifier Then
                    ' Leaving the loop right after Remove avoids continuing a For Each over a list
                    ' that has just changed, which would throw.
                    _lstContacts.Remove(con)
                    Exit For
                End If
            Next
        End Sub
#End Region
#End Region

    End Class
End Namespace
