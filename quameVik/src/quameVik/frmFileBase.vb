Imports System.IO
Imports System.Threading
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>
''' Base of the file and media screens of a phone: it copies files between the computer and the
''' phone through the screen's AFC connection (GetAfcHandle), counts the bytes moved for the
''' progress bar (ShowProgress), can be cancelled (mCancel), asks what to do with a file that is
''' already there (mMessageForm), and reports files that failed (ShowErrorMsg). The screens say
''' which list is shown (GetCurrentListView) and how they show progress, counts and the status.
''' </summary>
Public Class frmFileBase
    Inherits frmDeviceBase

    Protected Delegate Sub UpdateTranslateStatusHandler(ByVal blnEnable As Boolean)
    Protected Delegate Sub UpdateListViewItemCountHandler(ByVal count As Integer)
    Protected Delegate Sub UpdateButtonStatusHandler()
    Protected Delegate Sub UpdateControlStatusHandler(ByVal blnEnable As Boolean)
    Protected Delegate Sub ShowProgressHandler(ByVal strFile As String, ByVal longFinish As Long, ByVal longTotal As Long, ByVal action As ProgressAction)
    Protected Delegate Sub ShowFileEmptyHandler(ByVal intCount As Integer)
    Protected Delegate Sub AddListViewItemsHandler(ByVal lvw As ListView, ByRef itemList As List(Of ListViewItem))

    ''' <summary>Set to stop the transfer that runs; each copy checks it.</summary>
    Protected mCancel As Boolean
    ''' <summary>Whether the transfer that runs goes to the phone (else to the computer).</summary>
    Protected mIsUpload As Boolean
    ''' <summary>Set while the screen closes; the progress callbacks stop then.</summary>
    Protected mIsClosing As Boolean
    ''' <summary>Bytes of the whole transfer, and bytes of the files already done.</summary>
    Protected mTotalSize As Long
    Protected mTranslateSize As Long
    ''' <summary>The files the last download wrote on the computer.</summary>
    Protected mDownloadFiles As New List(Of String)
    ''' <summary>What the list hands on when items are dragged out of it.</summary>
    Protected mDataObject As DataObject
    ''' <summary>Asks what to do with a file that is already there.</summary>
    Protected mMessageForm As frmFileExist

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal application As IApplication, ByVal device As iPhoneDevice)
        MyBase.New(application, device)
    End Sub

    ''' <summary>The file list shown now (GetCurrentListView).</summary>
    Protected ReadOnly Property mLstFile As ListView
        Get
            Return GetCurrentListView()
        End Get
    End Property

    Protected Overrides Sub OnFormClosing(ByVal e As FormClosingEventArgs)
        MyBase.OnFormClosing(e)
        If Not e.Cancel Then
            mIsClosing = True
            mCancel = True
        End If
    End Sub

