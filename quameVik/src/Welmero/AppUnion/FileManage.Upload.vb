' Uploads local files and folders from the PC to a connected phone over an AFC handle, on a
' background thread. UploadToPhone or a caller hands a path list to UploadToPhoneThread, and
' threadUp then does the work. It totals the sizes, chooses a handle and a target folder from the
' current tree node, and maps each local path to a phone path in NewMapPairs. It then asks how to
' resolve name clashes, copies each item, and adds new folders to the tree through
' HandleFolderPair. The form fields for cancellation, error code and byte counters are reset at
' the start of each run, and UI work is passed to the UI thread through Invoke.
Imports Welmero.Device.iPhoneDevice
Imports System.IO
Imports System.Threading

Namespace Welmero.AppUnion
Partial Public Class FileManage
    Inherits Welmero.Components.tbBaseGuiForm

    Private iScreen As Welmero.Components.IApplication
    Private dlgMessage As MessageForm
    Private CurrentViewMode As View

    ''' <summary>
    ''' Decides which AFC handle and path mapping threadUp uses. iTunesFileSharing and
    ''' DocumentFileSharing nodes take the sharing handle.
    ''' </summary>
    Private CurrentNodeType As TreeNodeType
    ''' <summary>
    ''' threadUp copies this at its start and compares the copy again at the end, so the list view
    ''' is refreshed only if the user is still on the same folder.
    ''' </summary>
    Private CurrentPhoneFolder As String
    ''' <summary>
    ''' Checked after each item and during size counting, so a cancel takes effect between files and
    ''' not in the middle of a file.
    ''' </summary>
    Private IsOperateCanceled As Boolean
    ''' <summary>
    ''' threadUp resets this to Success. A ConnectFailed value sends a failed copy to the failure
    ''' list instead of a retry, and adds a lost-connection note to the failure dialog.
    ''' </summary>
    Private ErrorCode As Welmero.Device.ErrorType
    Private IsAllowOperate As Boolean

    ''' <summary>
    ''' Both counters are zeroed before each run. The total is the summed local size of files and
    ''' folders, and the completion report passes it as both done and total.
    ''' </summary>
    Private dataTransferTotal As Int64
    Private dataTransfered As Int64
    ''' <summary>
    ''' Handle used in place of the normal AFC handle when the current node is a file-sharing node.
    ''' </summary>
    Private iPhoneiTunesSharingAfc As IntPtr

    ''' <summary>
    ''' Its ToString value is the tree key of the root node that HandleFolderPair attaches to at the
    ''' document root.
    ''' </summary>
    Private InputDeviceType As InputType

    ''' <summary>
    ''' Returns PhoneDirectory unchanged when nothing exists there. Otherwise copyNumber rises until Exists
    ''' reports a free path, so the loop ends only when one is found.
    ''' </summary>
    Private Function ExistFileSaveAs(ByVal PhoneDirectory As String, ByVal hAfc As IntPtr) As String
        Dim copyNumber As Integer
        Dim FileName As String
        Dim ext As String
        Dim ParentDir As String
        Dim MapFolderName As String

        copyNumber = 0
        MapFolderName = Path.GetFileNameWithoutExtension(PhoneDirectory)
        ext = Path.GetExtension(PhoneDirectory)
        ParentDir = iPhone.GetDirectoryName(PhoneDirectory).TrimEnd("/"c)
        FileName = PhoneDirectory

        ' A directory has no extension to keep, so a dotted folder name stays whole. For example,
        ' "/Docs/my.pack" becomes "/Docs/my.pack(1)", not "/Docs/my(1).pack".
        If iPhone.IsDirectory(hAfc, PhoneDirectory) Then
            MapFolderName &= ext
            ext = ""
        End If

        ' Example: "/Docs/a.txt" is taken, so the loop tries "/Docs/a(1).txt", then
        ' "/Docs/a(2).txt", and so on. The parent's trailing "/" was trimmed, so a file at the
        ' root gives "/a(1).txt" and not "//a(1).txt".
        Do
            If copyNumber > 0 Then
                Dim NewName As String = String.Format("{0}({1}){2}", MapFolderName, copyNumber, ext)
                FileName = ParentDir & "/" & NewName
            End If

            If Not iPhone.Exists(hAfc, FileName) Then
                Exit Do
            End If

            copyNumber += 1
        Loop

        Return FileName
    End Function


    ''' <summary>
    ''' Each local path is keyed to the phone folder plus the local file name. With ppath "/Docs/",
    ''' "C:\x\a.txt" maps to "/Docs/a.txt". Adding the same local path twice makes Dictionary.Add
    ''' throw, and two local files that share a name get the same phone path.
    ''' </summary>
    Private Function NewMapPairs(ByRef UploadFiles As List(Of String), ByVal Path As String, ByVal ppath As String) As Dictionary(Of String, String)
        Dim dict As New Dictionary(Of String, String)
        Dim strPPath As String = ppath
        For Each item As String In UploadFiles
            Dim phonePath As String = ""
            Select Case CurrentNodeType
                Case Else
                    phonePath = strPPath.TrimEnd("/"c) & "/" & IO.Path.GetFileName(item)

            End Select

            dict.Add(item, phonePath)
        Next
        Return dict
    End Function

    ''' <summary>
    ''' The list is passed as the thread's start object. IsBackground lets the process exit while an
    ''' upload is still running.
    ''' </summary>
    Public Sub UploadToPhoneThread(ByRef listUploadFiles As List(Of String))
        Dim threadUpload As Thread
        threadUpload = New Thread(AddressOf threadUp)

        threadUpload.IsBackground = True
        threadUpload.Start(listUploadFiles)

    End Sub

