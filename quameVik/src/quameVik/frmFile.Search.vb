' Searches the connected device for files, and on a jailbroken device for app bundles, whose
' folder name or plist-derived name contains the search text, and puts the hits in
' mSearchResultListView. StartSearch runs on the UI thread: it stops any earlier search thread,
' resolves mSearchFolder from the tree selection, and finds or creates the search tree node and
' selects it. It then clears the result list and starts SearchThreadRun on a background thread
' with a SearchPara. SearchThreadRun calls SearchApps when asked, then SearchFiles once, either
' recursively or for one folder, and finally schedules thumbnail updates. The three fields carry
' the search thread, folder and device handle between these steps.
Imports Welmero.Device
Imports System.Collections.Generic
Imports System.Text
Imports System.Threading
Imports Welmero.CoreFoundation
Imports System.Runtime.InteropServices
Imports Welmero.Components
Imports PkgInstaller


Namespace quameVik
Partial Public Class frmFile
    Inherits quameVik.frmFileBase

#Region "搜索"
    ''' <summary>
    ''' Holds the latest search thread so the next StartSearch can check its state and abort it
    ''' before starting another one.
    ''' </summary>
    Dim mSearchThread As System.Threading.Thread
    ''' <summary>
    ''' Set by StartSearch from mCurrentSelectPath, except when the search node itself is selected;
    ''' then the earlier folder is kept and searched again.
    ''' </summary>
    Dim mSearchFolder As String
    ''' <summary>
    ''' Device handle passed to Exists, GetFiles and IsDirectory during a search; it is not assigned
    ''' in this file.
    ''' </summary>
    Dim mSearchFolderHandle As IntPtr

    ''' <summary>
    ''' Copies a plist from the device to a local temp file, parses it as a dictionary and sets
    ''' strValue from the first of three keys that is present, returning True only then. When
    ''' blnReadName is set, strName comes from the first of four name keys found, whether or not
    ''' strValue was found. Any exception, such as a failed cast, is swallowed and the current
    ''' blnResult is returned.
    ''' </summary>
    Private Function ReadAppPlist(ByVal strFile As String, ByRef strValue As String, ByRef strName As String, ByVal blnReadName As Boolean) As Boolean
        Dim blnResult As Boolean = False
        Dim strTempFile As String
        ' Every call downloads to the same temp path, so each read replaces the previous download.
        strTempFile = CStr(GetTempFolder()) & TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(144158)
        Try
            If mDevice.Exists(strFile) Then
                If mDevice.DownFromPhone(strFile, strTempFile) Then
                    ' If the plist root is not a Dictionary(Of Object, Object), the cast throws
                    ' and the Catch returns False.
                    Dim dict As Dictionary(Of Object, Object) = CType(ReadPlistFile(strTempFile), Dictionary(Of Object, Object))
                    If dict IsNot Nothing Then
                        ' Branch order sets priority: only the first branch whose key exists
                        ' supplies strValue, and only that first branch passes the value through
                        ' PlistValueText.
                        If dict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(144182)) Then
                            strValue = CStr(PlistValueText(dict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(144220))))
                            blnResult = True
                        ElseIf dict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(144258)) Then
                            strValue = CStr(dict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(144300)))
                            blnResult = True
                        ElseIf dict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(144342)) Then
                            strValue = CStr(dict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(144382)))
                            blnResult = True
                        End If

                        ' The name lookup runs even when no value key matched, so strName can be
                        ' set while the function returns False.
                        If blnReadName Then
                            If dict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(144422)) Then
                                If TypeOf dict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(144458)) Is String Then
                                    strName = CStr(PlistValueText(dict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(144494))))
                                Else
                                    Dim arrNames As Object() = CType(dict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(144530)), Object())
                                    ' An empty name array leaves strName at whatever the caller
                                    ' passed in.
                                    If arrNames.Length > 0 Then
                                        strName = CStr(PlistValueText(arrNames(0)))
                                    End If
                                End If
                            ElseIf dict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(144566)) Then
                                ' Takes element 0 of the value through late binding with no type
                                ' or length check; an empty array throws and is swallowed by the
                                ' Catch.
                                strName = CStr(dict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(144604))(0))
                            ElseIf dict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(144642)) Then
                                If TypeOf dict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(144692)) Is String Then
                                    strName = CStr(dict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(144742)))
                                Else
                                    Dim arrValues As Object() = CType(dict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(144792)), Object())
                                    If arrValues.Length > 0 Then
                                        strName = CStr(arrValues(0))
                                    End If
                                End If
                            ElseIf dict.ContainsKey(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(144842)) Then
                                If TypeOf dict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(144888)) Is String Then
                                    strName = CStr(PlistValueText(dict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(144934))))
                                Else
                                    Dim arrItems As Object() = CType(dict(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(144980)), Object())
                                    If arrItems.Length > 0 Then
                                        strName = CStr(PlistValueText(arrItems(0)))
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        Return blnResult
    End Function

    ''' <summary>
    ''' Does nothing unless the device is jailbroken. Scans the system application folder, then each
    ''' user application container, for directory entries ending with a fixed suffix. An entry is
    ''' added when its name contains the key, or else when ReadAppPlistRetry succeeds and the
    ''' returned name contains it.
    ''' </summary>
    Private Sub SearchApps(ByVal strKey As String)
        Dim strName As String
        Dim info As Welmero.Device.iPhoneFileInfo
        '搜索应用
        If Not mDevice.Jailbreaked Then Return

        '已越狱，搜索系统程序
        strName = ""
        ' info is shared across iterations; IsDirectory refills it just before CreateListviewItem
        ' reads it, so each item gets its own entry's info.
        info = Nothing
        Dim arrSysApps As String() = CType(GetDeviceFiles(mDevice, GetSystemAppFolder(mDevice.iPath), True), String())
        For i As Integer = 0 To arrSysApps.Length - 1
            Dim strFolder As String = arrSysApps(i)
            Dim strSysPath As String = mDevice.iPath.SystemApplictionFolder & TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145026) & strFolder
            ' The suffix test comes first, so IsDirectory is only called for candidate bundle
            ' names.
            If strFolder.ToLower().EndsWith(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145032)) AndAlso mDevice.IsDirectory(strSysPath, info) Then
                ' OrElse short-circuits, so the plist is downloaded only when the folder name
                ' itself does not match; AndAlso tests strName only after a successful read.
                If TextContains(strFolder.ToLower(), ToLowerText(strKey)) OrElse _
                   (Me.ReadAppPlistRetry(strSysPath, strName, "", False) AndAlso TextContains(strName.ToLower(), ToLowerText(strKey))) Then
                    Dim itemSys As System.Windows.Forms.ListViewItem
                    itemSys = CreateListviewItem(strSysPath, info, mSearchResultListView.View = View.LargeIcon, True, False, "")
                    AddSearchItem(itemSys)
                End If
            End If
        Next

        ' Each directory here is one app container; bundles are looked for one level inside it,
        ' not deeper.
        Dim arrUserApps As String() = mDevice.GetDirectories(mDevice.iPath.UserApplictionFolder)
        For j As Integer = 0 To arrUserApps.Length - 1
            Dim strAppPath As String = CStr(ConcatThree(mDevice.iPath.UserApplictionFolder, TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145044), arrUserApps(j)))
            Dim arrItems As String() = CType(GetDeviceFiles(mDevice, strAppPath, True), String())
            For k As Integer = 0 To arrItems.Length - 1
                Dim strItem As String = arrItems(k)
                Dim strItemPath As String = strAppPath & TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145050) & strItem
                ' Same tests as the system loop, written as early Continue For exits: wrong
                ' suffix, not a directory, then no name match in either the folder or the plist.
                If Not CStr(ToLowerText(strItem)).EndsWith(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145056)) Then Continue For
                If Not mDevice.IsDirectory(strItemPath, info) Then Continue For
                If Not TextContains(ToLowerText(strItem), strKey.ToLower()) Then
                    If Not Me.ReadAppPlistRetry(strItemPath, strName, "", False) Then Continue For
                    If Not TextContains(strName.ToLower(), strKey.ToLower()) Then Continue For
                End If
                Dim item As System.Windows.Forms.ListViewItem
                item = CreateListviewItem(strItemPath, info, GetListViewView(mSearchResultListView) = View.LargeIcon, True, False, "")
                AddSearchItemTo(Me, item)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Lists strFolder through the handle in mSearchFolderHandle. An entry is added when its lower-cased
    ''' name contains the lower-cased key. Recursion has no depth limit and follows every directory,
    ''' whether or not its name matched.
    ''' </summary>
    Private Sub SearchFiles(ByVal strFolder As String, ByVal strKey As String, ByVal blnRecursive As Boolean)
        Dim hDevice As IntPtr
        Dim info As iPhoneFileInfo
        Dim strPath, strFile As String
        Dim arrFiles As String()

        info = Nothing
        strPath = ""
        ' Lowered here as well, so callers may pass any case; recursive calls pass the already
        ' lowered key, for which this is a no-op.
        strKey = CStr(ToLowerText(strKey))
        hDevice = IntPtr.Zero
        hDevice = mSearchFolderHandle

        arrFiles = mDevice.GetFiles(hDevice, strFolder, True)
        For i As Integer = 0 To arrFiles.Length - 1
            strFile = arrFiles(i)
            ' The separator is added only when strFolder does not already end with it, so joined
            ' paths never get a doubled separator.
            strPath = CStr(ConcatTwo(strFolder, IIf(strFolder.EndsWith(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145068)), "", TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145074))) & strFile)
            ' The Boolean result is ignored; the filled info drives both the list item and the
            ' recursion test below.
            mDevice.IsDirectory(hDevice, strPath, info)

            Dim item As System.Windows.Forms.ListViewItem
            item = CreateListviewItem(strPath, info, mSearchResultListView.View = View.LargeIcon, True, False, "")
            ' Both sides are lower-cased, so this ordinal Contains acts as a case-insensitive
            ' match; for example, key "doc" matches "Report.DOCX".
            If strFile.ToLower().Contains(strKey) Then
                AddSearchItemTo(Me, item)
            End If

            Application.DoEvents()
            If blnRecursive Then
                ' Directories are descended whether or not their own names matched, so a match
                ' deep inside a non-matching folder is still found.
                If info.isDirectory Then
                    SearchFiles(strPath, strKey, blnRecursive)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Entry point of mSearchThread; obj must be a SearchPara, or the cast throws and is logged in
    ''' the Catch. On any exception the remaining steps, SetSearching(False) included, are skipped,
    ''' and the exception is logged by both LogSearchError and Common.Log.
    ''' </summary>
    Private Sub SearchThreadRun(ByVal obj As Object)
        Dim para As SearchPara
        Try
            para = CType(obj, SearchPara)
            ' Lowered once here so the name comparisons further down match regardless of case.
            para.SearchText = para.SearchText.ToLower()
            SetSearchingOf(Me, True)

            If para.SearchApp Then
                Me.SearchApps(CStr(GetSearchText(para)))
            End If
            ' The subfolder check comes first, so if both flags are set only the recursive search
            ' runs.
            If Me.IsSearchSubFolders(para) Then
                Me.SearchFiles(para.SearchPath, para.SearchText, True)
            ElseIf Me.IsSearchFolderOnly(para) Then
                Me.SearchFiles(CStr(GetSearchPath(para)), CStr(GetSearchText(para)), False)
            End If

            ' Thumbnails are refreshed only for the large-icon view.
            If Me.mSearchResultListView.View = View.LargeIcon Then
                ' BeginInvoke runs UpdateSearchThumbnails on the UI thread, since this method runs on mSearchThread.
                Me.BeginInvoke(New UpdateThumbnailHandler(AddressOf UpdateSearchThumbnails), Me.mSearchResultListView)
            End If

            '搜索结束
            Me.SetSearching(False)
        Catch ex As Exception
            Me.LogSearchError(ex)
            Common.Log(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145080) & CStr(ExceptionText(ex)))
        End Try
    End Sub

    ''' <summary>
    ''' Starts a new search. Any earlier search thread that is still running is handed to
    ''' AbortThread first, so two searches do not fill the list at once.
    ''' </summary>
    Private Sub StartSearch()
        Try
            ' Only a thread not yet Stopped is aborted; if aborting throws, the error is logged
            ' and the new search still starts.
            If mSearchThread IsNot Nothing Then
                If mSearchThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                    AbortThread(mSearchThread)
                End If
            End If
        Catch ex As Exception
            LogSearchError(ex)
        End Try
        ' Lets pending UI messages run before the tree and list are changed below.
        Application.DoEvents()

        ' When the search node is selected, mCurrentSelectPath holds the search node name instead
        ' of a folder, so the earlier mSearchFolder is kept.
        If mCurrentSelectPath <> TreeNodeType.FileSearch.ToString() Then
            mSearchFolder = Me.mCurrentSelectPath
            ' In UDisk mode, one fixed path is replaced by the device documents folder before
            ' searching.
            If Me.mFormType = FileFormType.UDisk AndAlso mSearchFolder = TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145110) Then
                mSearchFolder = CStr(GetDocumentsFolder(GetDevicePaths(mDevice)))
            End If
        End If

        '判断是否有查找节点
        Dim nodeSelected As System.Windows.Forms.TreeNode = tvwLeft.SelectedNode
        ' Unless a node tagged with node kind 1 is already selected, the search node is looked up,
        ' created if absent, and selected. Document and FileSharing forms put it at top-level
        ' index 0; other form types insert it as the first child of a fixed top-level node.
        If nodeSelected Is Nothing OrElse nodeSelected.Tag Is Nothing OrElse Not TypeOf nodeSelected.Tag Is TreeNodeType OrElse GetNodeKindNumber(nodeSelected.Tag) <> 1 Then
            If mFormType = FileFormType.Document Then
                If CType(GetTopNodes(tvwLeft), TreeNodeCollection)(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145532)) Is Nothing Then
                    '没有
                    Dim nodeSearch As System.Windows.Forms.TreeNode = Nothing
                    nodeSearch = tvwLeft.Nodes.Insert(0, TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145556), CStr(GetLanguageText(Language, TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145580))), TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145644))
                    nodeSearch.SelectedImageKey = TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145668)
                    nodeSearch.Tag = TreeNodeType.FileSearch
                End If
                CType(GetTreeOf(Me), TreeView).SelectedNode = CType(GetTreeOf(Me), TreeView).Nodes(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145692))

            ElseIf mFormType = FileFormType.FileSharing Then
                If CType(GetTopNodes(GetTreeOf(Me)), TreeNodeCollection)(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145116)) Is Nothing Then
                    '没有
                    Dim nodeSearch As System.Windows.Forms.TreeNode = Nothing
                    nodeSearch = CType(GetTopNodes(tvwLeft), TreeNodeCollection).Insert(0, TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145140), Me.Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145164)), TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145228))
                    nodeSearch.SelectedImageKey = TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145252)
                    nodeSearch.Tag = TreeNodeType.FileSearch
                End If
                SelectTreeNode(tvwLeft, CType(GetTopNodes(tvwLeft), TreeNodeCollection)(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145276)))

            Else
                If CType(GetNodeByKey(GetTopNodes(GetTreeOf(Me)), TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145300)), TreeNode).Nodes(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145316)) Is Nothing Then
                    '没有
                    Dim nodeSearch As System.Windows.Forms.TreeNode = Nothing
                    nodeSearch = CType(InsertNode(CType(GetTopNodes(tvwLeft), TreeNodeCollection)(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145340)).Nodes, 0, TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145356), GetLanguageText(Language, TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145380)), TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145444)), TreeNode)
                    SetSelectedImageKey(nodeSearch, TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145468))
                    nodeSearch.Tag = TreeNodeType.FileSearch
                End If
                CType(GetTreeOf(Me), TreeView).SelectedNode = CType(GetTopNodes(GetTreeOf(Me)), TreeNodeCollection)(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145492)).Nodes(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145508))
            End If
        End If

        ' Falls back to a fixed path when the chosen folder does not exist on the device.
        If Not mDevice.Exists(mSearchFolderHandle, mSearchFolder) Then
            mSearchFolder = TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(145716)
        End If
        ' Cleared before the thread starts so results from the previous search are not mixed in.
        mSearchResultListView.Items.Clear()
        BeginSearchList(Me)

        ' Arguments are, in order: folder, raw search text, the two folder-scope menu flags and
        ' the app-search flag; the text is lowered later on the search thread.
        Dim para As SearchPara = New SearchPara(mSearchFolder, txtSearchFile.Text, IsMenuItemChecked(GetSearchFolderItem(Me)), CType(GetSearchFolderTopItem(Me), ToolStripMenuItem).Checked, IsMenuItemChecked(tsmiSearchApp))
        mSearchThread = New Thread(New ParameterizedThreadStart(AddressOf SearchThreadRun))
        ' A background thread does not keep the process alive when the application exits.
        mSearchThread.IsBackground = True
        mSearchThread.Start(para)
    End Sub

#End Region

End Class
End Namespace