#Region "What the screens tell"

    ''' <summary>The list of files shown now: the front-most visible list on the screen.</summary>
    Protected Overridable Function GetCurrentListView() As tbListView
        Return FindVisibleList(Me)
    End Function

    Private Shared Function FindVisibleList(ByVal parent As Control) As tbListView
        For Each c As Control In parent.Controls
            If Not c.Visible Then Continue For
            If TypeOf c Is tbListView Then Return CType(c, tbListView)
            If TypeOf c Is Form Then Continue For
            Dim found As tbListView = FindVisibleList(c)
            If found IsNot Nothing Then Return found
        Next
        Return Nothing
    End Function

    ''' <summary>The AFC connection the screen's files are reached through.</summary>
    Protected Overridable Function GetAfcHandle() As IntPtr
        If mDevice Is Nothing Then Return IntPtr.Zero
        Return mDevice.DefaultAfcHandle
    End Function

    ''' <summary>Whether the list shows large icons.</summary>
    Protected Overridable Function IsLargeIcon() As Boolean
        Dim lvw As ListView = GetCurrentListView()
        Return lvw IsNot Nothing AndAlso lvw.View = View.LargeIcon
    End Function

#End Region

#Region "Status"

    ''' <summary>Puts the text on the program's status line.</summary>
    Protected Overridable Sub UpdateMainLableText(ByVal strText As String)
        If mApplication IsNot Nothing Then
            mApplication.SetLabelText(FunctionKey.MSG_LABEL_CHANGED, strText)
        End If
    End Sub

    ''' <summary>Shows how many files the list holds.</summary>
    Protected Overridable Sub UpdateListViewItemCount(ByVal count As Integer)
        UpdateMainLableText(String.Format(Language.GetString("N_FileCount"), count))
    End Sub

    ''' <summary>Enables the screen again after a transfer (True) or locks it while one runs (False).</summary>
    Protected Overridable Sub UpdateTranslateStatus(ByVal blnEnable As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateTranslateStatusHandler(AddressOf UpdateTranslateStatus), blnEnable)
            Return
        End If
        Me.UseWaitCursor = Not blnEnable
    End Sub

    ''' <summary>Enables or locks the controls that start a transfer.</summary>
    Protected Overridable Sub SetUploadStatus(ByVal blnEnable As Boolean)
        UpdateTranslateStatus(blnEnable)
    End Sub

    ''' <summary>Shows the progress of the transfer: the file, the bytes done and the bytes in all.</summary>
    Protected Overridable Sub ShowProgress(ByVal strFile As String, ByVal longFinish As Long, ByVal longTotal As Long, ByVal action As ProgressAction)
        If mIsClosing Then Return
        If Me.InvokeRequired Then
            Me.Invoke(New ShowProgressHandler(AddressOf ShowProgress), New Object() {strFile, longFinish, longTotal, action})
            Return
        End If
        If action = ProgressAction.Completed OrElse longTotal <= 0 Then
            UpdateMainLableText(String.Empty)
        Else
            UpdateMainLableText(String.Format("{0} {1}/{2}", strFile, Utility.FormatFileSize(longFinish), Utility.FormatFileSize(longTotal)))
        End If
    End Sub

    ''' <summary>Tells the user which files failed (at most 11 names), or that the disk is full.</summary>
    Protected Overridable Sub ShowErrorMsg(ByVal strErrTitle As String, ByRef listFile As List(Of String), Optional ByVal strDiskFull As String = "")
        Dim text As New System.Text.StringBuilder(strErrTitle)
        If strDiskFull.Length > 0 Then
            text.Append(vbNewLine).Append(strDiskFull)
        ElseIf listFile IsNot Nothing Then
            For index As Integer = 0 To listFile.Count - 1
                If index > 10 Then
                    text.Append(vbNewLine).Append("...")
                    Exit For
                End If
                text.Append(vbNewLine).Append("  ").Append(Path.GetFileName(listFile(index).TrimEnd("\"c, "/"c)))
            Next
        End If
        ' A screen placed in the main window asks on behalf of the program.
        Dim owner As Object = If(Me.Parent Is Nothing OrElse mApplication Is Nothing, CObj(Me), CObj(mApplication))
        tbMessageBox.Show(owner, text.ToString(), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>Takes the "no files" panel (pnlFileEmpty) of the screen away.</summary>
    Protected Sub HideEmpty()
        For Each c As Control In Me.Controls.Find("pnlFileEmpty", True)
            c.Visible = False
        Next
    End Sub

#End Region

#Region "Lists and trees"

    ''' <summary>Adds the items to the list (on the list's thread); with blnCheckExist an item of the same name is replaced.</summary>
    Protected Overridable Sub AddItemToListView(ByVal lvw As ListView, ByVal itemList As List(Of ListViewItem), Optional ByVal blnCheckExist As Boolean = False)
        If lvw.InvokeRequired Then
            lvw.Invoke(New Action(Of ListView, List(Of ListViewItem), Boolean)(AddressOf AddItemToListView), lvw, itemList, blnCheckExist)
            Return
        End If
        lvw.BeginUpdate()
        For Each lvi As ListViewItem In itemList
            If blnCheckExist AndAlso lvw.Items.ContainsKey(lvi.Name) Then
                lvw.Items.RemoveByKey(lvi.Name)
            End If
            lvw.Items.Add(lvi)
        Next
        lvw.EndUpdate()
        UpdateListViewItemCount(lvw.Items.Count)
    End Sub

    ''' <summary>A folder was made on the phone (Key: its parent, Value: its path); the screen's tree shows it.</summary>
    Protected Overridable Sub AddNodesToCurrentNode(ByVal pair As KeyValuePair(Of String, String))
        Common.Log(String.Format("folder {0} made under {1}", pair.Value, pair.Key))
    End Sub

    ''' <summary>
    ''' Gives the items of the list a thumbnail where one is ready (large icons), else the icon of
    ''' their kind.
    ''' </summary>
    Protected Overridable Sub UpdateThumbnailOther(ByVal objListView As Object)
        Dim lvw As ListView = TryCast(objListView, ListView)
        If lvw Is Nothing Then Return
        If lvw.InvokeRequired Then
            lvw.Invoke(New Action(Of Object)(AddressOf UpdateThumbnailOther), lvw)
            Return
        End If
        Dim isLarge As Boolean = lvw.View = View.LargeIcon
        For Each item As ListViewItem In lvw.Items
            If isLarge AndAlso lvw.LargeImageList IsNot Nothing AndAlso lvw.LargeImageList.Images.ContainsKey(item.Name) Then
                item.ImageKey = item.Name
            Else
                item.ImageKey = GetExtension(item.Name, isLarge, False)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The key of the icon an item shows: "folder_s" for a folder; for a file its extension in
    ''' lower case (".jpg") where the list has an icon of that key, else "file".
    ''' </summary>
    Protected Function GetExtension(ByVal strName As String, ByVal blnLarge As Boolean, ByVal blnFolder As Boolean) As String
        If blnFolder Then Return "folder_s"
        Dim ext As String = Path.GetExtension(If(strName, String.Empty)).ToLowerInvariant()
        Dim lvw As ListView = GetCurrentListView()
        If lvw IsNot Nothing AndAlso ext.Length > 0 Then
            Dim iml As ImageList = If(blnLarge, lvw.LargeImageList, lvw.SmallImageList)
            If iml IsNot Nothing AndAlso iml.Images.ContainsKey(ext) Then Return ext
        End If
        Return "file"
    End Function

    ''' <summary>Whether an item of the list shown now is selected.</summary>
    Protected Function HasSelectedItems() As Boolean
        Dim lvw As ListView = GetCurrentListView()
        Return lvw IsNot Nothing AndAlso lvw.SelectedItems.Count > 0
    End Function

    ''' <summary>Whether the screen is alive to be updated (made and not going).</summary>
    Protected Function IsActivized() As Boolean
        Return Me.IsHandleCreated AndAlso Not Me.IsDisposed AndAlso Not mIsClosing
    End Function

#End Region

#Region "Transfers"

    ''' <summary>Asks for files and copies them to the phone.</summary>
    Protected Overridable Sub UploadToPhone()
        Using dlg As New OpenFileDialog()
            dlg.Multiselect = True
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            StartUpload(New List(Of String)(dlg.FileNames))
        End Using
    End Sub

    ''' <summary>Asks for a folder and copies it, with what it holds, to the phone.</summary>
    Protected Overridable Sub UploadFolderToPhone()
        Using dlg As New FolderBrowserDialog()
            dlg.ShowNewFolderButton = False
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Return
            StartUpload(New List(Of String)(New String() {dlg.SelectedPath}))
        End Using
    End Sub

    Private Sub StartUpload(ByVal files As List(Of String))
        Dim thd As New Thread(AddressOf UploadToPhoneThreadRun)
        thd.IsBackground = True
        thd.Start(files)
    End Sub

    ''' <summary>
    ''' Copies the files and folders of the list (a List(Of String)) to the top folder of the
    ''' screen's AFC connection, with progress; the files that fail are reported at the end.
    ''' </summary>
    Protected Overridable Sub UploadToPhoneThreadRun(ByVal state As Object)
        Dim files As List(Of String) = TryCast(state, List(Of String))
        If files Is Nothing OrElse files.Count = 0 OrElse mDevice Is Nothing Then Return
        mCancel = False
        mIsUpload = True
        mTotalSize = 0
        mTranslateSize = 0
        Dim pairs As New List(Of KeyValuePair(Of String, String))
        For Each item As String In files
            CollectUpload(item, "/" & Path.GetFileName(item.TrimEnd("\"c, "/"c)), pairs)
        Next
        Dim failed As New List(Of String)
        Dim afc As IntPtr = GetAfcHandle()
        UpdateTranslateStatus(False)
        ShowProgress(String.Empty, 0, mTotalSize, ProgressAction.Prepair)
        For Each pair As KeyValuePair(Of String, String) In pairs
            If mCancel Then Exit For
            If pair.Key Is Nothing Then
                mDevice.CreateDirectory(afc, pair.Value)
            ElseIf Not mDevice.CopyToPhone(afc, pair.Key, pair.Value, AddressOf DataTransferProgress) Then
                failed.Add(pair.Key)
            End If
        Next
        ShowProgress(String.Empty, mTotalSize, mTotalSize, ProgressAction.Completed)
        UpdateTranslateStatus(True)
        If failed.Count > 0 AndAlso Not mCancel Then
            ShowErrorMsg(Language.GetString("Transmit Failed"), failed)
        End If
    End Sub

    ' Lists what a copy of the file or folder to the phone does: (file, path on the phone) for a
    ' file, (Nothing, path) for a folder to make; adds the files' sizes to mTotalSize.
    Private Sub CollectUpload(ByVal localPath As String, ByVal phonePath As String, ByVal pairs As List(Of KeyValuePair(Of String, String)))
        If Directory.Exists(localPath) Then
            pairs.Add(New KeyValuePair(Of String, String)(Nothing, phonePath))
            For Each entry As String In Directory.GetFileSystemEntries(localPath)
                CollectUpload(entry, phonePath & "/" & Path.GetFileName(entry), pairs)
            Next
        ElseIf File.Exists(localPath) Then
            mTotalSize += New FileInfo(localPath).Length
            pairs.Add(New KeyValuePair(Of String, String)(localPath, phonePath))
        End If
    End Sub

    ''' <summary>Progress of one file of the transfer: shows it and hands on a cancel.</summary>
    Protected Sub DataTransferProgress(ByVal e As DataTransferEventArgs)
        e.Cancel = mCancel
        Dim file As String = If(mIsUpload, e.FileOnPC, e.FileOniPhone)
        ShowProgress(Path.GetFileName(If(file, String.Empty)), mTranslateSize + e.TransSize, mTotalSize, ProgressAction.Transfer)
        If e.Finished Then
            mTranslateSize += e.FileSize
        End If
    End Sub

    ''' <summary>Bytes of the files in a folder of the phone, with its subfolders.</summary>
    Protected Function GetDirectorySizeOniPhone(ByVal strPath As String, ByVal afc As IntPtr) As Long
        Dim size As Long = 0
        For Each name As String In mDevice.GetFiles(afc, strPath, True)
            Dim child As String = strPath.TrimEnd("/"c) & "/" & name
            Dim info As iPhoneFileInfo = Nothing
            If mDevice.IsDirectory(afc, child, info) Then
                size += GetDirectorySizeOniPhone(child, afc)
            ElseIf info IsNot Nothing Then
                size += info.GetFileSize
            End If
            If mCancel Then Exit For
        Next
        Return size
    End Function

    ''' <summary>A path beside the given one that is free: "a (1).jpg", "a (2).jpg", ...</summary>
    Protected Function CreateNewPathOnPC(ByVal strPath As String) As String
        Dim folder As String = Path.GetDirectoryName(strPath)
        Dim name As String = Path.GetFileNameWithoutExtension(strPath)
        Dim ext As String = Path.GetExtension(strPath)
        Dim index As Integer = 1
        Dim result As String = strPath
        While File.Exists(result) OrElse Directory.Exists(result)
            result = Path.Combine(folder, String.Format("{0} ({1}){2}", name, index, ext))
            index += 1
        End While
        Return result
    End Function

#End Region

End Class

End Namespace
