' Builds a Contact from a late-bound source object by reading its named fields, then scans its
' vCard text for more entries. Phones, emails, web pages, dates and addresses are first taken from
' fixed properties, and each non-empty one gets a fixed LabelType. The vCard text is then read
' line by line, and recognised properties add further items with labels parsed from their
' parameters. Lines it does not recognise are collected and appended to the contact's Notes. Items
' taken from the vCard come after the ones from the named fields, and nothing compares the two
' groups.
Imports System.IO
Imports System.Text
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
    Partial Public Class ContactHelper
        ''' <summary>
        ''' Members of e are resolved at run time, so a missing member or an unconvertible value
        ''' throws here. Only the null input has a guarded path, and it returns Nothing.
        ''' </summary>
        Private Shared Function ConvertToContact(ByVal e As Object) As Contact
            Dim iMan As Contact '新联系人
            Dim iMNotes As StringBuilder '备注
            Dim iPhotoFile As String
            Dim iVCard As String
            Dim iVCardReader As StreamReader
            Dim iVCardStr() As String
            Dim iVCardContent() As String
            ' Holds the parameters parsed from the current vCard line under the keys TYPE,
            ' SERVICE-TYPE and LABEL. It is rebuilt with defaults on every line, so parameters
            ' from one line never carry over to the next.
            Dim iHasItem As Dictionary(Of String, Object)
            Dim iVCardItem() As String
            Dim iVIk As String
            Dim iSyncItemType As String
            Dim iAddressInfo() As String
            Dim iAddressInfoTemp() As String
            Dim i As Integer
            Dim j As Integer

            If e Is Nothing Then
                Return Nothing
            End If

            iMan = New Contact
            ' Every item built below is also marked ChangeType.None, so a freshly converted
            ' contact starts with nothing pending.
            iMan.ChangeType = ChangeType.None
            iMan.LastName = CStr(e.LastName)
            iMan.FirstName = CStr(e.FirstName)
            iMan.MiddleName = CStr(e.MiddleName)
            iMan.Suffix = CStr(e.Suffix)
            ' The source's Title property feeds Prefix, not JobTitle.
            iMan.Prefix = CStr(e.Title)
            iMan.Nickname = CStr(e.NickName)
            iMan.Organization = CStr(e.CompanyName)
            iMan.Department = CStr(e.Department)
            iMan.JobTitle = CStr(e.JobTitle)

            '生日
            If CDate(e.Birthday) <> CDate("4501-1-1") Then
                ' The birthday is copied only when it differs from the fixed date 4501-1-1. A
                ' value equal to that date leaves Birthday untouched.
                iMan.Birthday = CDate(e.Birthday)
            End If

            '照片
            If CBool(e.HasPicture) Then
                ' The first attachment is saved to a temporary file and loaded as the photo. Any
                ' failure in these three steps is swallowed, and Photo then keeps whatever value
                ' it already had.
                Try
                    iPhotoFile = Utils.GetTempFile
                    e.Attachments(1).SaveAsFile(iPhotoFile)
                    iMan.Photo = Common.ImageFromFile(iPhotoFile)
                Catch
                End Try
            End If

            '纪念日
            If CDate(e.Anniversary) <> CDate("4501-1-1") Then
                Dim iDate As ContactItem = New ContactItem
                iDate.ChangeType = ChangeType.None
                iDate.LabelType = LabelType.纪念日
                ' The date is stored as text through ToString, so its format follows the current
                ' culture rather than a fixed pattern.
                iDate.Value = e.Anniversary.ToString
                iMan.Dates.Add(iDate)
            End If

            '电话
            If Not String.IsNullOrEmpty(CStr(e.PrimaryTelephoneNumber)) Then
                ' Each phone property is checked in a fixed order, and that order becomes the
                ' order of PhoneNumbers. IsNullOrEmpty covers both a Nothing and an empty value.
                ' Several source fields share a label: Home and Home2 both map to 家庭, and car,
                ' other, assistant, callback, other fax, radio, ISDN and telex all map to 其他.
                Dim iPhone As ContactItem = New ContactItem
                iPhone.ChangeType = ChangeType.None
                iPhone.LabelType = LabelType.主要
                iPhone.Value = CStr(e.PrimaryTelephoneNumber)
                iMan.PhoneNumbers.Add(iPhone)
            End If
            If Not String.IsNullOrEmpty(CStr(e.MobileTelephoneNumber)) Then
                Dim iPhone As ContactItem = New ContactItem
                iPhone.ChangeType = ChangeType.None
                iPhone.LabelType = LabelType.手机
                iPhone.Value = CStr(e.MobileTelephoneNumber)
                iMan.PhoneNumbers.Add(iPhone)
            End If
            If Not String.IsNullOrEmpty(CStr(e.HomeTelephoneNumber)) Then
                Dim iPhone As ContactItem = New ContactItem
                iPhone.ChangeType = ChangeType.None
                iPhone.LabelType = LabelType.家庭
                iPhone.Value = CStr(e.HomeTelephoneNumber)
                iMan.PhoneNumbers.Add(iPhone)
            End If
            If Not String.IsNullOrEmpty(CStr(e.Home2TelephoneNumber)) Then
                Dim iPhone As ContactItem = New ContactItem
                iPhone.ChangeType = ChangeType.None
                iPhone.LabelType = LabelType.家庭
                iPhone.Value = CStr(e.Home2TelephoneNumber)
                iMan.PhoneNumbers.Add(iPhone)
            End If
            If Not String.IsNullOrEmpty(CStr(e.CarTelephoneNumber)) Then
                Dim iPhone As ContactItem = New ContactItem
                iPhone.ChangeType = ChangeType.None
                iPhone.LabelType = LabelType.其他
                iPhone.Value = CStr(e.CarTelephoneNumber)
                iMan.PhoneNumbers.Add(iPhone)
            End If
            If Not String.IsNullOrEmpty(CStr(e.OtherTelephoneNumber)) Then
                Dim iPhone As ContactItem = New ContactItem
                iPhone.ChangeType = ChangeType.None
                iPhone.LabelType = LabelType.其他
                iPhone.Value = CStr(e.OtherTelephoneNumber)
                iMan.PhoneNumbers.Add(iPhone)
            End If
            If Not String.IsNullOrEmpty(CStr(e.BusinessTelephoneNumber)) Then
                Dim iPhone As ContactItem = New ContactItem
                iPhone.ChangeType = ChangeType.None
                iPhone.LabelType = LabelType.工作
                iPhone.Value = CStr(e.BusinessTelephoneNumber)
                iMan.PhoneNumbers.Add(iPhone)
            End If
            If Not String.IsNullOrEmpty(CStr(e.BusinessFaxNumber)) Then
                Dim iPhone As ContactItem = New ContactItem
                iPhone.ChangeType = ChangeType.None
                iPhone.LabelType = LabelType.工作传真
                iPhone.Value = CStr(e.BusinessFaxNumber)
                iMan.PhoneNumbers.Add(iPhone)
            End If
            If Not String.IsNullOrEmpty(CStr(e.Business2TelephoneNumber)) Then
                Dim iPhone As ContactItem = New ContactItem
                iPhone.ChangeType = ChangeType.None
                iPhone.LabelType = LabelType.工作
                iPhone.Value = CStr(e.Business2TelephoneNumber)
                iMan.PhoneNumbers.Add(iPhone)
            End If
            If Not String.IsNullOrEmpty(CStr(e.AssistantTelephoneNumber)) Then
                Dim iPhone As ContactItem = New ContactItem
                iPhone.ChangeType = ChangeType.None
                iPhone.LabelType = LabelType.其他
                iPhone.Value = CStr(e.AssistantTelephoneNumber)
                iMan.PhoneNumbers.Add(iPhone)
            End If
            If Not String.IsNullOrEmpty(CStr(e.CompanyMainTelephoneNumber)) Then
                Dim iPhone As ContactItem = New ContactItem
                iPhone.ChangeType = ChangeType.None
                iPhone.LabelType = LabelType.公司主线
                iPhone.Value = CStr(e.CompanyMainTelephoneNumber)
                iMan.PhoneNumbers.Add(iPhone)
            End If
            If Not String.IsNullOrEmpty(CStr(e.CallbackTelephoneNumber)) Then
                Dim iPhone As ContactItem = New ContactItem
                iPhone.ChangeType = ChangeType.None
                iPhone.LabelType = LabelType.其他
                iPhone.Value = CStr(e.CallbackTelephoneNumber)
                iMan.PhoneNumbers.Add(iPhone)
            End If
            If Not String.IsNullOrEmpty(CStr(e.HomeFaxNumber)) Then
                Dim iPhone As ContactItem = New ContactItem
                iPhone.ChangeType = ChangeType.None
                iPhone.LabelType = LabelType.家庭传真
                iPhone.Value = CStr(e.HomeFaxNumber)
                iMan.PhoneNumbers.Add(iPhone)
            End If
            If Not String.IsNullOrEmpty(CStr(e.PagerNumber)) Then
                Dim iPhone As ContactItem = New ContactItem
                iPhone.ChangeType = ChangeType.None
                iPhone.LabelType = LabelType.寻呼机
                iPhone.Value = CStr(e.PagerNumber)
                iMan.PhoneNumbers.Add(iPhone)
            End If
            If Not String.IsNullOrEmpty(CStr(e.OtherFaxNumber)) Then
                Dim iPhone As ContactItem = New ContactItem
                iPhone.ChangeType = ChangeType.None
                iPhone.LabelType = LabelType.其他
                iPhone.Value = CStr(e.OtherFaxNumber)
                iMan.PhoneNumbers.Add(iPhone)
            End If
            If Not String.IsNullOrEmpty(CStr(e.RadioTelephoneNumber)) Then
                Dim iPhone As ContactItem = New ContactItem
                iPhone.ChangeType = ChangeType.None
                iPhone.LabelType = LabelType.其他
                iPhone.Value = CStr(e.RadioTelephoneNumber)
                iMan.PhoneNumbers.Add(iPhone)
            End If
            If Not String.IsNullOrEmpty(CStr(e.ISDNNumber)) Then
                Dim iPhone As ContactItem = New ContactItem
                iPhone.ChangeType = ChangeType.None
                iPhone.LabelType = LabelType.其他
                iPhone.Value = CStr(e.ISDNNumber)
                iMan.PhoneNumbers.Add(iPhone)
            End If
            If Not String.IsNullOrEmpty(CStr(e.TelexNumber)) Then
                Dim iPhone As ContactItem = New ContactItem
                iPhone.ChangeType = ChangeType.None
                iPhone.LabelType = LabelType.其他
                iPhone.Value = CStr(e.TelexNumber)
                iMan.PhoneNumbers.Add(iPhone)
            End If

            '邮箱
            If Not String.IsNullOrEmpty(CStr(e.Email1Address)) Then
                ' The three email slots get fixed labels: slot 1 becomes 家庭, slot 2 becomes 工作 and
                ' slot 3 becomes 其他.
                Dim iEMail As ContactItem = New ContactItem
                iEMail.ChangeType = ChangeType.None
                iEMail.LabelType = LabelType.家庭
                iEMail.Value = CStr(e.Email1Address)
                iMan.Emails.Add(iEMail)
            End If
            If Not String.IsNullOrEmpty(CStr(e.Email2Address)) Then
                Dim iEMail As ContactItem = New ContactItem
                iEMail.ChangeType = ChangeType.None
                iEMail.LabelType = LabelType.工作
                iEMail.Value = CStr(e.Email2Address)
                iMan.Emails.Add(iEMail)
            End If
            If Not String.IsNullOrEmpty(CStr(e.Email3Address)) Then
                Dim iEMail As ContactItem = New ContactItem
                iEMail.ChangeType = ChangeType.None
                iEMail.LabelType = LabelType.其他
                iEMail.Value = CStr(e.Email3Address)
                iMan.Emails.Add(iEMail)
            End If

            '主页
            If Not String.IsNullOrEmpty(CStr(e.PersonalHomePage)) Then
                Dim iURL As ContactItem = New ContactItem
                iURL.ChangeType = ChangeType.None
                iURL.LabelType = LabelType.家庭
                iURL.Value = CStr(e.PersonalHomePage)
                iMan.URLs.Add(iURL)
            End If
            If Not String.IsNullOrEmpty(CStr(e.WebPage)) Then
                Dim iURL As ContactItem = New ContactItem
                iURL.ChangeType = ChangeType.None
                iURL.LabelType = LabelType.主页
                iURL.Value = CStr(e.WebPage)
                iMan.URLs.Add(iURL)
            End If
            ' The business home page is added only when WebPage is empty. When both are set, only
            ' WebPage appears in URLs.
            If Not String.IsNullOrEmpty(CStr(e.BusinessHomePage)) AndAlso String.IsNullOrEmpty(CStr(e.WebPage)) Then
                Dim iURL As ContactItem = New ContactItem
                iURL.ChangeType = ChangeType.None
                iURL.LabelType = LabelType.其他
                iURL.Value = CStr(e.BusinessHomePage)
                iMan.URLs.Add(iURL)
            End If

            '地址
            If Not String.IsNullOrEmpty(CStr(e.HomeAddressStreet)) OrElse Not String.IsNullOrEmpty(CStr(e.HomeAddressCity)) OrElse Not String.IsNullOrEmpty(CStr(e.HomeAddressState)) OrElse Not String.IsNullOrEmpty(CStr(e.HomeAddressPostalCode)) OrElse Not String.IsNullOrEmpty(CStr(e.HomeAddressCountry)) Then
                ' An address is added when any one of its five parts is non-empty. Parts that are
                ' empty are still copied, so for example a lone city produces an item with an
                ' empty street.
                Dim iAddress1 As AddressItem = New AddressItem
                iAddress1.ChangeType = ChangeType.None
                iAddress1.LabelType = LabelType.家庭
                ' Appending "" turns a Nothing street into an empty string before Replace is
                ' called. Replace turns the two-character text backslash-n into a real line feed.
                iAddress1.Street = CStr((e.HomeAddressStreet & "").Replace("\n", vbLf))
                iAddress1.City = CStr(e.HomeAddressCity)
                iAddress1.Province = CStr(e.HomeAddressState)
                iAddress1.PostalCode = CStr(e.HomeAddressPostalCode)
                iAddress1.Country = CStr(e.HomeAddressCountry)
                iMan.Addresses.Add(iAddress1)
            End If
            If Not String.IsNullOrEmpty(CStr(e.BusinessAddressStreet)) OrElse Not String.IsNullOrEmpty(CStr(e.BusinessAddressCity)) OrElse Not String.IsNullOrEmpty(CStr(e.BusinessAddressState)) OrElse Not String.IsNullOrEmpty(CStr(e.BusinessAddressPostalCode)) OrElse Not String.IsNullOrEmpty(CStr(e.BusinessAddressCountry)) Then
                Dim iAddress2 As AddressItem = New AddressItem
                iAddress2.ChangeType = ChangeType.None
                iAddress2.LabelType = LabelType.工作
                iAddress2.Street = CStr((e.BusinessAddressStreet & "").Replace("\n", vbLf))
                iAddress2.City = CStr(e.BusinessAddressCity)
                iAddress2.Province = CStr(e.BusinessAddressState)
                iAddress2.PostalCode = CStr(e.BusinessAddressPostalCode)
                iAddress2.Country = CStr(e.BusinessAddressCountry)
                iMan.Addresses.Add(iAddress2)
            End If
            If Not String.IsNullOrEmpty(CStr(e.OtherAddressStreet)) OrElse Not String.IsNullOrEmpty(CStr(e.OtherAddressCity)) OrElse Not String.IsNullOrEmpty(CStr(e.OtherAddressState)) OrElse Not String.IsNullOrEmpty(CStr(e.OtherAddressPostalCode)) OrElse Not String.IsNullOrEmpty(CStr(e.OtherAddressCountry)) Then
                Dim iAddress3 As AddressItem = New AddressItem
                iAddress3.ChangeType = ChangeType.None
                iAddress3.LabelType = LabelType.其他
                iAddress3.Street = CStr((e.OtherAddressStreet & "").Replace("\n", vbLf))
                iAddress3.City = CStr(e.OtherAddressCity)
                iAddress3.Province = CStr(e.OtherAddressState)
                iAddress3.PostalCode = CStr(e.OtherAddressPostalCode)
                iAddress3.Country = CStr(e.OtherAddressCountry)
                iMan.Addresses.Add(iAddress3)
            End If

            ' Collects every vCard line that no case below handles. These lines are appended to
            ' Notes at the end of the method.
            iMNotes = New StringBuilder

            '处理联系人的其它部件
            If Not String.IsNullOrEmpty(CStr(e.vCard)) Then
                ' The vCard text is encoded as UTF-8 into memory so that ReadLine can walk it line
                ' by line. ReadLine accepts CR, LF or CRLF as line breaks.
                iVCardReader = New StreamReader(New MemoryStream(CType(Encoding.UTF8.GetBytes(e.vCard), Byte())))
                iVCard = iVCardReader.ReadLine
                While iVCard IsNot Nothing
                    ' Splitting at the first colon only keeps any later colons inside the value.
                    ' For example, "URL:a:b" yields the name "URL" and the value "a:b".
                    iVCardStr = iVCard.Split(New Char() {":"c}, 2)
                    ' The whole name part, parameters included, is upper-cased and then split at
                    ' its first semicolon. For example, "tel;type=cell;type=pref" becomes {"TEL",
                    ' "TYPE=CELL;TYPE=PREF"}.
                    iVCardContent = iVCardStr(0).ToUpper.Split(New Char() {";"c}, 2)
                    iHasItem = New Dictionary(Of String, Object)
                    ' These defaults apply when a line carries no matching parameter: the label
                    ' type 其他, the IM service AIM and an empty custom label.
                    iHasItem.Add("TYPE", LabelType.其他)
                    iHasItem.Add("SERVICE-TYPE", IMType.AIM)
                    iHasItem.Add("LABEL", String.Empty)

                    If iVCardContent.Length = 2 Then
                        For Each iVIk In iVCardContent(1).Split(New Char() {";"c})
                            ' Only parameters of the exact form name=value are used. A bare
                            ' "PREF", or "A=B=C", which splits into three parts, is skipped.
                            iVCardItem = iVIk.Split(New Char() {"="c})
                            If iVCardItem.Length = 2 Then
                                iSyncItemType = iVCardItem(0)
                                ' Stripping "X-" lets "X-SERVICE-TYPE" and "SERVICE-TYPE" reach
                                ' the same case. The check ignores case, but the text is already
                                ' upper-case by this point.
                                If iSyncItemType.StartsWith("X-", StringComparison.OrdinalIgnoreCase) Then
                                    iSyncItemType = iSyncItemType.Substring(2)
                                End If
                                Select Case iSyncItemType
                                    Case "TYPE"
                                        ' A repeated parameter overwrites the earlier one, so the
                                        ' last one wins. In the example above, TYPE=CELL is
                                        ' replaced by TYPE=PREF, and GetLabelType receives "PREF".
                                        iHasItem("TYPE") = GetLabelType(iVCardItem(1))
                                    Case "SERVICE-TYPE"
                                        iHasItem("SERVICE-TYPE") = GetIMType(iVCardItem(1))
                                    Case "LABEL"
                                        iHasItem("LABEL") = GetLabelText(iVCardItem(1))
                                End Select
                            End If
                        Next
                    End If

                    ' Only the property name is compared here. A name with a group prefix, such as
                    ' "ITEM1.TEL", matches no case and goes to the notes.
                    Select Case iVCardContent(0)
                        Case "TEL"
                            Dim iPhone As ContactItem = New ContactItem
                            iPhone.ChangeType = ChangeType.None
                            iPhone.LabelType = CType(iHasItem("TYPE"), LabelType)
                            iPhone.Label = CStr(iHasItem("LABEL"))
                            ' The value is stored exactly as it follows the first colon, with no
                            ' unescaping or trimming.
                            iPhone.Value = iVCardStr(1)
                            iMan.PhoneNumbers.Add(iPhone)
                        Case "EMAIL"
                            Dim iEMail As ContactItem = New ContactItem
                            iEMail.ChangeType = ChangeType.None
                            iEMail.LabelType = CType(iHasItem("TYPE"), LabelType)
                            iEMail.Label = CStr(iHasItem("LABEL"))
                            iEMail.Value = iVCardStr(1)
                            iMan.Emails.Add(iEMail)
                        Case "URL"
                            Dim iURL As ContactItem = New ContactItem
                            iURL.ChangeType = ChangeType.None
                            iURL.LabelType = CType(iHasItem("TYPE"), LabelType)
                            iURL.Label = CStr(iHasItem("LABEL"))
                            iURL.Value = iVCardStr(1)
                            iMan.URLs.Add(iURL)
                        ' These dates are added to Dates after any anniversary taken from the
                        ' named field.
                        Case "X-ABDATE"
                            Dim iDate As ContactItem = New ContactItem
                            iDate.ChangeType = ChangeType.None
                            iDate.LabelType = CType(iHasItem("TYPE"), LabelType)
                            iDate.Label = CStr(iHasItem("LABEL"))
                            iDate.Value = iVCardStr(1)
                            iMan.Dates.Add(iDate)
                        Case "X-ABRELATEDNAMES"
                            Dim iRelated As ContactItem = New ContactItem
                            iRelated.ChangeType = ChangeType.None
                            iRelated.LabelType = CType(iHasItem("TYPE"), LabelType)
                            iRelated.Label = CStr(iHasItem("LABEL"))
                            iRelated.Value = iVCardStr(1)
                            iMan.Relateds.Add(iRelated)
                        ' X-AIM is the only IM property handled here. Its service comes from the
                        ' SERVICE-TYPE parameter, and AIM is used when that parameter is absent.
                        Case "X-AIM"
                            Dim iIM As IMItem = New IMItem
                            iIM.ChangeType = ChangeType.None
                            iIM.LabelType = CType(iHasItem("TYPE"), LabelType)
                            iIM.Label = CStr(iHasItem("LABEL"))
                            iIM.Value = iVCardStr(1)
                            iIM.IMType = CType(iHasItem("SERVICE-TYPE"), IMType)
                            iMan.IMs.Add(iIM)
                        Case "ADR"
                            'ADR;TYPE=HOME:POBOX;EXTEND;STREET;LOCALITY;REGION;POSTCODE;COUNTRY
                            Dim iAddress As AddressItem = New AddressItem
                            iAddress.ChangeType = ChangeType.None
                            iAddress.LabelType = CType(iHasItem("TYPE"), LabelType)
                            iAddress.Label = CStr(iHasItem("LABEL"))
                            ' The limit of 8 leaves any extra semicolons inside the eighth part,
                            ' which becomes CountryCode. Components 0 and 1 are read but not used.
                            iAddressInfo = iVCardStr(1).Split(New Char() {";"c}, 8)
                            ' Pre-filling an eight-slot array with empty strings means a short
                            ' value leaves the missing components empty instead of causing an
                            ' index error. For example, ";;S;C;R;P;N" has seven parts, so
                            ' CountryCode stays empty.
                            iAddressInfoTemp = New String(7) {}
                            For i = 0 To iAddressInfoTemp.Length - 1
                                iAddressInfoTemp(i) = String.Empty
                            Next
                            For j = 0 To iAddressInfo.Length - 1
                                iAddressInfoTemp(j) = iAddressInfo(j)
                            Next
                            ' As with the named address fields, a literal backslash-n in the
                            ' street becomes a real line feed.
                            iAddress.Street = iAddressInfoTemp(2).Replace("\n", vbLf)
                            iAddress.City = iAddressInfoTemp(3)
                            iAddress.Province = iAddressInfoTemp(4)
                            iAddress.PostalCode = iAddressInfoTemp(5)
                            iAddress.Country = iAddressInfoTemp(6)
                            iAddress.CountryCode = iAddressInfoTemp(7)
                            iMan.Addresses.Add(iAddress)
                        ' The phonetic last and first names go into the pinyin fields. A later
                        ' line of the same kind overwrites an earlier one.
                        Case "X-PHONETIC-LAST-NAME"
                            iMan.LastNamePinyin = iVCardStr(1)
                        Case "X-PHONETIC-FIRST-NAME"
                            iMan.FirstNamePinyin = iVCardStr(1)
                        Case Else
                            ' The original line is kept as it was read, including its case.
                            ' AppendLine ends each one with a newline, and lines such as BEGIN and
                            ' VERSION also land here.
                            iMNotes.AppendLine(iVCard)
                    End Select
                    ' Reading the next line at the bottom of the loop ends the loop once ReadLine
                    ' returns Nothing at the end of the text.
                    iVCard = iVCardReader.ReadLine
                End While

                ' The collected lines are added after whatever Notes already holds, never in place
                ' of it.
                iMan.Notes = iMan.Notes & iMNotes.ToString
            End If

            Return iMan
        End Function
    End Class
End Namespace
