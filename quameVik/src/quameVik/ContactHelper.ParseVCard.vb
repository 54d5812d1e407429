' Converts a late-bound contact object, read through named properties such as LASTNAME, TELHOME or
' NOTE, into a Welmero.Device.Contact whose items are all marked ChangeType.Insert. Name and
' company fields are copied directly. Fixed phone, e-mail, web page and address properties each
' become one labelled item when they are non-empty. The note text is then scanned line by line as
' vCard-style properties: TEL, EMAIL, URL, X-DATE, X-RELATEDNAMES, IMPP, ADR and the phonetic
' names become extra items, and every other line is kept as note text. Parameter values are mapped
' by ParseLabelType, ParseLabel and ParseIMType from the same class.
Imports System.IO
Imports System.Text
Imports Welmero.Device

Namespace quameVik
    Partial Public Class ContactHelper

        ''' <summary>
        ''' Returns Nothing for a Nothing input and otherwise builds a new contact. Properties are
        ''' resolved by late binding at run time, so a property the object lacks raises an exception
        ''' here rather than being skipped. The order of the checks below sets the order of items in
        ''' each list.
        ''' </summary>
        Private Shared Function ParseVCard(ByVal outlookContact As Object) As Welmero.Device.Contact
            If outlookContact Is Nothing Then
                Return Nothing
            End If
            Dim contact As New Welmero.Device.Contact
            ' The contact and every item created below are flagged as inserts.
            contact.ChangeType = ChangeType.Insert

            ' These scalar fields are copied without an emptiness check, unlike the list items
            ' further down.
            contact.LastName = CStr(outlookContact.LASTNAME)
            contact.FirstName = CStr(outlookContact.FIRSTNAME)
            contact.MiddleName = CStr(outlookContact.MIDDLENAME)
            contact.Suffix = CStr(outlookContact.SUFFIX)
            contact.Prefix = CStr(outlookContact.PREFIX)
            contact.NickName = CStr(outlookContact.NICKNAME)
            contact.CompanyName = CStr(outlookContact.COMPANY)
            contact.Department = CStr(outlookContact.DEPARTMENT)
            contact.JobTitle = CStr(outlookContact.JOBTITLE)

            ' 1899-12-30 is day zero of OLE Automation dates (DateTime.FromOADate(0)). A birthday
            ' exactly equal to it is treated as unset and left off the contact, while any other
            ' value, including a time later on that day, is copied.
            If DateTime.Compare(CDate(outlookContact.BDAY), DateTime.Parse("1899-12-30")) <> 0 Then
                contact.Birthday = CDate(outlookContact.BDAY)
            End If

            ' PHOTO is evaluated as a Boolean, and the first entry of Picture is saved out only
            ' when it is true.
            If outlookContact.PHOTO Then
                Dim photoFilePath As String = Nothing
                ' Any failure while saving or loading the picture is swallowed, leaving Photo
                ' unset while the rest of the contact is still built.
                Try
                    ' GetTempFileName creates an empty file and returns its path. If it throws,
                    ' the path stays Nothing and the Finally block skips the delete.
                    photoFilePath = Path.GetTempFileName()
                    outlookContact.Picture(1).Save(photoFilePath)
                    ' A Bitmap loaded from a file keeps that file locked until it is disposed. The
                    ' image is therefore copied into a new Bitmap that owns its own pixels, and
                    ' the loaded one is disposed at End Using, which lets the File.Delete below
                    ' succeed.
                    Using picture As Bitmap = New Bitmap(photoFilePath)
                        contact.Photo = New Bitmap(picture)
                    End Using
                Catch ex As Exception
                Finally
                    If photoFilePath IsNot Nothing Then
                        Try
                            ' Deletion errors are ignored as well, so a file that cannot be
                            ' removed stays in the temp folder rather than failing the conversion.
                            File.Delete(photoFilePath)
                        Catch ex As Exception
                        End Try
                    End If
                End Try
            End If

            ' Uses the same 1899-12-30 unset test as the birthday. A real anniversary becomes a
            ' date item whose Value is the text from ToString, so its format follows the current
            ' culture.
            If DateTime.Compare(CDate(outlookContact.ANNIVERSARY), DateTime.Parse("1899-12-30")) <> 0 Then
                Dim anniversary As New ContactItem
                anniversary.ChangeType = ChangeType.Insert
                anniversary.LabelType = LabelType.Anniversary
                anniversary.Value = outlookContact.ANNIVERSARY.ToString()
                contact.Dates.Add(anniversary)
            End If

            ' Each phone property below yields at most one item, and only when its text is
            ' non-empty. Several sources share a label: TELBUSINESS and TELBUSINESS2 are both
            ' Work, TELHOME2 and TELHOME are both Home, and callback, car, ISDN, other fax, radio,
            ' other, telex and TTY all become Other, so the source field cannot be recovered from
            ' the label alone.
            If Not String.IsNullOrEmpty(CStr(outlookContact.TELASSISTANT)) Then
                Dim phone As New ContactItem
                phone.ChangeType = ChangeType.Insert
                phone.LabelType = LabelType.Assistant
                phone.Value = CStr(outlookContact.TELASSISTANT)
                contact.PhoneNumbers.Add(phone)
            End If
            If Not String.IsNullOrEmpty(CStr(outlookContact.TELBUSINESSFAX)) Then
                Dim phone As New ContactItem
                phone.ChangeType = ChangeType.Insert
                phone.LabelType = LabelType.WorkFax
                phone.Value = CStr(outlookContact.TELBUSINESSFAX)
                contact.PhoneNumbers.Add(phone)
            End If
            If Not String.IsNullOrEmpty(CStr(outlookContact.TELBUSINESS)) Then
                Dim phone As New ContactItem
                phone.ChangeType = ChangeType.Insert
                phone.LabelType = LabelType.Work
                phone.Value = CStr(outlookContact.TELBUSINESS)
                contact.PhoneNumbers.Add(phone)
            End If
            If Not String.IsNullOrEmpty(CStr(outlookContact.TELBUSINESS2)) Then
                Dim phone As New ContactItem
                phone.ChangeType = ChangeType.Insert
                phone.LabelType = LabelType.Work
                phone.Value = CStr(outlookContact.TELBUSINESS2)
                contact.PhoneNumbers.Add(phone)
            End If
            If Not String.IsNullOrEmpty(CStr(outlookContact.TELCALLBACK)) Then
                Dim phone As New ContactItem
                phone.ChangeType = ChangeType.Insert
                phone.LabelType = LabelType.Other
                phone.Value = CStr(outlookContact.TELCALLBACK)
                contact.PhoneNumbers.Add(phone)
            End If
            If Not String.IsNullOrEmpty(CStr(outlookContact.TELCAR)) Then
                Dim phone As New ContactItem
                phone.ChangeType = ChangeType.Insert
                phone.LabelType = LabelType.Other
                phone.Value = CStr(outlookContact.TELCAR)
                contact.PhoneNumbers.Add(phone)
            End If
            ' TELHOME2 is added before TELHOME, so when both exist the second home number comes
            ' first in PhoneNumbers.
            If Not String.IsNullOrEmpty(CStr(outlookContact.TELHOME2)) Then
                Dim phone As New ContactItem
                phone.ChangeType = ChangeType.Insert
                phone.LabelType = LabelType.Home
                phone.Value = CStr(outlookContact.TELHOME2)
                contact.PhoneNumbers.Add(phone)
            End If
            If Not String.IsNullOrEmpty(CStr(outlookContact.TELHOMEFAX)) Then
                Dim phone As New ContactItem
                phone.ChangeType = ChangeType.Insert
                phone.LabelType = LabelType.HomeFax
                phone.Value = CStr(outlookContact.TELHOMEFAX)
                contact.PhoneNumbers.Add(phone)
            End If
            If Not String.IsNullOrEmpty(CStr(outlookContact.TELHOME)) Then
                Dim phone As New ContactItem
                phone.ChangeType = ChangeType.Insert
                phone.LabelType = LabelType.Home
                phone.Value = CStr(outlookContact.TELHOME)
                contact.PhoneNumbers.Add(phone)
            End If
            If Not String.IsNullOrEmpty(CStr(outlookContact.TELISDN)) Then
                Dim phone As New ContactItem
                phone.ChangeType = ChangeType.Insert
                phone.LabelType = LabelType.Other
                phone.Value = CStr(outlookContact.TELISDN)
                contact.PhoneNumbers.Add(phone)
            End If
            If Not String.IsNullOrEmpty(CStr(outlookContact.MOBILE)) Then
                Dim phone As New ContactItem
                phone.ChangeType = ChangeType.Insert
                phone.LabelType = LabelType.Mobile
                phone.Value = CStr(outlookContact.MOBILE)
                contact.PhoneNumbers.Add(phone)
            End If
            If Not String.IsNullOrEmpty(CStr(outlookContact.TELOTHERFAX)) Then
                Dim phone As New ContactItem
                phone.ChangeType = ChangeType.Insert
                phone.LabelType = LabelType.Other
                phone.Value = CStr(outlookContact.TELOTHERFAX)
                contact.PhoneNumbers.Add(phone)
            End If
            If Not String.IsNullOrEmpty(CStr(outlookContact.TELPAGER)) Then
                Dim phone As New ContactItem
                phone.ChangeType = ChangeType.Insert
                phone.LabelType = LabelType.Pager
                phone.Value = CStr(outlookContact.TELPAGER)
                contact.PhoneNumbers.Add(phone)
            End If
            ' TELPRIMARY is the only source mapped to Main.
            If Not String.IsNullOrEmpty(CStr(outlookContact.TELPRIMARY)) Then
                Dim phone As New ContactItem
                phone.ChangeType = ChangeType.Insert
                phone.LabelType = LabelType.Main
                phone.Value = CStr(outlookContact.TELPRIMARY)
                contact.PhoneNumbers.Add(phone)
            End If
            If Not String.IsNullOrEmpty(CStr(outlookContact.TELRADIO)) Then
                Dim phone As New ContactItem
                phone.ChangeType = ChangeType.Insert
                phone.LabelType = LabelType.Other
                phone.Value = CStr(outlookContact.TELRADIO)
                contact.PhoneNumbers.Add(phone)
            End If
            If Not String.IsNullOrEmpty(CStr(outlookContact.TELOTHER)) Then
                Dim phone As New ContactItem
                phone.ChangeType = ChangeType.Insert
                phone.LabelType = LabelType.Other
                phone.Value = CStr(outlookContact.TELOTHER)
                contact.PhoneNumbers.Add(phone)
            End If
            If Not String.IsNullOrEmpty(CStr(outlookContact.TELTELEX)) Then
                Dim phone As New ContactItem
                phone.ChangeType = ChangeType.Insert
                phone.LabelType = LabelType.Other
                phone.Value = CStr(outlookContact.TELTELEX)
                contact.PhoneNumbers.Add(phone)
            End If
            If Not String.IsNullOrEmpty(CStr(outlookContact.TELTTY)) Then
                Dim phone As New ContactItem
                phone.ChangeType = ChangeType.Insert
                phone.LabelType = LabelType.Other
                phone.Value = CStr(outlookContact.TELTTY)
                contact.PhoneNumbers.Add(phone)
            End If

            ' The three e-mail slots are labelled by position: the first is Work, the second Home
            ' and the third Other.
            If Not String.IsNullOrEmpty(CStr(outlookContact.EMAIL1)) Then
                Dim email As New ContactItem
                email.ChangeType = ChangeType.Insert
                email.LabelType = LabelType.Work
                email.Value = CStr(outlookContact.EMAIL1)
                contact.Emails.Add(email)
            End If
            If Not String.IsNullOrEmpty(CStr(outlookContact.EMAIL2)) Then
                Dim email As New ContactItem
                email.ChangeType = ChangeType.Insert
                email.LabelType = LabelType.Home
                email.Value = CStr(outlookContact.EMAIL2)
                contact.Emails.Add(email)
            End If
            If Not String.IsNullOrEmpty(CStr(outlookContact.EMAIL3)) Then
                Dim email As New ContactItem
                email.ChangeType = ChangeType.Insert
                email.LabelType = LabelType.Other
                email.Value = CStr(outlookContact.EMAIL3)
                contact.Emails.Add(email)
            End If

            If Not String.IsNullOrEmpty(CStr(outlookContact.BUSINESSHOMEPAGE)) Then
                Dim url As New ContactItem
                url.ChangeType = ChangeType.Insert
                url.LabelType = LabelType.Work
                url.Value = CStr(outlookContact.BUSINESSHOMEPAGE)
                contact.URLs.Add(url)
            End If
            If Not String.IsNullOrEmpty(CStr(outlookContact.PERSONALHOMEPAGE)) Then
                Dim url As New ContactItem
                url.ChangeType = ChangeType.Insert
                url.LabelType = LabelType.HomePage
                url.Value = CStr(outlookContact.PERSONALHOMEPAGE)
                contact.URLs.Add(url)
            End If
            ' WEBPAGE is added as Other only when BUSINESSHOMEPAGE is empty. When a business
            ' homepage is present, WEBPAGE is dropped entirely.
            If Not String.IsNullOrEmpty(CStr(outlookContact.WEBPAGE)) AndAlso String.IsNullOrEmpty(CStr(outlookContact.BUSINESSHOMEPAGE)) Then
                Dim url As New ContactItem
                url.ChangeType = ChangeType.Insert
                url.LabelType = LabelType.Other
                url.Value = CStr(outlookContact.WEBPAGE)
                contact.URLs.Add(url)
            End If

            ' An address is created when any one of its five parts is non-empty, so a lone city or
            ' country still produces a Work address, with the other parts copied as read.
            If Not String.IsNullOrEmpty(CStr(outlookContact.BusinessStreet)) OrElse Not String.IsNullOrEmpty(CStr(outlookContact.BusinessCity)) OrElse _
                Not String.IsNullOrEmpty(CStr(outlookContact.BusinessState)) OrElse Not String.IsNullOrEmpty(CStr(outlookContact.BusinessPostalCode)) OrElse _
                Not String.IsNullOrEmpty(CStr(outlookContact.BusinessCountry)) Then
                Dim address As New AddressItem
                address.ChangeType = ChangeType.Insert
                address.LabelType = LabelType.Work
                ' Concatenating with an empty string turns a Nothing street into "" so that
                ' Replace can run. CRLF line breaks are reduced to LF, matching the LF used for
                ' ADR streets parsed from the note below.
                address.Street = CStr((outlookContact.BusinessStreet & "").Replace(vbCrLf, vbLf))
                address.City = CStr(outlookContact.BusinessCity)
                address.Province = CStr(outlookContact.BusinessState)
                address.PostalCode = CStr(outlookContact.BusinessPostalCode)
                address.Country = CStr(outlookContact.BusinessCountry)
                contact.Addresses.Add(address)
            End If
            ' The home address follows the same any-part-present rule and street normalisation as
            ' the business one.
            If Not String.IsNullOrEmpty(CStr(outlookContact.HomeStreet)) OrElse Not String.IsNullOrEmpty(CStr(outlookContact.HomeCity)) OrElse _
                Not String.IsNullOrEmpty(CStr(outlookContact.HomeState)) OrElse Not String.IsNullOrEmpty(CStr(outlookContact.HomePostalCode)) OrElse _
                Not String.IsNullOrEmpty(CStr(outlookContact.HomeCountry)) Then
                Dim address As New AddressItem
                address.ChangeType = ChangeType.Insert
                address.LabelType = LabelType.Home
                address.Street = CStr((outlookContact.HomeStreet & "").Replace(vbCrLf, vbLf))
                address.City = CStr(outlookContact.HomeCity)
                address.Province = CStr(outlookContact.HomeState)
                address.PostalCode = CStr(outlookContact.HomePostalCode)
                address.Country = CStr(outlookContact.HomeCountry)
                contact.Addresses.Add(address)
            End If
            ' The other address follows the same rule and is labelled Other, like the third
            ' e-mail.
            If Not String.IsNullOrEmpty(CStr(outlookContact.OtherStreet)) OrElse Not String.IsNullOrEmpty(CStr(outlookContact.OtherCity)) OrElse _
                Not String.IsNullOrEmpty(CStr(outlookContact.OtherState)) OrElse Not String.IsNullOrEmpty(CStr(outlookContact.OtherPostalCode)) OrElse _
                Not String.IsNullOrEmpty(CStr(outlookContact.OtherCountry)) Then
                Dim address As New AddressItem
                address.ChangeType = ChangeType.Insert
                address.LabelType = LabelType.Other
                address.Street = CStr((outlookContact.OtherStreet & "").Replace(vbCrLf, vbLf))
                address.City = CStr(outlookContact.OtherCity)
                address.Province = CStr(outlookContact.OtherState)
                address.PostalCode = CStr(outlookContact.OtherPostalCode)
                address.Country = CStr(outlookContact.OtherCountry)
                contact.Addresses.Add(address)
            End If

            Dim notebuilder As New StringBuilder
            ' With an empty note the contact is returned here and Notes is left untouched.
            If String.IsNullOrEmpty(CStr(outlookContact.NOTE)) Then
                Return contact
            End If
            ' The note is turned into UTF-8 bytes and read back through a StreamReader, whose
            ' default UTF-8 decoding restores the text. This gives access to ReadLine, which
            ' splits on CR, LF or CRLF alike.
            Dim data As Byte() = Encoding.UTF8.GetBytes(outlookContact.NOTE)

            Dim ms As New MemoryStream(data)
            Dim msr As New StreamReader(ms)

            Dim line As String = msr.ReadLine()
            While line IsNot Nothing
                Dim columns As String() = line.Split(New Char() {":"c}, 2)
                ' The name part is upper-cased before its first semicolon splits it from the
                ' parameters. Matching below is therefore case-insensitive, and every parameter
                ' value, LABEL text included, reaches the parse helpers in upper case, while the
                ' value after the colon keeps its case.
                Dim params As String() = columns(0).ToUpper().Split(New Char() {";"c}, 2)

                ' The defaults are rebuilt for every line, so no parameter carries over from an
                ' earlier line. A line without TYPE gets Other, one without SERVICE-TYPE gets
                ' IMType.None, and one without LABEL gets an empty label.
                Dim types As New Dictionary(Of String, Object)
                types.Add("TYPE", LabelType.Other)
                types.Add("IMTYPE", IMType.None)
                types.Add("LABEL", String.Empty)

                If params.Length = 2 Then
                    For Each param As String In params(1).Split(";"c)
                        ' Only pieces with exactly one "=" are used. Pieces such as "TYPE=A=B" or
                        ' a bare "PREF" split into the wrong number of parts and are ignored.
                        Dim pair As String() = param.Split("="c)
                        If pair.Length = 2 Then
                            Dim key As String = pair(0)
                            ' Stripping "X-" lets X-LABEL and LABEL, or X-SERVICE-TYPE and
                            ' SERVICE-TYPE, fill the same slot. When a key repeats, the last one
                            ' on the line wins.
                            If key.StartsWith("X-", StringComparison.OrdinalIgnoreCase) Then
                                key = key.Substring(2)
                            End If
                            Select Case key
                                Case "TYPE"
                                    types("TYPE") = ParseLabelType(pair(1))
                                Case "LABEL"
                                    types("LABEL") = ParseLabel(pair(1))
                                Case "SERVICE-TYPE"
                                    types("IMTYPE") = ParseIMType(pair(1))
                            End Select
                        End If
                    Next
                End If

                ' A line without a colon selects String.Empty and falls to Case Else, so it is
                ' kept as note text even if it starts with TEL. For example, "TEL;TYPE=CELL:555
                ' 0100" gives the name TEL, the TYPE returned by ParseLabelType("CELL"), an empty
                ' label and the value "555 0100".
                Select Case If(columns.Length = 2, params(0), String.Empty)
                    Case "TEL"
                        Dim phone As New ContactItem
                        phone.ChangeType = ChangeType.Insert
                        phone.LabelType = CType(types("TYPE"), LabelType)
                        phone.Label = CStr(types("LABEL"))
                        phone.Value = columns(1)
                        contact.PhoneNumbers.Add(phone)
                    Case "EMAIL"
                        Dim email As New ContactItem
                        email.ChangeType = ChangeType.Insert
                        email.LabelType = CType(types("TYPE"), LabelType)
                        email.Label = CStr(types("LABEL"))
                        email.Value = columns(1)
                        contact.Emails.Add(email)
                    Case "URL"
                        Dim url As New ContactItem
                        url.ChangeType = ChangeType.Insert
                        url.LabelType = CType(types("TYPE"), LabelType)
                        url.Label = CStr(types("LABEL"))
                        url.Value = columns(1)
                        contact.URLs.Add(url)
                    Case "X-DATE"
                        Dim date1 As New ContactItem
                        date1.ChangeType = ChangeType.Insert
                        date1.LabelType = CType(types("TYPE"), LabelType)
                        date1.Label = CStr(types("LABEL"))
                        date1.Value = columns(1)
                        contact.Dates.Add(date1)
                    Case "X-RELATEDNAMES"
                        Dim related As New ContactItem
                        related.ChangeType = ChangeType.Insert
                        related.LabelType = CType(types("TYPE"), LabelType)
                        related.Label = CStr(types("LABEL"))
                        related.Value = columns(1)
                        contact.Relateds.Add(related)
                    ' IMPP is the only property that also uses the SERVICE-TYPE result, which is
                    ' stored as IMType on an IMItem.
                    Case "IMPP"
                        Dim im As New IMItem
                        im.ChangeType = ChangeType.Insert
                        im.LabelType = CType(types("TYPE"), LabelType)
                        im.Label = CStr(types("LABEL"))
                        im.Value = columns(1)
                        im.IMType = CType(types("IMTYPE"), IMType)
                        contact.IMs.Add(im)
                    Case "ADR"
                        Dim address As New AddressItem
                        address.ChangeType = ChangeType.Insert
                        address.LabelType = CType(types("TYPE"), LabelType)
                        address.Label = CStr(types("LABEL"))
                        ' The value is split into at most eight fields. A ninth or later semicolon
                        ' stays inside the eighth field, which becomes CountryCode.
                        Dim fields As String() = columns(1).Split(New Char() {";"c}, 8)
                        ' Padding to eight empty strings keeps the indexing below in range for
                        ' short values. For example, ";;1 Main St;Town" fills names(0) to names(3)
                        ' and leaves province, postal code, country and country code empty.
                        Dim names As String() = New String(7) {}
                        For i As Integer = 0 To names.Length - 1
                            names(i) = String.Empty
                        Next
                        For j As Integer = 0 To fields.Length - 1
                            names(j) = fields(j)
                        Next
                        ' Fields 0 and 1 are split out but not used. The two-character escape
                        ' backslash-n in the street becomes a real LF, matching the CRLF-to-LF
                        ' step for the fixed addresses.
                        address.Street = names(2).Replace("\n", vbLf)
                        address.City = names(3)
                        address.Province = names(4)
                        address.PostalCode = names(5)
                        address.Country = names(6)
                        address.CountryCode = names(7)
                        contact.Addresses.Add(address)
                    ' Phonetic names overwrite the contact fields, so if the note repeats one, the
                    ' last line wins.
                    Case "X-PHONETIC-LAST-NAME"
                        contact.LastNamePinyin = columns(1)
                    Case "X-PHONETIC-FIRST-NAME"
                        contact.FirstNamePinyin = columns(1)
                    Case Else
                        ' Unrecognised lines are kept verbatim, each ended by AppendLine with
                        ' Environment.NewLine. The rebuilt note therefore loses the recognised
                        ' lines and uses the platform line ending.
                        notebuilder.AppendLine(line)
                End Select

                line = msr.ReadLine()
            End While

            ' The leftover text is appended to whatever Notes already holds rather than replacing
            ' it. When every line was recognised, an empty string is appended.
            contact.Notes &= notebuilder.ToString()
            Return contact
        End Function

    End Class
End Namespace
