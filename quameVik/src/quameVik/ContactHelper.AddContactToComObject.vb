Namespace quameVik
Partial Public Class ContactHelper


    ''' <summary>
    ''' Copies one phone contact onto a late-bound address-book contact, so property names are only
    ''' checked at run time. A value with no free field of its own is collected as text and added to
    ''' Body at the end.
    ''' </summary>
    Private Shared Sub AddContactToComObject(ByVal obj As Object, ByVal c As Welmero.Device.Contact)
        obj.LastName = c.LastName
        obj.FirstName = c.FirstName
        obj.MiddleName = c.MiddleName
        obj.NickName = c.NickName
        obj.Suffix = c.Suffix
        obj.Title = c.Prefix
        obj.CompanyName = c.CompanyName
        obj.Department = c.Department
        obj.JobTitle = c.JobTitle
        ' Body is set first so that the collected extras can be added after the phone's own notes.
        obj.Body = c.Notes

        ' Date.MinValue marks a contact with no birthday, so the target field is left unset.
        If c.Birthday <> Date.MinValue Then
            obj.Birthday = c.Birthday
        End If

        If c.Photo IsNot Nothing Then
            Dim imgPath As String = Nothing
            ' The photo goes through a temporary file with a unique name. Any failure to save or
            ' attach it is ignored, and the rest of the contact is still copied.
            Try
                imgPath = HelperUII.GetTempPath & Guid.NewGuid.ToString("N") & ".jpg"
                c.Photo.Save(imgPath, HelperUII.IMG_FORMAT)
                obj.AddPicture(imgPath)

            Catch ex As Exception
            Finally
                Try
                    If imgPath IsNot Nothing Then IO.File.Delete(imgPath)
                Catch
                End Try
            End Try

        End If

        ' Counts how many target fields each label has filled in the current group. A label that
        ' has used up its fields sends later items to the notes, so the first item with a label
        ' wins.
        Dim labelCounts As New Dictionary(Of Welmero.Device.LabelType, Integer)
        Dim strNote As New Text.StringBuilder

        ' Only the first Main date becomes the anniversary, and CDate parses its text value. All
        ' other dates go to the notes.
        For Each d As Welmero.Device.ContactItem In c.Dates
            If d.LabelType = Welmero.Device.LabelType.Main AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.Main) = False Then
                labelCounts.Item(Welmero.Device.LabelType.Main) = 1
                If IsDate(d.Value) Then
                    obj.Anniversary = CDate(d.Value)
                Else
                    strNote.AppendLine(String.Format("{0} ({1}): {2}", vbCrLf, GetLabelItemText(d), d.Value))
                End If
            Else
                ' Each note entry starts with a line break and AppendLine adds another, so entries
                ' are separated by a blank line.
                strNote.AppendLine(String.Format("{0} ({1}): {2}", vbCrLf, GetLabelItemText(d), d.Value))
            End If
        Next
        ' Labels are counted per group, so a Main date does not use up the Main phone field.
        labelCounts.Clear()

        For Each phone As Welmero.Device.ContactItem In c.PhoneNumbers
            If phone.LabelType = Welmero.Device.LabelType.Main AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.Main) = False Then
                obj.PrimaryTelephoneNumber = phone.Value
                labelCounts.Add(Welmero.Device.LabelType.Main, 1)
            ElseIf phone.LabelType = Welmero.Device.LabelType.Work AndAlso Not (labelCounts.ContainsKey(Welmero.Device.LabelType.Work) AndAlso labelCounts.Item(Welmero.Device.LabelType.Work) >= 2) Then
                If labelCounts.ContainsKey(Welmero.Device.LabelType.Work) = False Then
                    labelCounts.Item(Welmero.Device.LabelType.Work) = 1
                    obj.BusinessTelephoneNumber = phone.Value
                Else
                    labelCounts.Item(Welmero.Device.LabelType.Work) += 1
                    obj.Business2TelephoneNumber = phone.Value
                End If
            ElseIf phone.LabelType = Welmero.Device.LabelType.Mobile AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.Mobile) = False Then
                obj.MobileTelephoneNumber = phone.Value
                labelCounts.Add(Welmero.Device.LabelType.Mobile, 1)
            ElseIf phone.LabelType = Welmero.Device.LabelType.Home AndAlso Not (labelCounts.ContainsKey(Welmero.Device.LabelType.Home) AndAlso labelCounts.Item(Welmero.Device.LabelType.Home) >= 2) Then
                If labelCounts.ContainsKey(Welmero.Device.LabelType.Home) = False Then
                    labelCounts.Item(Welmero.Device.LabelType.Home) = 1
                    obj.HomeTelephoneNumber = phone.Value
                Else
                    labelCounts.Item(Welmero.Device.LabelType.Home) += 1
                    obj.Home2TelephoneNumber = phone.Value
                End If
            ElseIf phone.LabelType = Welmero.Device.LabelType.IPhone AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.IPhone) = False Then
                obj.CallbackTelephoneNumber = phone.Value
                labelCounts.Add(Welmero.Device.LabelType.IPhone, 1)
            ElseIf phone.LabelType = Welmero.Device.LabelType.Pager AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.Pager) = False Then
                obj.PagerNumber = phone.Value
                labelCounts.Add(Welmero.Device.LabelType.Pager, 1)
            ElseIf phone.LabelType = Welmero.Device.LabelType.HomeFax AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.HomeFax) = False Then
                obj.HomeFaxNumber = phone.Value
                labelCounts.Add(Welmero.Device.LabelType.HomeFax, 1)
            ElseIf phone.LabelType = Welmero.Device.LabelType.WorkFax AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.WorkFax) = False Then
                obj.BusinessFaxNumber = phone.Value
                labelCounts.Add(Welmero.Device.LabelType.WorkFax, 1)
            ElseIf phone.LabelType = Welmero.Device.LabelType.Other AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.Other) = False Then
                obj.OtherTelephoneNumber = phone.Value
                labelCounts.Add(Welmero.Device.LabelType.Other, 1)
            Else
                strNote.AppendLine(String.Format("{0} {1} : {2}", vbCrLf, GetLabelItemText(phone), phone.Value))
            End If
        Next

        labelCounts.Clear()
        labelCounts = New Dictionary(Of Welmero.Device.LabelType, Integer)

        For Each email As Welmero.Device.ContactItem In c.Emails
            If email.LabelType = Welmero.Device.LabelType.Work AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.Work) = False Then
                obj.Email1Address = email.Value
                labelCounts.Add(Welmero.Device.LabelType.Work, 1)
            ElseIf email.LabelType = Welmero.Device.LabelType.Home AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.Home) = False Then
                obj.Email2Address = email.Value
                labelCounts.Add(Welmero.Device.LabelType.Home, 1)
            ElseIf email.LabelType = Welmero.Device.LabelType.Other AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.Other) = False Then
                obj.Email3Address = email.Value
                labelCounts.Add(Welmero.Device.LabelType.Other, 1)
            Else
                strNote.AppendLine(String.Format("{0} {1} : {2}", vbCrLf, GetLabelItemText(email), email.Value))
            End If
        Next

        labelCounts.Clear()
        labelCounts = New Dictionary(Of Welmero.Device.LabelType, Integer)

        For Each url As Welmero.Device.ContactItem In c.URLs
            If url.LabelType = Welmero.Device.LabelType.HomePage AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.HomePage) = False Then
                obj.WebPage = url.Value
                labelCounts.Add(Welmero.Device.LabelType.HomePage, 1)
            Else
                strNote.AppendLine(String.Format("{0} {1} : {2}", vbCrLf, GetLabelItemText(url), url.Value))
            End If
        Next

        labelCounts.Clear()
        labelCounts = New Dictionary(Of Welmero.Device.LabelType, Integer)

        For Each address As Welmero.Device.AddressItem In c.Addresses
            If address.LabelType = Welmero.Device.LabelType.Work AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.Work) = False Then
                ' Replacing vbCrLf before vbLf turns each CRLF into one space. In the other order,
                ' "a" CR LF "b" would become "a" CR " b".
                obj.BusinessAddressStreet = GetReadString(address).Replace(vbCrLf, " ").Replace(vbLf, " ")
                obj.BusinessAddressCity = address.City
                obj.BusinessAddressState = address.Province
                obj.BusinessAddressPostalCode = address.PostalCode
                obj.BusinessAddressCountry = address.Country
                labelCounts.Add(Welmero.Device.LabelType.Work, 1)
            ElseIf address.LabelType = Welmero.Device.LabelType.Home AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.Home) = False Then
                obj.HomeAddressStreet = Replace(GetReadString(address), vbCrLf, " ").Replace(vbLf, " ")
                obj.HomeAddressCity = address.City
                obj.HomeAddressState = address.Province
                obj.HomeAddressPostalCode = address.PostalCode
                obj.HomeAddressCountry = address.Country
                labelCounts.Add(Welmero.Device.LabelType.Home, 1)
            ElseIf address.LabelType = Welmero.Device.LabelType.Other AndAlso labelCounts.ContainsKey(Welmero.Device.LabelType.Other) = False Then
                obj.OtherAddressStreet = Replace(GetReadString(address), vbCrLf, " ").Replace(vbLf, " ")
                obj.OtherAddressCity = address.City
                obj.OtherAddressState = address.Province
                obj.OtherAddressPostalCode = address.PostalCode
                obj.OtherAddressCountry = address.Country
                labelCounts.Add(Welmero.Device.LabelType.Other, 1)
            Else
                strNote.AppendLine(String.Format("{0}({1}): Street:{2}; City:{3}; Province:{4}; PostalCode:{5}; Country:{6}", vbCrLf, GetLabelItemText(address), Replace(GetReadString(address).Replace(vbCrLf, " "), vbLf, " "), address.City, address.Province, address.PostalCode, address.Country))
            End If
        Next

        ' Pinyin names have no target field and are kept only in the notes. An empty value adds
        ' nothing.
        If c.LastNamePinyin.Length > 0 Then
            strNote.AppendLine(String.Format("{0}Last name pinyin: {1}", vbCrLf, c.LastNamePinyin))
        End If
        If c.FirstNamePinyin.Length > 0 Then
            strNote.AppendLine(String.Format("{0}First name pinyin: {1}", vbCrLf, c.FirstNamePinyin))
        End If

        For Each im As Welmero.Device.IMItem In c.IMs
            strNote.AppendLine(String.Format("{0} {1} ({2}) : {3}", vbCrLf, GetLabelItemText(im), im.IMType.ToString, im.Value))
        Next

        For Each related As Welmero.Device.ContactItem In c.Relateds
            strNote.AppendLine(String.Format("{0}({1}): {2}", vbCrLf, GetLabelItemText(related), related.Value))
        Next

        ' When the phone had notes, the extras follow them after a line break. Otherwise Body
        ' holds only the collected extras.
        If c.Notes.Length > 0 Then
            With obj
                .Body = .Body & (vbCrLf & strNote.ToString)
            End With
        Else
            obj.Body = strNote.ToString
        End If

    End Sub
End Class
End Namespace
