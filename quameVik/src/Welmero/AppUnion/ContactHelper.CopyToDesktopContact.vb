' Copies a device-side Contact onto a late-bound desktop contact object, field by field. Names,
' company details, birthday and photo go straight across. Dates, phones, emails, URLs and
' addresses each fill a fixed set of target slots, and a per-section dictionary of label types
' records which slots are taken. Items with no free slot, plus IMs, related names, Note and
' FirstNamePinyin, become lines of note text that end up in the target's Notes.
Imports System.Text
Imports Welmero.Device
Namespace Welmero.AppUnion
Partial Public Class ContactHelper

    ''' <summary>
    ''' Because e is typed Object, every property and method call on it is resolved at run time, so
    ''' a member the target lacks fails only when that line runs.
    ''' </summary>
    Private Shared Sub CEContact(e As Object, m As Contact)
        Dim dic As Dictionary(Of LabelType, Integer)
        Dim noteBuilder As StringBuilder
        Dim dateItem, phoneItem, emailItem, urlItem As ContactItem
        Dim addrItem As AddressItem
        Dim imItem As IMItem
        Dim relatedItem As ContactItem
        Dim fileName As String

        ' Notes is assigned here first, so the note text built below can be appended to it at the
        ' end.
        e.LastName = m.LastName
        e.MiddleName = m.MiddleName
        e.FirstName = m.FirstName
        e.Nickname = m.NickName
        e.Suffix = m.Suffix
        e.FileAs = m.FileAs
        e.CompanyName = m.CompanyName
        e.Department = m.Department
        e.JobTitle = m.JobTitle
        e.Notes = m.Notes
        ' A birthday equal to the type's default value (Nothing) is skipped, leaving the target's
        ' birthday unchanged.
        If m.Birthday <> Nothing Then
            e.Birthday = m.Birthday
        End If
        ' The photo is saved as a JPEG under a random name in the temp folder, then handed to
        ' AddPicture by path.
        If m.Photo IsNot Nothing Then
            ' Any failure while saving or attaching is ignored, so the rest of the contact is
            ' still copied.
            Try
                fileName = System.IO.Path.GetTempPath & Guid.NewGuid.ToString("N") & ".jpg"
                m.Photo.Save(fileName, Drawing.Imaging.ImageFormat.Jpeg)
                e.AddPicture(fileName)
            Catch exception1 As Exception
            End Try
            Try
                ' The temp file is removed afterwards. fileName stays Nothing when building the
                ' path failed, and a failed delete is ignored.
                If fileName IsNot Nothing Then System.IO.File.Delete(fileName)
            Catch exception2 As Exception
            End Try
        End If

        ' dic maps each label type to how many target slots of that type are filled. It is cleared
        ' or replaced before each section, so counts never carry over between sections.
        dic = New Dictionary(Of LabelType, Integer)
        noteBuilder = New StringBuilder
        ' Only the first date with the Default label becomes Anniversary. Dates with other labels,
        ' and any later Default dates, go to the note text.
        For Each dateItem In m.Dates
            If dateItem.LabelType <> LabelType.Default Then
                noteBuilder.AppendLine(String.Format("{0}[{1}]: {2}", "Date", dateItem.CustomLabel, dateItem.Value))
            Else
                If dic.ContainsKey(LabelType.Default) Then
                    noteBuilder.AppendLine(String.Format("{0}[{1}]: {2}", "Date", dateItem.CustomLabel, dateItem.Value))
                Else
                    dic(LabelType.Default) = 1
                    e.Anniversary = CType(dateItem.Value, Date)
                End If
            End If
        Next

        dic.Clear()
        ' Each label type fills one slot, except Work and Home, which fill two each. Example with
        ' three Work phones: the first sets OfficeTelephoneNumber (count 1), the second sets
        ' Business2TelephoneNumber (count 2), and the third fails the count check, matches no
        ' other branch and becomes a Phone note line.
        For Each phoneItem In m.PhoneNumbers
            If phoneItem.LabelType = LabelType.Default AndAlso Not dic.ContainsKey(LabelType.Default) Then
                e.PrimaryTelephoneNumber = phoneItem.Value
                dic.Add(LabelType.Default, 1)
            ElseIf phoneItem.LabelType = LabelType.Work AndAlso Not (dic.ContainsKey(LabelType.Work) AndAlso dic(LabelType.Work) >= 2) Then
                If Not dic.ContainsKey(LabelType.Work) Then
                    dic(LabelType.Work) = 1
                    e.OfficeTelephoneNumber = phoneItem.Value
                Else
                    dic(LabelType.Work) = dic(LabelType.Work) + 1
                    e.Business2TelephoneNumber = phoneItem.Value
                End If
            ElseIf phoneItem.LabelType = LabelType.Mobile AndAlso Not dic.ContainsKey(LabelType.Mobile) Then
                e.MobileTelephoneNumber = phoneItem.Value
                dic.Add(LabelType.Mobile, 1)
            ElseIf phoneItem.LabelType = LabelType.Home AndAlso Not (dic.ContainsKey(LabelType.Home) AndAlso dic(LabelType.Home) >= 2) Then
                If Not dic.ContainsKey(LabelType.Home) Then
                    dic(LabelType.Home) = 1
                    e.HomeTelephoneNumber = phoneItem.Value
                Else
                    dic(LabelType.Home) = dic(LabelType.Home) + 1
                    e.Home2TelephoneNumber = phoneItem.Value
                End If
            ElseIf phoneItem.LabelType = LabelType.Main AndAlso Not dic.ContainsKey(LabelType.Main) Then
                e.CompanyMainTelephoneNumber = phoneItem.Value
                dic.Add(LabelType.Main, 1)
            ElseIf phoneItem.LabelType = LabelType.HomeFax AndAlso Not dic.ContainsKey(LabelType.HomeFax) Then
                e.HomeFaxNumber = phoneItem.Value
                dic.Add(LabelType.HomeFax, 1)
            ElseIf phoneItem.LabelType = LabelType.WorkFax AndAlso Not dic.ContainsKey(LabelType.WorkFax) Then
                e.BusinessFaxNumber = phoneItem.Value
                dic.Add(LabelType.WorkFax, 1)
            ElseIf phoneItem.LabelType = LabelType.Pager AndAlso Not dic.ContainsKey(LabelType.Pager) Then
                e.PagerNumber = phoneItem.Value
                dic.Add(LabelType.Pager, 1)
            ElseIf phoneItem.LabelType = LabelType.Other AndAlso Not dic.ContainsKey(LabelType.Other) Then
                e.OtherTelephoneNumber = phoneItem.Value
                dic.Add(LabelType.Other, 1)
            Else
                ' Every note line follows the pattern Kind[custom label]: value.
                noteBuilder.AppendLine(String.Format("{0}[{1}]: {2}", "Phone", phoneItem.CustomLabel, phoneItem.Value))
            End If
        Next
        dic.Clear()

        dic = New Dictionary(Of LabelType, Integer)
        ' Work, Home and Other emails go to Email1, Email2 and Email3, in that order, with one
        ' address each. A second email with the same label, or any other label, goes to the note
        ' text.
        For Each emailItem In m.Emails
            If emailItem.LabelType = LabelType.Work AndAlso Not dic.ContainsKey(LabelType.Work) Then
                e.Email1Address = emailItem.Value
                dic.Add(LabelType.Work, 1)
            ElseIf emailItem.LabelType = LabelType.Home AndAlso Not dic.ContainsKey(LabelType.Home) Then
                e.Email2Address = emailItem.Value
                dic.Add(LabelType.Home, 1)
            ElseIf emailItem.LabelType = LabelType.Other AndAlso Not dic.ContainsKey(LabelType.Other) Then
                e.Email3Address = emailItem.Value
                dic.Add(LabelType.Other, 1)
            Else
                noteBuilder.AppendLine(String.Format("{0}[{1}]: {2}", "Email", emailItem.CustomLabel, emailItem.Value))
            End If
        Next
        dic.Clear()

        dic = New Dictionary(Of LabelType, Integer)
        For Each urlItem In m.URLs
            ' Only the first HomePage URL is kept as a field. All other URLs become note lines.
            If urlItem.LabelType = LabelType.HomePage AndAlso Not dic.ContainsKey(LabelType.HomePage) Then
                e.PersonalHomePage = urlItem.Value
                dic.Add(LabelType.HomePage, 1)
            Else
                noteBuilder.AppendLine(String.Format("{0}[{1}]: {2}", "URL", urlItem.CustomLabel, urlItem.Value))
            End If
        Next
        dic.Clear()

        dic = New Dictionary(Of LabelType, Integer)
        For Each addrItem In m.Addresses
            If addrItem.LabelType = LabelType.Work AndAlso Not dic.ContainsKey(LabelType.Work) Then
                ' Street line endings are normalized to CRLF. For example, "a" CRLF "b" LF "c"
                ' becomes "a" LF "b" LF "c" after the first replace, then "a" CRLF "b" CRLF "c"
                ' after the second. Replacing in this order avoids doubling the existing CRLF
                ' pairs.
                e.BusinessAddress = addrItem.Street.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
                e.BusinessAddressCity = addrItem.City
                e.BusinessAddressState = addrItem.Province
                e.BusinessAddressPostalCode = addrItem.PostalCode
                e.BusinessAddressCountry = addrItem.Country
                dic.Add(LabelType.Work, 1)
            ElseIf addrItem.LabelType = LabelType.Home AndAlso Not dic.ContainsKey(LabelType.Home) Then
                e.HomeAddress = addrItem.Street.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
                e.HomeAddressCity = addrItem.City
                e.HomeAddressState = addrItem.Province
                e.HomeAddressPostalCode = addrItem.PostalCode
                e.HomeAddressCountry = addrItem.Country
                dic.Add(LabelType.Home, 1)
            ElseIf addrItem.LabelType = LabelType.Other AndAlso Not dic.ContainsKey(LabelType.Other) Then
                e.OtherAddress = addrItem.Street.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
                e.OtherAddressCity = addrItem.City
                e.OtherAddressState = addrItem.Province
                e.OtherAddressPostalCode = addrItem.PostalCode
                e.OtherAddressCountry = addrItem.Country
                dic.Add(LabelType.Other, 1)
            Else
                ' Addresses with no free slot are written as one comma-separated line with the
                ' normalized street first.
                noteBuilder.AppendLine(String.Format("{0}[{1}]: {2}, {3}, {4}, {5}, {6}", "Address", addrItem.CustomLabel, addrItem.Street.Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf), addrItem.City, addrItem.Province, addrItem.PostalCode, addrItem.Country))
            End If
        Next

        ' Note is a separate member from Notes. It is carried over as a labelled line in the note
        ' text, not merged into the Notes field.
        If m.Note.Length > 0 Then
            noteBuilder.AppendLine(String.Format("{0}: {1}", "Notes", m.Note))
        End If
        If m.FirstNamePinyin.Length > 0 Then
            noteBuilder.AppendLine(String.Format("{0}: {1}", "FirstNamePinyin", m.FirstNamePinyin))
        End If
        ' IMs and related names have no target fields, so each one always becomes a note line.
        For Each imItem In m.IMs
            noteBuilder.AppendLine(String.Format("{0}[{1}] {2}: {3}", "IM", imItem.CustomLabel, imItem.IMType.ToString, imItem.Value))
        Next
        For Each relatedItem In m.Relateds
            noteBuilder.AppendLine(String.Format("{0}[{1}]: {2}", "Relate Name", relatedItem.CustomLabel, relatedItem.Value))
        Next
        ' If the source has Notes, the built text goes after them, following a CRLF. Otherwise the
        ' target's Notes is replaced by the built text alone, which is empty when nothing
        ' overflowed.
        If m.Notes.Length > 0 Then
            With e
                .Notes = .Notes & (vbCrLf & noteBuilder.ToString)
            End With
        Else
            e.Notes = noteBuilder.ToString
        End If
    End Sub

End Class
End Namespace
