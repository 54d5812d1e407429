' Turns phone contacts into vCard objects, writes each one to its own file, and maps label and IM
' types between the device enumerations and the vCard enumerations in both directions.
' ExportTovCard drives the export. For each contact it gathers group names into a category and
' copies the name, organization and item lists, converting types through ChangeTypeTovCard and
' ChangeIMType. It then asks GetVcfFilePath for a name that no existing file uses.
' ChangeTypeFromvCard and the vIMType overload of ChangeIMType map in the reverse direction and
' are not called in this file. All methods are Shared and keep no state between calls.
Imports System.IO
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
    Partial Public Class ContactHelper

        ''' <summary>
        ''' Finds a free name by probing the folder and inserting a counter before the extension.
        ''' For example, if "Ann.vcf" and "Ann (1).vcf" both exist, the result is "Ann (2).vcf".
        ''' Nothing is created here, so the name is free only until something else writes to that
        ''' path.
        ''' </summary>
        Private Shared Function GetVcfFilePath(ByVal strBackupPath As String, ByVal strSourceVCard As String) As String

            Dim strOldFileName As String
            Dim strVcfPath As String = String.Empty
            Dim intSameCount As Integer = 0

            strOldFileName = String.Empty
            ' The loop ends only when a candidate path does not exist. With a count of zero the
            ' source name is used unchanged.
            While True
                If intSameCount > 0 Then
                    strOldFileName = $"{Path.GetFileNameWithoutExtension(strSourceVCard)} ({intSameCount}){Path.GetExtension(strSourceVCard)}"
                Else
                    strOldFileName = strSourceVCard
                End If

                strVcfPath = Path.Combine(strBackupPath, strOldFileName)
                If IO.File.Exists(strVcfPath) Then
                    intSameCount += 1
                Else

                    Exit While

                End If
            End While

            Return strVcfPath

        End Function

        ''' <summary>
        ''' Some device labels have no single vCard flag and become combined flags, such as Work Or
        ''' Fax and Home Or HomePage. Custom folds into Other, which is why ExportTovCard passes the
        ''' item's own label text alongside the mapped type.
        ''' </summary>
        Public Shared Function ChangeTypeTovCard(ByVal [type] As LabelType) As vLabelType
            Select Case [type]
                Case LabelType.Mobile
                    Return vLabelType.Cell
                Case LabelType.Main
                    Return vLabelType.Main
                Case LabelType.Car
                    Return vLabelType.Car
                Case LabelType.Other, LabelType.Custom
                    Return vLabelType.Other
                Case LabelType.Pager
                    Return vLabelType.Pager
                Case LabelType.Work
                    Return vLabelType.Work
                Case LabelType.WorkFax
                    Return vLabelType.Work Or vLabelType.Fax
                Case LabelType.Mms
                    Return vLabelType.Mms
                Case LabelType.Callback
                    Return vLabelType.Callback
                Case LabelType.Telex
                    Return vLabelType.Telex
                Case LabelType.Isdn
                    Return vLabelType.Isdn
                Case LabelType.Assistant
                    Return vLabelType.Assistant
                Case LabelType.CompanyMain
                    Return vLabelType.CompanyMain
                Case LabelType.Radio
                    Return vLabelType.Radio
                Case LabelType.Preferred
                    Return vLabelType.Pref
                Case LabelType.Home
                    Return vLabelType.Home
                Case LabelType.HomeFax
                    Return vLabelType.Home Or vLabelType.Fax
                Case LabelType.HomePage
                    Return vLabelType.Home Or vLabelType.HomePage
                Case LabelType.IPhone
                    Return vLabelType.IPhone
                Case LabelType.OtherFax
                    Return vLabelType.OtherFax
                ' Any label not listed above, including values added to LabelType later, is
                ' exported as Internet.
                Case Else
                    Return vLabelType.Internet
            End Select
        End Function

        ''' <summary>
        ''' The vCard type is a flag set, so the order of the tests decides the result, and the
        ''' first matching flag wins. Any non-empty strLabel returns Custom whatever the flags are.
        ''' strLabel must not be Nothing, because its Length is read.
        ''' </summary>
        Public Shared Function ChangeTypeFromvCard(ByVal [type] As vLabelType, ByVal strLabel As String, Optional ByVal blnCheckIsHomePage As Boolean = False) As LabelType

            If strLabel.Length > 0 Then
                Return LabelType.Custom
            End If

            ' Pref is tested before everything else, so a set such as Pref Or Home comes back as
            ' Preferred, not Home.
            If ([type] And vLabelType.Pref) = vLabelType.Pref Then
                Return LabelType.Preferred
            End If

            ' Round trip: ChangeTypeTovCard(HomePage) gives Home Or HomePage. Reading that back
            ' returns Home unless blnCheckIsHomePage is True, in which case it returns HomePage.
            ' Home Or Fax always returns HomeFax.
            If ([type] And vLabelType.Home) = vLabelType.Home Then
                If ([type] And vLabelType.Fax) = vLabelType.Fax Then
                    Return LabelType.HomeFax
                End If
                If blnCheckIsHomePage AndAlso ([type] And vLabelType.HomePage) = vLabelType.HomePage Then
                    Return LabelType.HomePage
                End If
                Return LabelType.Home
            End If

            ' Work is reached only when Home is absent, so Home Or Work resolves to Home.
            If ([type] And vLabelType.Work) = vLabelType.Work Then
                If ([type] And vLabelType.Fax) = vLabelType.Fax Then
                    Return LabelType.WorkFax
                End If
                Return LabelType.Work
            End If

            If ([type] And vLabelType.Pager) = vLabelType.Pager Then
                Return LabelType.Pager
            End If
            If ([type] And vLabelType.Cell) = vLabelType.Cell Then
                Return LabelType.Mobile
            End If
            If ([type] And vLabelType.Main) = vLabelType.Main Then
                Return LabelType.Main
            End If
            If ([type] And vLabelType.IPhone) = vLabelType.IPhone Then
                Return LabelType.IPhone
            End If
            If ([type] And vLabelType.OtherFax) = vLabelType.OtherFax Then
                Return LabelType.OtherFax
            End If
            If ([type] And vLabelType.Assistant) = vLabelType.Assistant Then
                Return LabelType.Assistant
            End If
            If ([type] And vLabelType.CompanyMain) = vLabelType.CompanyMain Then
                Return LabelType.CompanyMain
            End If
            If ([type] And vLabelType.Radio) = vLabelType.Radio Then
                Return LabelType.Radio
            End If
            If ([type] And vLabelType.Car) = vLabelType.Car Then
                Return LabelType.Car
            End If
            If ([type] And vLabelType.Telex) = vLabelType.Telex Then
                Return LabelType.Telex
            End If
            If ([type] And vLabelType.Isdn) = vLabelType.Isdn Then
                Return LabelType.Isdn
            End If
            If ([type] And vLabelType.Callback) = vLabelType.Callback Then
                Return LabelType.Callback
            End If
            If ([type] And vLabelType.Mms) = vLabelType.Mms Then
                Return LabelType.Mms
            End If
            If ([type] And vLabelType.Internet) = vLabelType.Internet Then
                Return LabelType.Internet
            End If
            ' This is an equality test, not a mask, so it matches HomePage standing alone. A
            ' HomePage flag combined with Home was already handled above.
            If [type] = vLabelType.HomePage Then
                Return LabelType.HomePage
            End If

            ' A flag set that matches none of the tests falls back to Custom.
            Return LabelType.Custom
        End Function

        ''' <summary>
        ''' Maps a vCard IM type to the device IM type. Any vIMType not listed, such as Other,
        ''' becomes Custom.
        ''' </summary>
        Public Shared Function ChangeIMType(ByVal [type] As vIMType) As IMType
            Select Case [type]
                Case vIMType.AIM
                    Return IMType.Aim
                Case vIMType.ICQ
                    Return IMType.ICQ
                Case vIMType.Jabber
                    Return IMType.Jabber
                Case vIMType.MSN
                    Return IMType.Msn
                Case vIMType.Yahoo
                    Return IMType.Yahoo
                Case vIMType.QQ
                    Return IMType.QQ
                Case vIMType.Skype
                    Return IMType.Skype
                Case vIMType.Google
                    Return IMType.Google
                Case vIMType.Facebook
                    Return IMType.Facebook
                Case vIMType.Unknown
                    Return IMType.Unknown
                Case Else
                    Return IMType.Custom
            End Select
        End Function

        ''' <summary>
        ''' Reverse IM mapping. Custom and any unlisted IMType become Other, so IMType.Custom
        ''' round-trips as Custom to Other and back to Custom.
        ''' </summary>
        Public Shared Function ChangeIMType(ByVal [type] As IMType) As vIMType
            Select Case [type]
                Case IMType.QQ
                    Return vIMType.QQ
                Case IMType.Unknown
                    Return vIMType.Unknown
                Case IMType.Facebook
                    Return vIMType.Facebook
                Case IMType.Msn
                    Return vIMType.MSN
                Case IMType.Jabber
                    Return vIMType.Jabber
                Case IMType.ICQ
                    Return vIMType.ICQ
                Case IMType.Yahoo
                    Return vIMType.Yahoo
                Case IMType.Aim
                    Return vIMType.AIM
                Case IMType.Google
                    Return vIMType.Google
                Case IMType.Skype
                    Return vIMType.Skype
                Case Else
                    Return vIMType.Other
            End Select
        End Function

        ''' <summary>
        ''' Writes one file per contact into strSavePath. A contact whose conversion or write throws
        ''' is skipped with a log line and the loop goes on, so a failure leaves no file for that contact.
        ''' </summary>
        Public Shared Sub ExportTovCard(ByVal strSavePath As String, ByVal listContact As List(Of Contact), ByVal contactDB As iPhoneContact)
            ' contactDB.Groups is scanned again for every contact, so the cost grows with contacts
            ' times groups.
            For Each e As Contact In listContact
                Try
                    Dim d As New vCard()
                    Dim value As String = String.Empty

                    ' Membership is decided by the contact's Identifier. Each matching group name
                    ' is appended followed by string-table entry 4766, and the TrimEnd below
                    ' strips only trailing commas.
                    For Each group As ContactGroup In contactDB.Groups
                        If group.Members.Contains(e.Identifier) Then
                            value = value + group.Name + StringTable.GetString(4766)
                        End If
                    Next

                    ' A contact that belongs to no group gets no Category at all.
                    If value.Length > 0 Then
                        value = value.TrimEnd(New Char() {","c})
                        d.Category = value
                    End If

                    d.Items.Add(New vName(e.LastName, e.FirstName, e.MiddleName, e.Prefix, e.Suffix))
                    ' The template from entry 4772 receives, in order, Prefix, LastName,
                    ' FirstName, Suffix and MiddleName. FullName also becomes the file name
                    ' further down, so changing the template renames the exported files.
                    d.FullName = String.Format(StringTable.GetString(4772), e.Prefix, e.LastName, e.FirstName, e.Suffix, e.MiddleName)

                    If e.NickName.Length > 0 Then
                        d.NickNames.Add(e.NickName)
                    End If

                    If e.FirstNamePinyin.Length > 0 Then
                        ' The pinyin readings are added as extra named items with an empty group
                        ' and no parameters, next to the structured name.
                        d.Items.Add(StringTable.GetString(4814), String.Empty, e.FirstNamePinyin, True, New Dictionary(Of String, String)())
                    End If

                    If e.LastNamePinyin.Length > 0 Then
                        d.Items.Add(StringTable.GetString(4856), String.Empty, e.LastNamePinyin, True, New Dictionary(Of String, String)())
                    End If

                    ' An organization item is written when either the company or the department is
                    ' present, and the missing part is passed as an empty string.
                    If e.CompanyName.Length > 0 OrElse e.Department.Length > 0 Then
                        d.Items.Add(New vOrganization(e.CompanyName, e.Department))
                    End If

                    If e.JobTitle.Length > 0 Then
                        d.Title = e.JobTitle
                    End If

                    ' Each item passes its own label text with the mapped type, so custom labels,
                    ' which map to Other, keep their wording.
                    For Each item As ContactItem In e.Emails
                        d.Emails.Add(item.Value, ChangeTypeTovCard(item.LabelType), item.Label)
                    Next

                    For Each item As ContactItem In e.PhoneNumbers
                        d.PhoneNumbers.Add(item.Value, ChangeTypeTovCard(item.LabelType), item.Label)
                    Next

                    For Each address As AddressItem In e.Addresses
                        d.Addresses.Add(ChangeTypeTovCard(address.LabelType), address.Label, String.Empty, String.Empty, address.Street, address.City, address.Province, address.PostalCode, address.Country, address.CountryCode)
                    Next

                    For Each item As ContactItem In e.URLs
                        d.Urls.Add(item.Value, ChangeTypeTovCard(item.LabelType), item.Label)
                    Next

                    ' DateTime.MinValue stands for "no birthday", so no birthday property is set
                    ' in that case.
                    If e.Birthday <> DateTime.MinValue Then
                        d.Birthday = e.Birthday
                    End If

                    d.Photo = e.Photo

                    For Each element As ContactItem In e.Dates
                        ' CDate parses the stored text. An unparseable date throws, and the catch
                        ' below then skips the whole contact without writing its file.
                        d.Dates.Add(CDate(element.Value), ChangeTypeTovCard(element.LabelType), element.Label)
                    Next

                    For Each item As IMItem In e.IMs
                        d.IMs.Add(item.Value, ChangeIMType(item.IMType), ChangeTypeTovCard(item.LabelType), item.Label)
                    Next

                    For Each item As ContactItem In e.Relateds
                        d.Relateds.Add(item.Value, ChangeTypeTovCard(item.LabelType), item.Label)
                    Next

                    If e.Notes.Length > 0 Then
                        ' The note is built only when there is note text, and the vNote is given
                        ' the card it belongs to.
                        d.Note = New vNote(e.Notes, d)
                    End If

                    ' Characters illegal in Windows names are replaced in the full name, which is
                    ' then trimmed and given the extension from entry 4896. Two contacts with the
                    ' same formatted name become "X" plus the extension and "X (1)" plus the
                    ' extension.
                    Dim part As String = GetVcfFilePath(strSavePath, Common.ReplaceWinIllegalName(d.FullName).Trim() + StringTable.GetString(4896))
                    d.ToFile(part)
                Catch ex As Exception
                    Common.Log(ex.ToString())
                End Try
            Next
        End Sub

    End Class
End Namespace
