' Moves contacts between a running Outlook instance and an iPhoneContact database, reaching
' Outlook through the shared late-bound mOutlook object. Both directions call StartUp first and
' give up with False if it fails. Import reads the default contact items and then each contact
' folder, turning every folder into a group, and hands the whole batch to contactDB.Changes.
' Export walks the database contacts, puts each into the folder named after its first matching
' group, and asks exitCallBack how to handle an entry that CreateContact reports as already
' existing. Progress and cancellation travel through a SyncEventArgs that is passed to the
' callbacks.
Imports Welmero.Device
Imports Microsoft.Office.Interop

Namespace quameVik
Partial Public Class ContactHelper
    ''' <summary>
    ''' Late-bound Outlook wrapper shared by import and export; its members are reached only after
    ''' StartUp has returned True.
    ''' </summary>
    Private Shared mOutlook As Object

    ''' <summary>
    ''' Returns the result of contactDB.Changes, or False if StartUp fails or an exception is
    ''' logged. DoBackup and startSaveCallBack both run before the changes are applied.
    ''' </summary>
    Public Shared Function ImportFromOutlook(ByVal contactDB As iPhoneContact, ByVal callback As SyncEventHandler, _
    ByVal exitCallBack As Welmero.Device.SyncConflictEventHandler, ByVal startSaveCallBack As StartSaveDBHandler) As Boolean
        Dim ret As Boolean = False
        Try
            Dim e As New SyncEventArgs(0, 100, String.Empty, False)
            e.Action = ActionType.ImportPrepare
            If (Not StartUp()) Then
                Return ret
            End If
            Dim contactList As New List(Of Contact)
            Dim groupList As New List(Of ContactGroup)
            ' The progress total is the default contact count plus each folder's Contact.Count, so
            ' the bar spans every folder before any item is read.
            Dim n As Integer = 0
            n += mOutlook.OutlookContacts.Count
            For Each folder As Object In mOutlook.OutlookContactFolders
                n += folder.Contact.Count
            Next
            ShootProgress(e, n)
            e.Action = ActionType.Importing
            ' Default contacts are imported with no group, so they join no group's Members.
            contactList.AddRange(ImportContact(mOutlook, Nothing, callback, e))
            If mOutlook.OutlookContactFolders.Count > 0 Then
                Dim saveName As String
                Dim group As ContactGroup
                For Each folder As Object In mOutlook.OutlookContactFolders
                    saveName = folder.Name
                    ' A folder whose name matches an existing group is merged into that group as a
                    ' Modify; otherwise a new group is created as an Add.
                    group = contactDB.FindGroup(saveName)
                    If (group IsNot Nothing) Then
                        group.ChangeType = ChangeType.Modify
                    Else
                        group = New ContactGroup
                        group.ChangeType = ChangeType.Add
                        group.Name = saveName
                    End If
                    ' The Contains check keeps a group listed once even if two folders resolve to
                    ' the same group object.
                    If Not groupList.Contains(group) Then
                        groupList.Add(group)
                    End If
                    ' The folder's contacts are appended after the default ones, and ImportContact
                    ' also adds their identifiers to the group's Members.
                    contactList.AddRange(ImportContact(folder, group, callback, e))
                Next
            End If
            e.Action = ActionType.Imported
            If (callback IsNot Nothing) Then
                callback(e)
            End If
            DoBackup(contactDB)
            If (startSaveCallBack IsNot Nothing) Then
                startSaveCallBack(contactList)
            End If
            ret = contactDB.Changes(contactList, groupList, exitCallBack)
        Catch ex As Exception
            Welmero.CoreFoundation.Common.Log(ex.ToString())
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Returns True only when every contact has been processed. Cancelling through either callback,
    ''' or an exception, leaves False, and ShowOutlookOnTop still runs on the cancel path.
    ''' </summary>
    Public Shared Function ExportToOutlook(ByVal contactDB As iPhoneContact, ByVal saveCallBack As SyncEventHandler, ByVal exitCallBack As Welmero.Device.SyncConflictEventHandler) As Boolean
        Dim ret As Boolean = False
        Try
            ' args is created once for the whole loop, so after UnPrompt becomes set, later
            ' conflicts reuse the last SelectType without calling exitCallBack again.
            Dim args As New SyncConflictEventArgs()
            Dim e As New SyncEventArgs(0, contactDB.Contacts.Count, String.Empty, False)
            e.Action = ActionType.ExportPrepare
            If (saveCallBack IsNot Nothing) Then
                saveCallBack(e)
            End If
            If (Not StartUp()) Then
                Return False
            End If

            Dim applyNum As Integer = 0
            e.Action = ActionType.Exporting
            For Each pcContact As Contact In contactDB.Contacts
                e.Current = (applyNum + 1)
                If (saveCallBack IsNot Nothing) Then
                    ' The display text falls back in order: "Last First", CustomName, NickName,
                    ' then the first phone number. For example, empty LastName and FirstName "Ann"
                    ' gives " Ann", which TrimStart turns into "Ann".
                    Dim displayText As String = String.Format("{0} {1}", pcContact.LastName, pcContact.FirstName).TrimStart()
                    If (displayText.Length = 0) Then
                        displayText = pcContact.CustomName
                        If (displayText.Length = 0) Then
                            displayText = pcContact.NickName
                            If ((displayText.Length = 0) AndAlso (pcContact.PhoneNumbers.Count > 0)) Then
                                displayText = pcContact.PhoneNumbers(0).Value
                            End If
                        End If
                    End If
                    e.StateText = displayText
                    saveCallBack(e)
                    If e.Cancel Then GoTo DoExit
                End If
                Dim groupFolder As Object = Nothing
                If (contactDB.Groups.Count > 0) Then
                    Dim groupTemp As String = String.Empty
                    ' Only the first group whose Members hold the contact's Identifier is used,
                    ' even if the contact belongs to several groups.
                    For Each groupTemp2 As ContactGroup In contactDB.Groups
                        If groupTemp2.Members.Contains(pcContact.Identifier) Then
                            groupTemp = groupTemp2.GroupName.ToString
                            Exit For
                        End If
                    Next
                    If groupTemp.Length > 0 Then
                        Dim has As Boolean = False
                        If (mOutlook.OutlookContactFolders.Count > 0) Then
                            Dim folder As Object
                            For Each folder In mOutlook.OutlookContactFolders
                                If (folder.Name = groupTemp) Then
                                    groupFolder = folder
                                    has = True
                                    Exit For
                                End If
                            Next
                        End If
                        If Not has Then
                            ' A missing group folder is created with that name, so later contacts
                            ' of the same group find it in the search loop.
                            groupFolder = mOutlook.OutlookContactFolders.Add(groupTemp, Outlook.OlDefaultFolders.olFolderContacts)
                        End If
                    End If
                End If
                ' A non-Nothing result is treated as an existing entry and sent to the conflict
                ' prompt with both versions. Nothing means a fresh item is added.
                Dim outlookContact As Object = (CreateContact(pcContact, groupFolder))
                If (groupFolder Is Nothing) Then
                    ' Contacts without a group folder are added to the items of mOutlook itself.
                    groupFolder = mOutlook
                End If
                If (outlookContact IsNot Nothing) Then
                    If Not args.UnPrompt Then
                        args.SelectType = Welmero.Device.SelectType.Unknown
                        args.SrcData = pcContact
                        args.ConflictInfo = CreateContact(outlookContact)
                        If (exitCallBack IsNot Nothing) Then
                            exitCallBack(args)
                        End If
                    End If
                    Select Case args.SelectType
                        ' Overwritten keeps the existing item so that SetValue overwrites it,
                        ' while Modify adds a second item and leaves the old one untouched.
                        Case Welmero.Device.SelectType.Overwritten
                            If (outlookContact Is Nothing) Then
                                outlookContact = groupFolder.Items.Add(Outlook.OlItemType.olContactItem)
                            End If
                        Case Welmero.Device.SelectType.Modify
                            outlookContact = groupFolder.Items.Add(Outlook.OlItemType.olContactItem)
                        Case Welmero.Device.SelectType.Unknown
                            ' Unknown skips saving but still counts the contact through applyNum.
                            GoTo DoNext
                        Case Welmero.Device.SelectType.Cancel
                            ret = False
                            GoTo DoExit
                        Case Welmero.Device.SelectType.Jump
                    End Select
                Else
                    outlookContact = groupFolder.Items.Add(Outlook.OlItemType.olContactItem)
                End If
                SetValue(outlookContact, pcContact)
                outlookContact.Save()
