' Copies contacts between a phone contact store and Outlook, using late-bound Outlook objects held
' in a shared field. Import counts items in the root folder and its direct subfolders, turns each
' item into a Contact through ImportContacts, and maps each subfolder to a contact group by name.
' It then hands both lists to contactDB.Changes. Export walks the phone contacts, places each one
' in the folder named after its first group, and asks for a conflict decision when an item already
' exists. Progress is reported through a single SyncEventArgs per run, whose Cancel flag the
' callback may set.
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class ContactHelper

    ''' <summary>
    ''' Late-bound root contacts folder, read through its Items and Folders. Both public methods
    ''' need MyOutLook to return True before using it, and both call ReleaseOutlook after a normal
    ''' finish or an exception.
    ''' </summary>
    Private Shared outlook As Object

    Public Shared Function ImportFromOutlook(ByVal contactDB As iPhoneContact, ByVal callback As SyncEventHandler, ByVal exitCallBack As SyncConflictEventHandler) As Boolean
        Dim result As Boolean = False

        Try
            Dim ev As New SyncEventArgs(0, 100, String.Empty, False)

            ev.Action = ActionType.ImportPrepare

            If Not ContactHelper.MyOutLook Then Return result

            Dim contactList As New List(Of Contact)
            Dim groupList As New List(Of Device.ContactGroup)

            ' Only the root and one level of subfolders are counted and imported. For example, 10
            ' root items plus folders of 3 and 5 items gives Total 18, and the shared ev reaches
            ' Current 18 over the ImportContacts calls.
            Dim total As Integer = 0

            total += ContactHelper.outlook.Items.Count

            For Each folder As Object In ContactHelper.outlook.Folders
                total += folder.Items.Count
            Next

            ev.Total = total

            ev.Action = ActionType.Importing

            ' Root items get no group, so no membership is recorded for them.
            contactList.AddRange(ImportContacts(ContactHelper.outlook, Nothing, callback, ev))

            If ContactHelper.outlook.Folders.Count > 0 Then
                Dim currentGroup As Device.ContactGroup
                Dim groupName As String, groupObj As Object

                For Each group As Object In ContactHelper.outlook.Folders
                    groupObj = group
                    groupName = groupObj.Name

                    ' A group already on the phone with the same name is reused and marked
                    ' Modified; otherwise a new group is built and marked Added.
                    currentGroup = CType(GetCurrentGroupInstance(contactDB, groupName), ContactGroup)

                    If Not currentGroup Is Nothing Then
                        currentGroup.ChangeType = ChangeType.Modified
                    Else
                        currentGroup = New Device.ContactGroup
                        currentGroup.ChangeType = ChangeType.Added
                        currentGroup.Name = groupName
                    End If

                    ' If a group is already in groupList, its contacts are still imported, but the
                    ' group is not listed twice.
                    If groupList.Contains(currentGroup) Then
                        contactList.AddRange(ImportContacts(groupObj, currentGroup, callback, ev))
                        Continue For
                    End If
                    groupList.Add(currentGroup)
                    contactList.AddRange(ImportContacts(groupObj, currentGroup, callback, ev))
                Next

            End If

            ev.Action = ActionType.Imported

            If Not callback Is Nothing Then callback.Invoke(ev)

            ReleaseOutlook()

            ' The result is whatever Changes returns for the collected lists; exitCallBack is
            ' passed on to it for conflict decisions.
            result = contactDB.Changes(contactList, groupList, exitCallBack)

        Catch ex As Exception
            CoreFoundation.Common.Log(ex.ToString())

            ReleaseOutlook()
        End Try

        Return result
    End Function

    Public Shared Function ExportToOutlook(ByVal contactDB As iPhoneContact, ByVal saveCallBack As SyncEventHandler, ByVal exitCallBack As Device.SyncConflictEventHandler) As Boolean
        Dim result As Boolean = False

        Try
            ' One conflict object serves every contact. When ConsistentPolices returns True, the
            ' SelectType left by an earlier decision is applied again without raising
            ' exitCallBack.
            Dim confirmPropper As New Device.SyncConflictEventArgs
            Dim ev As New Welmero.AppUnion.SyncEventArgs(0, contactDB.Contacts.Count, String.Empty, False)

            ev.Action = ActionType.ExportPrepare

            If Not saveCallBack Is Nothing Then saveCallBack.Invoke(ev)

            If Not ContactHelper.MyOutLook Then Return False

            Dim index As Integer = 0

            ev.Action = ActionType.Exporting

            For Each c As Contact In contactDB.Contacts

                ' Current is 1-based, so the first contact reports 1 of Contacts.Count.
                ev.Current = index + 1

                If Not saveCallBack Is Nothing Then
                    ' Label shown in progress: last name followed by first name, then nickname,
                    ' then middle name, then the first phone number. A contact with only a
                    ' nickname shows that nickname.
                    Dim name As String = String.Format("{0}{1}", c.LastName, c.FirstName).TrimStart

                    If name.Length = 0 Then
                        name = c.NickName

                        If name.Length = 0 Then
                            name = c.MiddleName

                            If name.Length = 0 AndAlso c.PhoneNumbers.Count > 0 Then
                                name = c.PhoneNumbers(0).Value
                            End If
                        End If
                    End If

                    ev.StateText = name

                    saveCallBack.Invoke(ev)

                    If ev.Cancel Then GoTo ExitExport
                End If

                Dim contactFolderProxy = Nothing
                If contactDB.Groups.Count > 0 Then
                    Dim groupName As String = String.Empty
                    ' Only the first group whose Members holds this contact's identifier decides
                    ' its folder.
                    For Each group As ContactGroup In contactDB.Groups
                        If group.Members.Contains(c.Identifier) Then
                            groupName = group.Name
                            Exit For
                        End If
                    Next

                    If groupName.Length > 0 Then
                        Dim found As Boolean = False
                        If ContactHelper.outlook.Folders.Count > 0 Then
                            Dim targetGroup
                            For Each f As Object In ContactHelper.outlook.Folders
                                targetGroup = f
                                ' Folder names are matched exactly. If nothing matches, a new
                                ' contacts folder is created with the group's name.
                                If targetGroup.Name = groupName Then
                                    contactFolderProxy = targetGroup
                                    found = True
                                    Exit For
                                End If
                            Next
                        End If

                        If Not found Then
                            contactFolderProxy = ContactHelper.outlook.Folders.Add(groupName, OlDefaultFolders.olFolderContacts)
                        End If
                    End If

                End If

                Dim myItem

                myItem = GainPropertyInstance(c, contactFolderProxy)

                ' When the contact has no group, or the group has no name, the root folder
                ' receives any new item.
                If contactFolderProxy Is Nothing Then
                    contactFolderProxy = ContactHelper.outlook
                End If

                If Not myItem Is Nothing Then

                    If Not ConsistentPolices(confirmPropper) Then
                        confirmPropper.SelectType = SelectType.Skip
                        confirmPropper.SrcData = c
                        ' DescData is the existing Outlook item converted back to a Contact, so
                        ' the handler can compare both sides.
                        confirmPropper.DescData = GainContactInstance(myItem)

                        If Not exitCallBack Is Nothing Then
                            exitCallBack.Invoke(confirmPropper)
                        End If
                    End If

                    ' Merge has no branch of its own, so it falls through to SetOutlookItem and
                    ' writes into the existing item, like Overwrite. Skip still advances index.
                    Select Case confirmPropper.SelectType
                        Case SelectType.Overwrite
                            If myItem Is Nothing Then
                                myItem = contactFolderProxy.Items.Add(OlItemType.olContactItem)
                            End If
                            Exit Select
                        Case SelectType.AddNew
                            myItem = contactFolderProxy.Items.Add(OlItemType.olContactItem)
                            Exit Select
                        Case SelectType.Skip
                            GoTo NextContact
                        Case SelectType.Cancel
                            result = False

                            GoTo ExitExport
                        Case SelectType.Merge

                    End Select
                Else
                    ' No matching item exists, so a new contact item is always added.
                    myItem = contactFolderProxy.Items.Add(OlItemType.olContactItem)
                End If

                SetOutlookItem(myItem, c)

                myItem.Save() '保存到此联系人文件夹

NextContact:

                index += 1

                ' Lets the UI process messages between contacts.
                System.Windows.Forms.Application.DoEvents()
            Next

            ' Reached only when every contact was handled without Cancel.
            result = True

ExitExport:

            ReleaseOutlook()

        Catch ex As Exception
            result = False

            CoreFoundation.Common.Log(ex.ToString)

            ReleaseOutlook()
        End Try

        Return result
    End Function

    Private Shared Function ImportContacts(ByVal group As Object, ByVal targetGroup As Device.ContactGroup, ByVal callback As SyncEventHandler, ByVal ev As SyncEventArgs) As List(Of Contact)
        Dim list As New List(Of Contact)

        ' The Items collection is read late-bound, so each c is an Outlook item whose properties
        ' are resolved at run time.
        For Each c In group.Items

            ' Current is increased before the Cancel check and carries over between calls, because
            ' the caller passes the same ev each time.
            ev.Current += 1

            If Not callback Is Nothing Then
                Dim name = String.Format("{0}{1}", c.LastName, c.FirstName).TrimStart

                If name.Length = 0 Then
                    name = c.NickName

                    If name.Length = 0 Then
                        name = c.MiddleName
                        If name.Length = 0 Then
                            ' Unlike export, the fallback here also tries the company name and
                            ' then the business phone number.
                            name = c.CompanyName
                            If name.Length = 0 Then
                                name = c.BusinessTelephoneNumber
                            End If
                        End If
                    End If
                End If

                ev.StateText = name

                callback.Invoke(ev)
            End If

            ' Cancel ends only this folder's loop. The caller keeps calling for later folders and
            ' still passes what was collected to Changes.
            If ev.Cancel Then Exit For

            Dim phoneContact As Contact = GainContactInstance(c)

            If Not targetGroup Is Nothing Then
                ' The membership refers to the new contact's Identifier, linking it to the group
                ' built by the caller.
                targetGroup.Members.Add(phoneContact.Identifier)
            End If

            list.Add(phoneContact)

            Application.DoEvents()
        Next

        Return list
    End Function

    Private Shared Function ConvertToPhoneLabel(ByVal label As String) As Device.LabelType
        Dim result As Device.LabelType = Device.LabelType.Custom
        For Each lbl As Device.LabelType In [Enum].GetValues(GetType(Welmero.Device.LabelType))
            ' The lower-cased enum name is compared with the label exactly as given, so only
            ' lowercase labels can match. A label "Home" never matches and the result is Custom.
            If lbl.ToString.ToLower = label Then
                result = lbl

                Exit For
            End If
        Next

        Return result
    End Function

    Private Shared Function ConvertToIMType(ByVal typeName As String) As IMType
        Dim result As IMType = IMType.Unknown

        For Each tp As IMType In [Enum].GetValues(GetType(IMType))
            ' Same case-sensitive rule as ConvertToPhoneLabel. A typeName with no lowercase enum
            ' name equal to it gives IMType.Unknown.
            If tp.ToString.ToLower = typeName Then
                result = tp

                Exit For
            End If
        Next

        Return result
    End Function

    Private Shared Function CalcXmlLabel(ByVal item As ContactItem) As String
        Dim XmlLabel As String = String.Empty

        ' An item with no label gets "outlook_" plus its SourceType. Otherwise it gets "user_"
        ' plus its LabelType, and the CType throws InvalidCastException when the item is not a
        ' LabelItem.
        If item.Label.Length = 0 Then
            XmlLabel = String.Format("outlook_{0}", item.SourceType.ToString)
        Else
            XmlLabel = String.Format("user_{0}", CType(item, Device.LabelItem).LabelType.ToString)
        End If

        Return XmlLabel
    End Function

End Class

End Namespace
