' Converts contacts between the device library's label and instant-messaging types and the vCard
' library's types, and exports contacts to individual .vcf files. ExportTovCard builds one vCard
' per contact from its group memberships, names, organization, emails, phones, addresses, URLs,
' dates, IMs, related names and notes. Every label goes through ChangeTypeTovCard and every IM
' service through ChangeIMType. Each card is written under a path from GetAvailableFilename, which
' avoids reusing an existing file name. ChangeTypeFromvCard and the vIMType overload of
' ChangeIMType map the other way, but several device labels fold into one vCard value and do not
' come back as they went in.
Imports System.Collections.Generic
Imports System.IO
Imports System.Linq
Imports System.Runtime.InteropServices

Imports Welmero.CoreFoundation
Imports System.Text.RegularExpressions
Imports Welmero.Device

Namespace quameVik
Partial Public Class ContactHelper

    ''' <summary>
    ''' Returns a full path in strSaveFolder that does not yet exist, adding " (n)" before the
    ''' extension until a free name is found. For example, if "Li.vcf" and "Li (1).vcf" both exist,
    ''' the result is the folder joined with "Li (2).vcf".
    ''' </summary>
    Private Shared Function GetAvailableFilename(ByVal strSaveFolder As String, ByVal strOldFilename As String) As String
        Dim strFilename As String = String.Empty
        Dim strNewFilename As String = String.Empty
        Dim iCount As Integer = 0
        While True
            ' The first pass tries the name unchanged, and numbering starts at 1 only after a
            ' clash.
            If iCount > 0 Then
                strNewFilename = String.Format("{0} ({1}){2}", GetFilenameWithoutExtension(strOldFilename), iCount, Path.GetExtension(strOldFilename))
            Else
                strNewFilename = strOldFilename
            End If
            ' Existence is checked on the combined path, so the same name in another folder never
            ' counts as a clash.
            strFilename = Path.Combine(strSaveFolder, strNewFilename)
            If File.Exists(strFilename) Then
                iCount += 1
            Else
                Exit While
            End If
        End While
        Return strFilename
    End Function


    ''' <summary>
    ''' Maps a device label to vCard label flags. Fax and home-page labels combine two flags with
    ''' Or, so the reverse mapping must test both bits to recover them.
    ''' </summary>
    Public Shared Function ChangeTypeTovCard(type As Welmero.Device.LabelType) As Welmero.CoreFoundation.vLabelType
        Dim vType As Welmero.CoreFoundation.vLabelType
        Select Case type

            Case LabelType.Partner
                vType = vLabelType.vCardLabelPARTNER
            Case LabelType.Manager
                vType = vLabelType.vCardLabelMANAGER
            Case LabelType.MobilePhone
                vType = vLabelType.vCardLabelCELL
            Case LabelType.Company
                vType = vLabelType.vCardLabelWORK
            Case LabelType.CompanyFAX
                vType = vLabelType.vCardLabelWORK Or vLabelType.vCardLabelFAX
            Case LabelType.Father
                vType = vLabelType.vCardLabelFATHER
            Case LabelType.Mother
                vType = vLabelType.vCardLabelMOTHER
            Case LabelType.Parent
                vType = vLabelType.vCardLabelPARENT
            Case LabelType.Brother
                vType = vLabelType.vCardLabelBROTHER
            Case LabelType.Sister
                vType = vLabelType.vCardLabelSISTER
            Case LabelType.Child
                vType = vLabelType.vCardLabelCHILD
            Case LabelType.Friend
                vType = vLabelType.vCardLabelFRIEND
            Case LabelType.CompanyMainPhone
                vType = vLabelType.vCardLabelMAIN
            ' Phone, Custom, Anniversary and Assistant all become VOICE, so ChangeTypeFromvCard
            ' turns them back into Voice rather than their original label.
            Case LabelType.Phone, LabelType.Voice, LabelType.Custom, LabelType.Anniversary, LabelType.Assistant
                vType = vLabelType.vCardLabelVOICE
            Case LabelType.Spouse
                vType = vLabelType.vCardLabelSPOUSE
            Case LabelType.IPhone
                vType = vLabelType.vCardLabelIPHONE
            Case LabelType.Home
                vType = vLabelType.vCardLabelHOME
            Case LabelType.HomeFAX
                vType = vLabelType.vCardLabelHOME Or vLabelType.vCardLabelFAX
            Case LabelType.HomePage
                vType = vLabelType.vCardLabelHOME Or vLabelType.vCardLabelHOMEPAGE
            Case LabelType.OtherPhone, LabelType.Other
                vType = vLabelType.vCardLabelOTHER
            Case LabelType.Pager
                vType = vLabelType.vCardLabelPAGER

            ' Any label not listed here is also written as VOICE.
            Case Else
                vType = vLabelType.vCardLabelVOICE
                Exit Select

        End Select

        Return vType

    End Function

    ''' <summary>
    ''' Turns vCard label flags back into a device label by testing flags in a fixed priority order,
    ''' where the first match wins. A label for which DetectTextContainsKey returns a positive value
    ''' is always reported as Other, before any flag is looked at.
    ''' </summary>
    Public Shared Function ChangeTypeFromvCard(type As Welmero.CoreFoundation.vLabelType, strLabel As String, Optional blnCheckIsHomePage As Boolean = False) As Welmero.Device.LabelType
        If DetectTextContainsKey(strLabel) > 0 Then
            Return LabelType.Other
        End If

        ' IPHONE is tested first, so it wins over every other flag set on the same value.
        If ((CLng(type) And vLabelType.vCardLabelIPHONE) = vLabelType.vCardLabelIPHONE) Then
            Return LabelType.IPhone
        End If

        ' HOME is checked before WORK, so a value carrying both flags is reported as a home label.
        If ((CLng(type) And vLabelType.vCardLabelHOME) = vLabelType.vCardLabelHOME) Then
            '传真
            If ((CLng(type) And vLabelType.vCardLabelFAX) = vLabelType.vCardLabelFAX) Then
                Return LabelType.HomeFAX
            End If
            ' ChangeTypeTovCard writes HomePage as HOME Or HOMEPAGE. With blnCheckIsHomePage
            ' False, that value comes back as Home. Callers must pass True to get HomePage.
            If blnCheckIsHomePage AndAlso ((CLng(type) And vLabelType.vCardLabelHOMEPAGE) = vLabelType.vCardLabelHOMEPAGE) Then
                Return LabelType.HomePage
            End If
            Return LabelType.Home
        End If

        '公司
        If ((CLng(type) And vLabelType.vCardLabelWORK) = vLabelType.vCardLabelWORK) Then
            '传真
            If ((CLng(type) And vLabelType.vCardLabelFAX) = vLabelType.vCardLabelFAX) Then
                Return LabelType.CompanyFAX
            End If
            Return LabelType.Company
        End If

        '电话
        If ((CLng(type) And vLabelType.vCardLabelPAGER) = vLabelType.vCardLabelPAGER) Then
            Return LabelType.Pager
        End If
        If ((CLng(type) And vLabelType.vCardLabelCELL) = vLabelType.vCardLabelCELL) Then
            Return LabelType.MobilePhone
        End If
        If ((CLng(type) And vLabelType.vCardLabelMAIN) = vLabelType.vCardLabelMAIN) Then
            Return LabelType.CompanyMainPhone
        End If

        If ((CLng(type) And vLabelType.vCardLabelFATHER) = vLabelType.vCardLabelFATHER) Then
            Return LabelType.Father
        End If
        If ((CLng(type) And vLabelType.vCardLabelMOTHER) = vLabelType.vCardLabelMOTHER) Then
            Return LabelType.Mother
        End If
        If ((CLng(type) And vLabelType.vCardLabelPARENT) = vLabelType.vCardLabelPARENT) Then
            Return LabelType.Parent
        End If
        If ((CLng(type) And vLabelType.vCardLabelBROTHER) = vLabelType.vCardLabelBROTHER) Then
            Return LabelType.Brother
        End If
        If ((CLng(type) And vLabelType.vCardLabelSISTER) = vLabelType.vCardLabelSISTER) Then
            Return LabelType.Sister
        End If
        If ((CLng(type) And vLabelType.vCardLabelCHILD) = vLabelType.vCardLabelCHILD) Then
            Return LabelType.Child
        End If
        If ((CLng(type) And vLabelType.vCardLabelFRIEND) = vLabelType.vCardLabelFRIEND) Then
            Return LabelType.Friend
        End If
        If ((CLng(type) And vLabelType.vCardLabelSPOUSE) = vLabelType.vCardLabelSPOUSE) Then
            Return LabelType.Spouse
        End If
        If ((CLng(type) And vLabelType.vCardLabelPARTNER) = vLabelType.vCardLabelPARTNER) Then
            Return LabelType.Partner
        End If
        If ((CLng(type) And vLabelType.vCardLabelMANAGER) = vLabelType.vCardLabelMANAGER) Then
            Return LabelType.Manager
        End If

        ' VOICE comes after every specific label, so it acts as the generic phone fallback.
        If ((CLng(type) And vLabelType.vCardLabelVOICE) = vLabelType.vCardLabelVOICE) Then
            Return LabelType.Voice
        End If

        ' This test uses equality rather than a bit test, so only a bare HOMEPAGE value matches
        ' here. HOMEPAGE combined with HOME was already handled above.
        If (type = vLabelType.vCardLabelHOMEPAGE) Then
            Return LabelType.HomePage
        End If

        ' Any value that matches no flag above, including zero, ends up as Other.
        Return LabelType.Other
    End Function

    ''' <summary>
    ''' Maps a vCard IM service to the device's IM service. Any service not listed becomes Custom,
    ''' so vIMType.Other comes back as Custom.
    ''' </summary>
    Public Shared Function ChangeIMType(type As Welmero.CoreFoundation.vIMType) As Welmero.Device.IMType
        Dim imType As Welmero.Device.IMType = Welmero.Device.IMType.AIM
        Select Case type
            Case vIMType.GaduGadu
                imType = Welmero.Device.IMType.GaduGadu
            Case vIMType.ICQ
                imType = Welmero.Device.IMType.ICQ
            Case vIMType.Jabber
                imType = Welmero.Device.IMType.Jabber
            Case vIMType.GoogleTalk
                imType = Welmero.Device.IMType.GoogleTalk
            Case vIMType.QQ
                imType = Welmero.Device.IMType.QQ
            Case vIMType.MSN
                imType = Welmero.Device.IMType.MSN
            Case vIMType.Yahoo
                imType = Welmero.Device.IMType.Yahoo
            Case vIMType.Facebook
                imType = Welmero.Device.IMType.Facebook
            Case vIMType.AIM
                imType = Welmero.Device.IMType.AIM
            Case vIMType.Skype
                imType = Welmero.Device.IMType.Skype
            Case Else
                imType = Welmero.Device.IMType.Custom
        End Select
        Return imType
    End Function

    ''' <summary>
    ''' Maps a device IM service to the vCard IM service. Custom and any unlisted service become
    ''' Other, which the overload above turns back into Custom.
    ''' </summary>
    Public Shared Function ChangeIMType(type As Welmero.Device.IMType) As Welmero.CoreFoundation.vIMType
        Dim vType As Welmero.CoreFoundation.vIMType = vIMType.AIM
        Select Case type
            Case Welmero.Device.IMType.Yahoo
                vType = vIMType.Yahoo
            Case Welmero.Device.IMType.MSN
                vType = vIMType.MSN
            Case Welmero.Device.IMType.GaduGadu
                vType = vIMType.GaduGadu
            Case Welmero.Device.IMType.AIM
                vType = vIMType.AIM
            Case Welmero.Device.IMType.Skype
                vType = vIMType.Skype
            Case Welmero.Device.IMType.Jabber
                vType = vIMType.Jabber
            Case Welmero.Device.IMType.GoogleTalk
                vType = vIMType.GoogleTalk
            Case Welmero.Device.IMType.QQ
                vType = vIMType.QQ
            Case Welmero.Device.IMType.Facebook
                vType = vIMType.Facebook
            Case Welmero.Device.IMType.ICQ
                vType = vIMType.ICQ
            Case Else
                vType = vIMType.Other
        End Select
        Return vType
    End Function