DoNext:
                applyNum += 1
                DoEvents()
            Next
            ret = True
DoExit:
            ShowOutlookOnTop()
        Catch ex As Exception
            ret = False
            Welmero.CoreFoundation.Common.Log(ex.ToString)
            ' The COM objects are released only on the exception path.
            ReleaseComObject()
        End Try
        Return ret
    End Function

    ''' <summary>
    ''' Converts every item in the folder with CreateContact and stops at the first item where the
    ''' callback has set Cancel. The list returned holds the contacts converted before that point.
    ''' </summary>
    Private Shared Function ImportContact(ByVal outlookContactFolder As Object, ByVal group As ContactGroup, ByVal callBack As SyncEventHandler, ByVal e As SyncEventArgs) As List(Of Contact)
        Dim result As New List(Of Contact)
        For Each item As Object In outlookContactFolder.Items
            Dim phoneContact As Contact
            Dim displayText As String
            Dim sm As SyncEventArgs = e
            sm.Current += 1
            If (callBack IsNot Nothing) Then
                ' The display text falls back in order: "Last First", CompanyName,
                ' MobileTelephoneNumber, BusinessTelephoneNumber, then JobTitle.
                displayText = String.Format("{0} {1}", item.LastName, item.FirstName).TrimStart
                If displayText.Length = 0 Then
                    displayText = item.CompanyName
                    If displayText.Length = 0 Then
                        displayText = item.MobileTelephoneNumber
                        If displayText.Length = 0 Then
                            displayText = item.BusinessTelephoneNumber
                            If displayText.Length = 0 Then
                                displayText = item.JobTitle
                            End If
                        End If
                    End If
                End If
                e.StateText = displayText
                callBack(e)
            End If
            ' Cancel is checked after the callback but before conversion, so the item shown as
            ' cancelled is not imported.
            If e.Cancel Then Exit For
            phoneContact = CreateContact(item)
            If group IsNot Nothing Then
                group.Members.Add(phoneContact.Identifier)
            End If
            result.Add(phoneContact)
            ' DoEvents lets the UI process messages between items during a long import.
            System.Windows.Forms.Application.DoEvents()
        Next
        Return result
    End Function

    ''' <summary>
    ''' Matches lType against each LabelType name in upper case. The input must already be upper
    ''' case, so "home" never matches and the result falls back to Custom.
    ''' </summary>
    Private Shared Function GetLabelType(ByVal lType As String) As LabelType
        Dim intValue As LabelType = LabelType.Custom
        For Each a As LabelType In System.Enum.GetValues(GetType(LabelType))
            Dim label As LabelType = a
            If (label.ToString().ToUpper() = lType) Then
                intValue = a
                Exit For
            End If
        Next
        Return intValue
    End Function

    ''' <summary>
    ''' Uses the same upper-case name match as GetLabelType, falling back to IMOther when no IMType
    ''' name equals typeName.
    ''' </summary>
    Private Shared Function GetIMType(ByVal typeName As String) As IMType
        Dim e As IMType = IMType.IMOther
        For Each tError As Object In GetType(IMType).GetEnumValues()
            Dim t As IMType = CType(tError, IMType)
            If (t.ToString.ToUpper = typeName) Then
                e = t
                Exit For
            End If
        Next
        Return e
    End Function

    ''' <summary>
    ''' Returns "" for a missing or empty label, otherwise the label type wrapped as
    ''' "_$!&lt;Name&gt;!$_". The item's own LabelType is used.
    ''' </summary>
    Private Shared Function GetKey(ByVal item As ContactItem) As String
        If (item.Label Is Nothing) Then
            Return String.Empty
        End If
        If (item.Label = "") Then
            Return String.Empty
        End If
        Return String.Format("_$!<{0}>!$_", CType(item, ContactItem).LabelType.ToString())
    End Function

End Class
End Namespace