#Region " Upload file to iPhone "

    ''' <summary>
    ''' Runs on the worker thread. Any exception is only logged, so the user sees no error dialog
    ''' for a failure outside the per-file handling.
    ''' </summary>
    Private Sub threadUp(ByVal Files As Object)
        Try
            Me.HideProgressPanel(False)

            Dim strCurrentFolder As String = CurrentPhoneFolder

            Dim UploadFiles As List(Of String) = CType(Files, List(Of String))
            If UploadFiles Is Nothing OrElse UploadFiles.Count = 0 Then
                Return
            End If

            Dim lstFailedUpload As Welmero.Components.tbListView = Me.GetCurrentListView()
            Me.ErrorCode = Welmero.Device.ErrorType.Success
            Me.IsOperateCanceled = False
            Me.IsAllowOperate = True
            Me.dataTransferTotal = 0
            Me.dataTransfered = 0
            ' Counters and flags are reset before the controls are disabled. A later cancel or
            ' error then reflects only this run.
            HandleProgress("", 0, 0, ProgressAction.Prepair)
            EnabledControls(False)

            Dim PhoneSystemVersion As String = "", strVersion As String = ""
            Dim VersionNumber As Integer = 200
            PhoneSystemVersion = iPhone.ProductProperty
            strVersion = iPhone.ProductVersion
            ' The dots are stripped and the result padded to three digits. "4.3.1" gives 431,
            ' "5.0" gives "50", padded to 500.
            VersionNumber = CInt(strVersion.Replace(".", "").PadRight(3, "0"c))
            Dim ListFailed As New List(Of String)
            Dim items As New List(Of ListViewItem)
            ' Files count their byte length and anything else counts as a folder. A failure part
            ' way through is swallowed, which leaves a partial total. A cancel jumps straight to
            ' the completion code.
            Try
                For Each File As String In UploadFiles
                    If IO.File.Exists(File) Then
                        Dim fInfo As New IO.FileInfo(File)
                        dataTransferTotal += fInfo.Length
                        Application.DoEvents()
                    Else
                        dataTransferTotal += GetFolderSize(File)
                    End If
                    If Me.IsOperateCanceled Then GoTo UploadFinished
                Next
            Catch ex As Exception
            End Try

            Dim hAfc As IntPtr = IntPtr.Zero
            Dim opttype As Integer = 0

            Dim u As String = strCurrentFolder

            ' Sharing nodes get a rewritten sharing path. On a jailbroken phone, a path under the
            ' Document or Application directory has that prefix stripped and uses the mobile
            ' handle, and an empty result falls back to MobileDir. Every other path uses the
            ' default AFC handle.
            If CurrentNodeType = TreeNodeType.iTunesFileSharing OrElse _
            CurrentNodeType = TreeNodeType.DocumentFileSharing Then
                hAfc = Me.iPhoneiTunesSharingAfc
                u = GetSharingPath(u)
            Else
                If iPhone.Jailbreaked AndAlso (u.StartsWith(Publib.DocumentDirectory) OrElse u.StartsWith(Publib.ApplicationDirectory)) Then
                    hAfc = iPhone.GetMobileAfcHandle()
                    u = u.Replace(Publib.DocumentDirectory, "")
                    u = u.Replace(Publib.ApplicationDirectory, "")
                    If u.Length = 0 Then u = Publib.MobileDir
                Else
                    hAfc = iPhone.GetAfcHandle()
                End If
            End If
            ' Ensures the target folder exists before any copy is made into it.
            iPhone.CreateFolder(u, hAfc)

            Dim DictPairs As Dictionary(Of String, String)
            DictPairs = Nothing
            If CurrentNodeType = TreeNodeType.DocumentFileSharing Then
                DictPairs = NewMapPairs(UploadFiles, strVersion, u)
            Else
                DictPairs = NewMapPairs(UploadFiles, strVersion, u)
            End If

            Dim op As FileOperate = FileOperate.None
            Dim Promptop As Boolean = False
            For Each pair As KeyValuePair(Of String, String) In DictPairs
                Dim mFolder As Welmero.Device.iPhoneFileInfo = Nothing
                Dim tmpFile As String = pair.Key
                Dim tmpPhoneFile As String = pair.Value

                ' The dialog opens only for an existing target while no "don't ask again" choice
                ' is set. The chosen op then stays in force for every later item. With op still
                ' None, the copy simply goes to the mapped path.
                If iPhone.Exists(hAfc, tmpPhoneFile) AndAlso Promptop = False Then
                    If dlgMessage Is Nothing Then
                        dlgMessage = New MessageForm(Me.iScreen)
                    End If

                    dlgMessage.Path = tmpPhoneFile
                    dlgMessage.ShowDialog()
                    op = dlgMessage.Operate
                    Promptop = dlgMessage.UnPrompt
                End If

                If op = FileOperate.Cancel Then
                    Me.IsOperateCanceled = True
                    Exit For
                ElseIf op = FileOperate.Skip Then
                    If iPhone.Exists(hAfc, tmpPhoneFile) Then
                        Continue For
                    End If
                ElseIf op = FileOperate.CopyNew Then
                    ' Picks a free "(n)" name, then swaps an ApplicationDirectory prefix for
                    ' DocumentDirectory.
                    tmpPhoneFile = ExistFileSaveAs(tmpPhoneFile, hAfc)
                    tmpPhoneFile = String.Format("{0}/{1}", IO.Path.GetDirectoryName(tmpPhoneFile), IO.Path.GetFileName(tmpPhoneFile))
                    tmpPhoneFile = tmpPhoneFile.Replace(Publib.ApplicationDirectory, Publib.DocumentDirectory)
                End If
                Try
                    If iPhone.CopyToPhone(hAfc, tmpFile, tmpPhoneFile, New Welmero.Device.DataTransferEventHandler(AddressOf OnDataTransfer)) Then
                        iPhone.IsDirectory(hAfc, tmpPhoneFile, mFolder)
                        If mFolder IsNot Nothing Then
                            If iPhone.Jailbreaked AndAlso hAfc = iPhone.GetMobileAfcHandle() Then
                                tmpPhoneFile = "" & tmpPhoneFile
                            End If
                            items.Add(GetFileContent(tmpPhoneFile, mFolder, Me.CurrentViewMode = View.LargeIcon, False, False, ""))
                            pair = New KeyValuePair(Of String, String)(pair.Key, tmpPhoneFile)
                        End If
                    ElseIf Not Me.IsOperateCanceled Then
                        ' A lost connection, the default handle or a sharing node makes the item
                        ' fail. In any other case, the copy is retried once through the
                        ' handle-less overloads after recreating the current folder.
                        If Me.ErrorCode = Welmero.Device.ErrorType.ConnectFailed OrElse hAfc = iPhone.DefaultAfcHandle Then
                            ListFailed.Add(pair.Key)
                        ElseIf CurrentNodeType = TreeNodeType.iTunesFileSharing OrElse CurrentNodeType = TreeNodeType.DocumentFileSharing Then
                            ListFailed.Add(pair.Key)
                        Else
                            iPhone.CreateFolder(strCurrentFolder)
                            tmpPhoneFile = "" & tmpPhoneFile
                            If iPhone.CopyToPhone(tmpFile, tmpPhoneFile, New Welmero.Device.DataTransferEventHandler(AddressOf OnDataTransfer)) Then
                                iPhone.IsDirectory(tmpPhoneFile, mFolder)
                                If mFolder IsNot Nothing Then
                                    items.Add(GetFileContent(tmpPhoneFile, mFolder, lstFailedUpload.View = View.LargeIcon, False, False, ""))
                                End If
                            Else
                                ListFailed.Add(tmpFile)
                            End If
                        End If
                    End If
                Catch ex As Exception
                    ListFailed.Add(tmpFile)
                End Try

                ' Checked both with and without the handle, so folders created by either copy path
                ' get a tree node. For the mobile handle, DocumentDirectory is put back in front
                ' unless the mapped path began with ApplicationDirectory, because the tree keys
                ' nodes by full path.
                If iPhone.IsDirectory(hAfc, pair.Value, mFolder) OrElse iPhone.IsDirectory(pair.Value, mFolder) Then
                    If iPhone.Jailbreaked AndAlso hAfc = iPhone.MobileAfcHandle Then
                        Dim newpair As KeyValuePair(Of String, String)
                        newpair = New KeyValuePair(Of String, String) _
                        (pair.Key, CStr(IIf(pair.Value.StartsWith(Publib.ApplicationDirectory), tmpPhoneFile, Publib.DocumentDirectory & tmpPhoneFile)))
                        tmpPhoneFile = newpair.Value
                        HandleFolderPair(newpair)
                    Else
                        Dim newpair As KeyValuePair(Of String, String) = _
                            New KeyValuePair(Of String, String)(pair.Key, tmpPhoneFile)
                        HandleFolderPair(newpair)
                    End If
                    items.Add(GetFileContent(tmpPhoneFile, mFolder, lstFailedUpload.View = View.LargeIcon, False, False, ""))
                End If

                If Me.IsOperateCanceled Then
                    Exit For
                End If
            Next
            '上传的目录与当前显示的目录相同
            If strCurrentFolder = CurrentPhoneFolder Then
                Call AddItemsToListView(lstFailedUpload, items, True)
            End If

