' Copies one device contact into a late-bound COM contact object, mapping names, company,
' birthday, photo, dates, phone numbers, e-mails, web pages and postal addresses onto the object's
' fixed slots. Each collection is walked in order, and a per-label counter dictionary lets only
' the first item with a given label claim its slot (Work and Home phones get two). Every item that
' finds no slot is written as text into a shared note buffer, as are pinyin names, IMs and related
' people. The buffer is added to the body last, after the body has been seeded with the contact's
' own notes.
Namespace quameVik
Partial Public Class ContactHelper


    ''' <summary>
    ''' The target is typed Object, so every property set and the AddPicture call are resolved by
    ''' late binding at run time; a misspelled member fails only when that line executes.
    ''' </summary>
    Private Shared Sub AddContactToComObject(ByVal outlookContact As Object, ByVal phoneContact As Welmero.Device.Contact)
        outlookContact.LastName = phoneContact.LastName
        outlookContact.FirstName = phoneContact.FirstName
        outlookContact.MiddleName = phoneContact.MiddleName
        outlookContact.NickName = phoneContact.NickName
        outlookContact.Suffix = phoneContact.Suffix
        ' The contact's name prefix goes into the target's Title slot.
        outlookContact.Title = phoneContact.Prefix
        outlookContact.CompanyName = phoneContact.CompanyName
        outlookContact.Department = phoneContact.Department
        outlookContact.JobTitle = phoneContact.JobTitle
        ' Body is seeded with the contact's notes here so that the final step can append the
        ' overflow text after them.
        outlookContact.Body = phoneContact.Notes

        ' Date.MinValue is treated as "no birthday", so the target's Birthday is left untouched.
        If phoneContact.Birthday <> Date.MinValue Then
            outlookContact.Birthday = phoneContact.Birthday
        End If

        If phoneContact.Photo IsNot Nothing Then
            Dim imgPath As String = Nothing
            Try
                ' A fresh GUID in "N" format (32 hex digits, no hyphens) gives a unique temp file
                ' name, so repeated or concurrent exports do not overwrite each other's picture.
                imgPath = HelperUII.GetTempPath & Guid.NewGuid.ToString("N") & ".jpg"
                phoneContact.Photo.Save(imgPath, HelperUII.IMG_FORMAT)
                ' Any failure while saving or attaching the picture is swallowed, so a bad photo
                ' never stops the rest of the contact from being copied.
                outlookContact.AddPicture(imgPath)

            Catch ex As Exception
            Finally
                ' The temp file is removed whether or not the picture was attached. imgPath stays
                ' Nothing if building the path failed, and a failing delete is also ignored.
                Try
                    If imgPath IsNot Nothing Then IO.File.Delete(imgPath)
                Catch
                End Try
            End Try

        End If

        ' Counts, per label, how many items have already claimed a target slot. It is cleared or
        ' replaced before each collection, so counts never carry over between dates, phones,
        ' e-mails, URLs and addresses.
        Dim labelCounts As New Dictionary(Of Welmero.Device.LabelType, Integer)
        ' Collects every item that has no slot on the target; it becomes part of the body at the
        ' end.
        Dim strNote As New Text.StringBuilder

        For Each d As Welmero.Device.ContactItem In phoneContact.Dates
            ' Only the first Main date is considered for Anniversary. The Main key is recorded
            ' even when the value is not a date, so a later Main date goes to the note rather than
            ' getting a second chance.
            If d.LabelType = Welmero.Device.LabelType.Main AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.Main) = False Then
                labelCounts.Item(Welmero.Device.LabelType.Main) = 1
                If IsDate(d.Value) Then
                    outlookContact.Anniversary = CDate(d.Value)
                Else
                    ' The leading vbCrLf plus AppendLine's own line break leave an empty line
                    ' before each note entry.
                    strNote.AppendLine(String.Format("{0} ({1}): {2}", vbCrLf, GetLabelItemText(d), d.Value))
                End If
            Else
                strNote.AppendLine(String.Format("{0} ({1}): {2}", vbCrLf, GetLabelItemText(d), d.Value))
            End If
        Next
        labelCounts.Clear()

        For Each phone As Welmero.Device.ContactItem In phoneContact.PhoneNumbers
            If phone.LabelType = Welmero.Device.LabelType.Main AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.Main) = False Then
                outlookContact.PrimaryTelephoneNumber = phone.Value
                labelCounts.Add(Welmero.Device.LabelType.Main, 1)
            ElseIf phone.LabelType = Welmero.Device.LabelType.Work AndAlso Not (labelCounts.ContainsKey(Welmero.Device.LabelType.Work) AndAlso labelCounts.Item(Welmero.Device.LabelType.Work) >= 2) Then
                If labelCounts.ContainsKey(Welmero.Device.LabelType.Work) = False Then
                    labelCounts.Item(Welmero.Device.LabelType.Work) = 1
                    outlookContact.BusinessTelephoneNumber = phone.Value
                Else
                    labelCounts.Item(Welmero.Device.LabelType.Work) += 1
                    outlookContact.Business2TelephoneNumber = phone.Value
                End If
            ElseIf phone.LabelType = Welmero.Device.LabelType.Mobile AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.Mobile) = False Then
                outlookContact.MobileTelephoneNumber = phone.Value
                labelCounts.Add(Welmero.Device.LabelType.Mobile, 1)
            ElseIf phone.LabelType = Welmero.Device.LabelType.Home AndAlso Not (labelCounts.ContainsKey(Welmero.Device.LabelType.Home) AndAlso labelCounts.Item(Welmero.Device.LabelType.Home) >= 2) Then
                If labelCounts.ContainsKey(Welmero.Device.LabelType.Home) = False Then
                    labelCounts.Item(Welmero.Device.LabelType.Home) = 1
                    outlookContact.HomeTelephoneNumber = phone.Value
                Else
                    labelCounts.Item(Welmero.Device.LabelType.Home) += 1
                    outlookContact.Home2TelephoneNumber = phone.Value
                End If
            ElseIf phone.LabelType = Welmero.Device.LabelType.IPhone AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.IPhone) = False Then
                ' Numbers labelled IPhone take the callback slot.
                outlookContact.CallbackTelephoneNumber = phone.Value
                labelCounts.Add(Welmero.Device.LabelType.IPhone, 1)
            ElseIf phone.LabelType = Welmero.Device.LabelType.Pager AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.Pager) = False Then
                outlookContact.PagerNumber = phone.Value
                labelCounts.Add(Welmero.Device.LabelType.Pager, 1)
            ElseIf phone.LabelType = Welmero.Device.LabelType.HomeFax AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.HomeFax) = False Then
                outlookContact.HomeFaxNumber = phone.Value
                labelCounts.Add(Welmero.Device.LabelType.HomeFax, 1)
            ElseIf phone.LabelType = Welmero.Device.LabelType.WorkFax AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.WorkFax) = False Then
                outlookContact.BusinessFaxNumber = phone.Value
                labelCounts.Add(Welmero.Device.LabelType.WorkFax, 1)
            ElseIf phone.LabelType = Welmero.Device.LabelType.Other AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.Other) = False Then
                outlookContact.OtherTelephoneNumber = phone.Value
                labelCounts.Add(Welmero.Device.LabelType.Other, 1)
            Else
                ' Numbers whose slot is already taken, such as a second Mobile, and labels not
                ' tested above are written to the note.
                strNote.AppendLine(String.Format("{0} {1} : {2}", vbCrLf, GetLabelItemText(phone), phone.Value))
            End If
        Next

        labelCounts.Clear()
        labelCounts = New Dictionary(Of Welmero.Device.LabelType, Integer)

        For Each email As Welmero.Device.ContactItem In phoneContact.Emails
            ' E-mail slots follow the label, not the order: Work fills Email1Address, Home fills
            ' Email2Address and Other fills Email3Address. A Main e-mail has no slot and always
            ' goes to the note.
            If email.LabelType = Welmero.Device.LabelType.Work AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.Work) = False Then
                outlookContact.Email1Address = email.Value
                labelCounts.Add(Welmero.Device.LabelType.Work, 1)
            ElseIf email.LabelType = Welmero.Device.LabelType.Home AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.Home) = False Then
                outlookContact.Email2Address = email.Value
                labelCounts.Add(Welmero.Device.LabelType.Home, 1)
            ElseIf email.LabelType = Welmero.Device.LabelType.Other AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.Other) = False Then
                outlookContact.Email3Address = email.Value
                labelCounts.Add(Welmero.Device.LabelType.Other, 1)
            Else
                strNote.AppendLine(String.Format("{0} {1} : {2}", vbCrLf, GetLabelItemText(email), email.Value))
            End If
        Next

        labelCounts.Clear()
        labelCounts = New Dictionary(Of Welmero.Device.LabelType, Integer)

        For Each url As Welmero.Device.ContactItem In phoneContact.URLs
            ' Only the first HomePage URL becomes WebPage; all other URLs go to the note.
            If url.LabelType = Welmero.Device.LabelType.HomePage AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.HomePage) = False Then
                outlookContact.WebPage = url.Value
                labelCounts.Add(Welmero.Device.LabelType.HomePage, 1)
            Else
                strNote.AppendLine(String.Format("{0} {1} : {2}", vbCrLf, GetLabelItemText(url), url.Value))
            End If
        Next

        labelCounts.Clear()
        labelCounts = New Dictionary(Of Welmero.Device.LabelType, Integer)

        For Each address As Welmero.Device.AddressItem In phoneContact.Addresses
            If address.LabelType = Welmero.Device.LabelType.Work AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.Work) = False Then
                ' Line breaks in the street text are turned into spaces so the street fits on a
                ' single line. vbCrLf is replaced before vbLf, so a CRLF pair becomes one space,
                ' not two.
                outlookContact.BusinessAddressStreet = GetReadString(address).Replace(vbCrLf, " ").Replace(vbLf, " ")
                outlookContact.BusinessAddressCity = address.City
                outlookContact.BusinessAddressState = address.Province
                outlookContact.BusinessAddressPostalCode = address.PostalCode
                outlookContact.BusinessAddressCountry = address.Country
                labelCounts.Add(Welmero.Device.LabelType.Work, 1)
            ElseIf address.LabelType = Welmero.Device.LabelType.Home AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.Home) = False Then
                outlookContact.HomeAddressStreet = Replace(GetReadString(address), vbCrLf, " ").Replace(vbLf, " ")
                outlookContact.HomeAddressCity = address.City
                outlookContact.HomeAddressState = address.Province
                outlookContact.HomeAddressPostalCode = address.PostalCode
                outlookContact.HomeAddressCountry = address.Country
                labelCounts.Add(Welmero.Device.LabelType.Home, 1)
            ElseIf address.LabelType = Welmero.Device.LabelType.Other AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.Other) = False Then
                outlookContact.OtherAddressStreet = Replace(GetReadString(address), vbCrLf, " ").Replace(vbLf, " ")
                outlookContact.OtherAddressCity = address.City
                outlookContact.OtherAddressState = address.Province
                outlookContact.OtherAddressPostalCode = address.PostalCode
                outlookContact.OtherAddressCountry = address.Country
                labelCounts.Add(Welmero.Device.LabelType.Other, 1)
            Else
                ' Addresses without a free slot are flattened into one labelled line with each
                ' part named, using the same line-break flattening as the street slots.
                strNote.AppendLine(String.Format("{0}({1}): Street:{2}; City:{3}; Province:{4}; PostalCode:{5}; Country:{6}", vbCrLf, GetLabelItemText(address), Replace(GetReadString(address).Replace(vbCrLf, " "), vbLf, " "), address.City, address.Province, address.PostalCode, address.Country))
            End If
        Next

        ' Pinyin names have no slot on the target and are kept only as note text.
        If phoneContact.LastNamePinyin.Length > 0 Then
            strNote.AppendLine(String.Format("{0}Last name pinyin: {1}", vbCrLf, phoneContact.LastNamePinyin))
        End If
        If phoneContact.FirstNamePinyin.Length > 0 Then
            strNote.AppendLine(String.Format("{0}First name pinyin: {1}", vbCrLf, phoneContact.FirstNamePinyin))
        End If

        ' IMs and related people are never mapped to slots; all of them go to the note.
        For Each im As Welmero.Device.IMItem In phoneContact.IMs
            strNote.AppendLine(String.Format("{0} {1} ({2}) : {3}", vbCrLf, GetLabelItemText(im), im.IMType.ToString, im.Value))
        Next

        For Each related As Welmero.Device.ContactItem In phoneContact.Relateds
            strNote.AppendLine(String.Format("{0}({1}): {2}", vbCrLf, GetLabelItemText(related), related.Value))
        Next

        ' When notes are present, the overflow text is added after them with a separating line
        ' break. Otherwise the body is simply replaced by the overflow text, which may be empty.
        If phoneContact.Notes.Length > 0 Then
            With outlookContact
                .Body = .Body & (vbCrLf & strNote.ToString)
            End With
        Else
            outlookContact.Body = strNote.ToString
        End If

    End Sub
End Class
End Namespace