#Region "导出vCard"
    ''' <summary>
    ''' Writes one .vcf file per contact into strSavePath. contactDB supplies the groups used for
    ''' the category line.
    ''' </summary>
    Public Shared Sub ExportTovCard(ByVal strSavePath As String, ByVal listContact As List(Of Contact), contactDB As Welmero.Device.iPhoneContact)
        Dim itemCard As vCard
        Dim filename As String
        Dim outputpath As String
        For Each contact As Contact In listContact
            ' Each contact has its own Try, so an exception on one contact is logged and that
            ' contact gets no file, while the rest are still exported.
            Try
                itemCard = New vCard()

                'Category 取得标签
                Dim cate As String = String.Empty
                ' Every group whose Members include the contact's Identifier adds its name
                ' followed by a comma. For example, groups "Work" and "Family" give "Work,Family,"
                ' before the trim.
                For Each Group As ContactGroup In contactDB.Groups

                    If Group.Members.Contains(contact.Identifier) Then
                        cate = (cate + (Group.Name & ","))
                    End If

                Next
                ' Category is set only when at least one group matched, which leaves contacts with
                ' no group without a category.
                If (cate.Length > 0) Then
                    cate = cate.TrimEnd(New Char() {","})

                    itemCard.Category = cate
                End If

                itemCard.Items.Add(New vName(contact.LastName, contact.FirstName, contact.MiddleName, contact.Prefix, contact.Suffix))
                ' The format has no {4} placeholder, so MiddleName does not appear in FullName.
                ' With an empty prefix and suffix, LastName "Li" and FirstName "Wei" give " Li,
                ' Wei ".
                itemCard.FullName = String.Format("{0} {1}, {2} {3}", contact.Prefix, contact.LastName, contact.FirstName, contact.Suffix, contact.MiddleName)
                If (contact.NickName.Length > 0) Then
                    itemCard.NickNames.Add(contact.NickName)
                End If

                If (contact.FirstNamePinyin.Length > 0) Then
                    ' Phonetic names are written as extension properties with an empty parameter
                    ' dictionary, and only when they are non-empty.
                    itemCard.Items.Add("X-PHONETIC-FIRST-NAME", String.Empty, contact.FirstNamePinyin, True, New Dictionary(Of String, String))
                End If
                If (contact.LastNamePinyin.Length > 0) Then
                    itemCard.Items.Add("X-PHONETIC-LAST-NAME", String.Empty, contact.LastNamePinyin, True, New Dictionary(Of String, String))
                End If
                ' The organization entry is added when either the company or the department has
                ' text, so one of them may be empty.
                If (contact.CompanyName.Length > 0 OrElse contact.Department.Length > 0) Then
                    itemCard.Items.Add(New vOrganization(contact.CompanyName, contact.Department))
                End If

                If (contact.JobTitle.Length > 0) Then
                    itemCard.Title = contact.JobTitle
                End If
                Dim item As ContactItem
                For Each item In contact.Emails
                    ' Each email, phone, address, URL, date, IM and related entry keeps its own
                    ' label text next to the mapped vCard flags.
                    itemCard.Emails.Add(item.Value, ContactHelper.ChangeTypeTovCard(item.LabelType), item.Label)
                Next
                For Each item In contact.PhoneNumbers
                    itemCard.PhoneNumbers.Add(item.Value, ContactHelper.ChangeTypeTovCard(item.LabelType), item.Label)
                Next
                Dim itemAddress As AddressItem
                For Each itemAddress In contact.Addresses
                    itemCard.Addresses.Add(ContactHelper.ChangeTypeTovCard(itemAddress.LabelType), itemAddress.Label, String.Empty, String.Empty, itemAddress.Street, itemAddress.City, itemAddress.Province, itemAddress.PostalCode, itemAddress.Country, itemAddress.CountryCode)
                Next
                For Each item In contact.URLs
                    itemCard.Urls.Add(item.Value, ContactHelper.ChangeTypeTovCard(item.LabelType), item.Label)
                Next
                ' DateTime.MinValue marks a contact with no birthday, so nothing is written in
                ' that case.
                If (contact.Birthday <> DateTime.MinValue) Then

                    itemCard.Birthday = contact.Birthday
                End If

                itemCard.Photo = contact.Photo
                For Each item In contact.Dates
                    ' CDate throws on a value it cannot convert to a date. The Catch below then
                    ' drops the whole contact.
                    itemCard.Dates.Add(CDate(item.Value), ContactHelper.ChangeTypeTovCard(item.LabelType), item.Label)
                Next
                Dim im As IMItem
                For Each im In contact.IMs
                    ' The IM service and the label are mapped separately, through ChangeIMType and
                    ' ChangeTypeTovCard.
                    itemCard.IMs.Add(im.Value, ContactHelper.ChangeIMType(im.IMType), ContactHelper.ChangeTypeTovCard(im.LabelType), im.Label)
                Next
                For Each item In contact.Relateds
                    itemCard.Relateds.Add(item.Value, ContactHelper.ChangeTypeTovCard(item.LabelType), item.Label)
                Next

                If (contact.Notes.Length > 0) Then
                    itemCard.Note = New vNote(contact.Notes, itemCard)
                End If
                ' Trim removes the spaces that FullName picks up from an empty prefix or suffix,
                ' so " Li, Wei " becomes "Li, Wei.vcf".
                filename = Common.ReplaceWinIllegalName(itemCard.FullName).Trim & ".vcf"
                ' Contacts with the same name in one export get " (1)", " (2)" and so on, because
                ' each earlier file is already on disk when the next name is chosen.
                outputpath = ContactHelper.GetAvailableFilename(strSavePath, filename)
                itemCard.ToFile(outputpath)
            Catch exception As Exception
                ' Only the exception text is logged, and the caller is not told that the contact
                ' was skipped.
                Common.Log(exception.ToString())
            End Try
        Next
    End Sub
#End Region

End Class
End Namespace