' Reached both at the normal end and by the cancel jump during size counting. Progress is always
' closed out at 100%.
UploadFinished:
            HandleProgress("", Me.dataTransferTotal, Me.dataTransferTotal, ProgressAction.Completed)
            Me.HideProgressPanel(True)

            ' The success message needs no cancel, no failures and at least one added item. The
            ' failure list appears only while the device is still connected.
            If Not Me.IsOperateCanceled AndAlso ListFailed.Count = 0 AndAlso items.Count > 0 Then
                Call MsgInfo(Language.GetString("上传文件完成"))
            End If

            If ListFailed.Count > 0 AndAlso iPhone.IsConnected Then
                Call ShowFilesFail(Language.GetString("上传文件失败") & Language.GetString("列表"), ListFailed, CStr(IIf(ErrorCode = Welmero.Device.ErrorType.ConnectFailed, Language.GetString("已不能再与设备通信"), "")))
            End If

            Call CountInfo(lblTotalCount, lstFailedUpload.Items.Count, True)
            Call LoadListViewIcon(lstFailedUpload)

            Call HideProgressPanel(True)
        Catch ex As Exception

            Welmero.CoreFoundation.Common.Log("上传文件时发生错误" & Welmero.CoreFoundation.Common.GetExceptionMessage(ex))
        End Try
    End Sub

    ''' <summary>
    ''' Nodes.Find looks up nodes by key, and the full phone path is the node key. A folder that
    ''' already has a node is left alone.
    ''' </summary>
    Private Sub HandleFolderPair(ByVal pair As KeyValuePair(Of String, String))
        Dim findNode As TreeNode() = Me.GetCurrentTreeView().Nodes.Find(pair.Value, True)
        If findNode.Length > 0 Then Return
        Dim sName As String = Path.GetFileName(pair.Value)
        ' Path.GetDirectoryName returns Windows separators, which are turned back into "/" with a
        ' trailing slash. "/Docs/New" gives "\Docs" and then "/Docs/". "/New" gives "\", then
        ' "//", and then "/".
        Dim sDir As String = Path.GetDirectoryName(pair.Value)
        If (sDir Is Nothing) OrElse (sDir.Length = 0) Then
            sDir = "/"
        Else
            sDir = sDir.Replace("\"c, "/"c) & "/"c
            If sDir = "//" Then
                sDir = "/"
            End If
        End If
        ' At the document root, or at the sharing root setDir, the parent is the device-type root
        ' node and not a path node.
        If (Me.btnDocumentManage.Checked AndAlso sDir = "/") OrElse _
        (Me.CurrentNodeType = TreeNodeType.DocumentFileSharing AndAlso sDir = Publib.setDir) Then
            sDir = Me.InputDeviceType.ToString
        End If
        ' The parent is searched with the trailing slash, then without it, and finally the
        ' selected node is used. The new node takes its parent's TreeNodeType tag, or Other if the
        ' tag is missing.
        findNode = Me.GetCurrentTreeView().Nodes.Find(sDir, True)
        If findNode.Length = 0 Then
            findNode = Me.GetCurrentTreeView().Nodes.Find(sDir.TrimEnd("/"c), True)
        End If
        If findNode.Length = 0 Then
            findNode = GetSelectedNode()
        End If
        If findNode.Length >= 1 Then
            Dim m_NodeType As TreeNodeType = TreeNodeType.Other
            If Not findNode(0).Tag Is Nothing Then
                If TypeOf findNode(0).Tag Is TreeNodeType Then
                    m_NodeType = CType(findNode(0).Tag, TreeNodeType)
                End If
            End If

            AddTreeNode(findNode(0), CreateTreeNode(pair.Value, Path.GetFileName(pair.Value), m_NodeType))
        End If
    End Sub

    ''' <summary>
    ''' Called from the upload thread, so the call is passed to the UI thread with Invoke before it
    ''' reads SelectedNode.
    ''' </summary>
    Private Function GetSelectedNode() As TreeNode()
        Dim FindNodes As TreeNode() = Nothing
        If Me.InvokeRequired() Then
            FindNodes = Me.Invoke(New GetSelectedNodeDelegate(AddressOf Me.GetSelectedNode))
        Else
            FindNodes = Me.GetCurrentTreeView().Nodes.Find(Me.GetCurrentTreeView().SelectedNode.Name, True)
        End If
        Return FindNodes
    End Function

#End Region

    ''' <summary>
    ''' Only a single folder can be chosen here, and it is uploaded as a one-item list on the
    ''' background thread.
    ''' </summary>
    Private Sub UploadToPhone()
        Dim FileFolder As FolderBrowserDialog
        Dim listUploadFile As List(Of String)

        FileFolder = New FolderBrowserDialog()
        FileFolder.ShowNewFolderButton = False
        If FileFolder.ShowDialog() = Windows.Forms.DialogResult.OK Then
            listUploadFile = New List(Of String)
            Call listUploadFile.Add(FileFolder.SelectedPath)
            Call UploadToPhoneThread(listUploadFile)
        End If

    End Sub

    ''' <summary>
    ''' Invoke passes the call to the UI thread, because threadUp calls this from its worker thread
    ''' to lock navigation and file actions during a transfer.
    ''' </summary>
    Private Sub EnabledControls(ByVal Enabled As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New EnabledControlsDelegate(AddressOf EnabledControls), Enabled)
        Else
            txtGoToPath.Enabled = Enabled
            tvwLeft.Enabled = Enabled
            btnFolderManage.Enabled = Enabled
            btnRename.Enabled = Enabled
            btnNewFolder.Enabled = Enabled
            btnGoToPath.Enabled = Enabled
            btnGoUp.Enabled = Enabled
            btnRefresh.Enabled = Enabled
            btnDelete.Enabled = Enabled
            btnUpload.Enabled = Enabled
            btnDownload.Enabled = Enabled
            munUpload.Enabled = Enabled
        End If

    End Sub

End Class
End Namespace
