' Picks the active list view and tree view for the form and decides which file operations are
' enabled. It also stops background threads and provides file helpers: recursive folder size and a
' unique file name. Most checks go through m_NodeType and m_CurrentPath. So GetCurrentListView and
' the folder checks work on the view that matches the selected tree node. Load threads are keyed
' by node type and sync threads by folder path, and each is removed from its dictionary when
' aborted.
Imports System.IO
Imports Welmero.Device
Imports Welmero.Components
Imports Microsoft.Win32
Imports PkgInstaller

Namespace Welmero.AppUnion
Partial Public Class FileManage
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' Device whose path properties mark the folders that CheckCanOperate refuses to act on.
    ''' </summary>
    Private iDevice As iPhoneDevice

    ''' <summary>
    ''' Load threads keyed by node type; AbortLoadThreads empties the whole dictionary.
    ''' </summary>
    Private m_ThreadData As Dictionary(Of TreeNodeType, Threading.Thread)
    ''' <summary>
    ''' Sync threads keyed by folder path; AbortSyncThread only removes the entry for m_CurrentPath.
    ''' </summary>
    Private m_SyncThreadData As Dictionary(Of String, Threading.Thread)
    Private lvCurrentFolder, lvSearchFolder, lvMyFav, listViewVoiceMemo As tbListView
    Private m_NodeType As TreeNodeType
    Private m_CurrentPath As String
    Private lvTseeFileSharing As tbListView
    ''' <summary>
    ''' Compared with the selected tree node's name in CheckCanPaste to refuse a paste.
    ''' </summary>
    Private m_LastRightClickListName As String

    ''' <summary>
    ''' True when the active list has at least one item. For iTunes file sharing nodes, the result
    ''' of CheckFileSharingApp replaces that count test, and AndAlso means it is only called when
    ''' the list is non-empty.
    ''' </summary>
    Private Function CheckListHasItems() As Boolean
        Dim blnResult As Boolean = Me.GetCurrentListView().Items.Count > 0
        If blnResult AndAlso Me.m_NodeType = TreeNodeType.iTunesFileSharing Then
            blnResult = Me.CheckFileSharingApp()
        End If
        Return blnResult
    End Function

    ''' <summary>
    ''' Starts from the item count, then forces False when the current path equals one of the listed
    ''' device folders or is empty. A non-empty list at any other path gives True.
    ''' </summary>
    Private Function CheckCanOperate() As Boolean
        Dim blnResult As Boolean = Me.GetCurrentListView().Items.Count > 0
        If Me.m_CurrentPath = Me.iDevice.iPath.UserApplictionFolder OrElse _
           Me.m_CurrentPath = "" & Me.iDevice.iPath.UserMediaFolder OrElse _
           Me.m_CurrentPath = "" OrElse _
           Me.m_CurrentPath = Me.iDevice.iPath.UserDocumentsFolder OrElse _
           Me.m_CurrentPath = "" & Me.iDevice.iPath.UserDocumentsFolder Then
            blnResult = False
        End If
        Return blnResult
    End Function

    ''' <summary>
    ''' Only search, root, other, media and documents nodes map to a list here; any other node type
    ''' returns False. For example, on a Documents node with nothing selected and a non-empty
    ''' m_CurrentPath, the result is True, so the action targets the current folder.
    ''' </summary>
    Private Function CheckSelectedFolder() As Boolean
        Dim blnResult As Boolean = False
        Dim lvw As ListView = Nothing

        If Me.m_NodeType = TreeNodeType.FileSearch Then
            lvw = Me.lvSearchFolder
        ElseIf Me.m_NodeType = TreeNodeType.Root Then
            lvw = Me.lvCurrentFolder
        ElseIf Me.m_NodeType = TreeNodeType.Other OrElse Me.m_NodeType = TreeNodeType.Media Then
            lvw = Me.lvCurrentFolder
        ElseIf Me.m_NodeType = TreeNodeType.Documents Then
            lvw = Me.lvCurrentFolder
        End If

        If lvw Is Nothing Then
            Return blnResult
        End If

        For Each item As ListViewItem In lvw.SelectedItems
            ' Stops at the first selected item tagged as a folder; one folder anywhere in the
            ' selection is enough.
            If item.Tag = ListViewItemType.Folder Then
                blnResult = True
                Exit For
            End If
        Next

        If lvw.SelectedItems.Count = 0 AndAlso Me.m_CurrentPath <> "" Then
            blnResult = True
        End If
        Return blnResult
    End Function

    ''' <summary>
    ''' Paste needs a selected tree node, a node type other than favorites and search, and a node
    ''' name different from the last right-clicked list. The clipboard file drop list must also be
    ''' non-empty; the loop only tests for at least one entry.
    ''' </summary>
    Private Function CheckCanPaste() As Boolean
        Dim blnResult As Boolean = False
        Dim strNodeName As String = ""

        If Me.GetCurrentTreeView().SelectedNode Is Nothing Then
            Return blnResult
        End If

        strNodeName = Me.GetCurrentTreeView().SelectedNode.Name
        If Me.m_NodeType = TreeNodeType.MyFavorite Then
            Return blnResult
        End If

        If Me.m_NodeType <> TreeNodeType.FileSearch AndAlso strNodeName <> Me.m_LastRightClickListName Then
            For Each strFile As String In Clipboard.GetFileDropList()
                blnResult = True
                Exit For
            Next
        End If
        Return blnResult
    End Function

    Private Function CheckSelectedItemTag() As Boolean
        Dim blnResult As Boolean = False
        Dim lvw As ListView = Me.GetCurrentListView()

        ' Only the first selected item is inspected below, and a missing Tag gives False.
        If lvw Is Nothing OrElse lvw.SelectedItems.Count <= 0 Then
            Return blnResult
        End If

        If lvw.SelectedItems(0).Tag Is Nothing OrElse Not lvw.SelectedItems(0).Tag.ToString().ToLower().Contains("") Then
            Return blnResult
        End If

        blnResult = True
        Return blnResult
    End Function

    ''' <summary>
    ''' Both file sharing node types share one list; every node type not matched falls back to the
    ''' current folder list.
    ''' </summary>
    Private Function GetCurrentListView() As ListView
        Dim lvw As ListView = Nothing

        If Me.m_NodeType = TreeNodeType.FileSearch Then
            lvw = Me.lvSearchFolder
        ElseIf Me.m_NodeType = TreeNodeType.MyFavorite Then
            lvw = Me.lvMyFav
        ElseIf Me.m_NodeType = TreeNodeType.VoiceMemo Then
            lvw = Me.listViewVoiceMemo
        ElseIf Me.m_NodeType = TreeNodeType.iTunesFileSharing OrElse Me.m_NodeType = TreeNodeType.DocumentFileSharing Then
            lvw = Me.lvTseeFileSharing
        Else
            lvw = Me.lvCurrentFolder
        End If

        Return lvw
    End Function

    ''' <summary>
    ''' Aborts each thread not yet Stopped and pumps pending window messages after each abort.
    ''' Errors per thread are swallowed so the remaining threads are still handled. The dictionary
    ''' is cleared afterwards whatever each thread's state.
    ''' </summary>
    Private Sub AbortLoadThreads()
        Try
            For Each thd As Threading.Thread In Me.m_ThreadData.Values
                If thd.ThreadState <> Threading.ThreadState.Stopped Then
                    Try
                        thd.Abort()
                        Application.DoEvents()
                    Catch ex As Exception
                    End Try
                End If
            Next
            Me.m_ThreadData.Clear()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub AbortSyncThread()
        Try
            If Me.m_SyncThreadData.ContainsKey(Me.m_CurrentPath) Then
                ' A running sync thread for this path is aborted before its entry is removed.
                If Me.m_SyncThreadData(Me.m_CurrentPath).ThreadState <> Threading.ThreadState.Stopped Then
                    Me.m_SyncThreadData(Me.m_CurrentPath).Abort()
                    Me.m_SyncThreadData.Remove(Me.m_CurrentPath)
                    Application.DoEvents()
                End If
                ' Also removes entries whose thread has already stopped, so a later sync for the
                ' same path can register again.
                Me.m_SyncThreadData.Remove(Me.m_CurrentPath)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The document toggle wins when both buttons are checked; when neither is checked, tvwLeft is
    ''' used.
    ''' </summary>
    Private Function GetCurrentTreeView() As TreeView
        Dim tvw As TreeView = Me.tvwLeft

        If Me.btnDocumentManage.Checked Then
            tvw = Me.tvwLeftDocument
        ElseIf Me.btnFolderManage.Checked Then
            tvw = Me.tvwLeft
        End If

        Return tvw
    End Function

    ''' <summary>
    ''' The prefix test uses the path as given, but the suffix tests use a lowercase copy, so only
    ''' the suffix match ignores case.
    ''' </summary>
    Private Function CheckFileType(ByVal strPath As String) As Boolean
        Dim blnResult As Boolean

        If Not strPath.StartsWith("") Then
            Return False
        End If

        blnResult = False
        strPath = strPath.ToLower()
        If strPath.EndsWith("") OrElse _
           strPath.EndsWith("") OrElse _
           strPath.EndsWith("") OrElse _
           strPath.EndsWith("") OrElse _
           strPath.EndsWith("") OrElse _
           strPath.EndsWith("") Then
            blnResult = True
        End If
        Return blnResult
    End Function

    ''' <summary>
    ''' Same pattern as CheckFileType, with a substring test on the original path first and
    ''' case-insensitive suffix tests after it.
    ''' </summary>
    Private Function CheckFileExtension(ByVal strPath As String) As Boolean
        Dim blnResult As Boolean

        If Not strPath.Contains("") Then
            Return False
        End If

        blnResult = False
        strPath = strPath.ToLower()
        If strPath.EndsWith("") OrElse _
           strPath.EndsWith("") OrElse _
           strPath.EndsWith("") OrElse _
           strPath.EndsWith("") OrElse _
           strPath.EndsWith("") OrElse _
           strPath.EndsWith("") OrElse _
           strPath.EndsWith("") OrElse _
           strPath.EndsWith("") OrElse _
           strPath.EndsWith("") OrElse _
           strPath.EndsWith("") OrElse _
           strPath.EndsWith("") OrElse _
           strPath.EndsWith("") OrElse _
           strPath.EndsWith("") OrElse _
           strPath.EndsWith("") OrElse _
           strPath.EndsWith("") Then
            blnResult = True
        End If
        Return blnResult
    End Function

    ''' <summary>
    ''' Sums file lengths depth-first through every subfolder; a folder holding a 100-byte file and
    ''' a subfolder with a 50-byte file gives 150. Directory errors are not caught here and reach
    ''' the caller.
    ''' </summary>
    Private Function GetFolderSize(ByVal strFolder As String) As Long
        Dim lngSize As Long = 0

        For Each strFile As String In Directory.GetFiles(strFolder)
            lngSize += New FileInfo(strFile).Length
            Application.DoEvents()
        Next

        For Each strDir As String In Directory.GetDirectories(strFolder)
            lngSize += Me.GetFolderSize(strDir)
        Next

        Return lngSize
    End Function

    Private Function FormatPath(ByVal strPath As String) As String
        ' Leading and trailing whitespace is removed before the replacement.
        Return strPath.Trim().Replace("", "")
    End Function

    ''' <summary>
    ''' Returns the first path not on disk, checking disk on every pass with no upper bound. If
    ''' C:\a\report.txt and C:\a\report(1).txt both exist, the result is C:\a\report(2).txt.
    ''' </summary>
    Private Function GetNewFileName(ByVal strFile As String) As String
        Dim intIndex As Integer = 0
        Dim strName As String = Path.GetFileNameWithoutExtension(strFile)
        Dim strExt As String = Path.GetExtension(strFile)
        Dim strDir As String = Path.GetDirectoryName(strFile)
        Dim strResult As String = strFile

        Do
            ' Index 0 tests the original path unchanged.
            If intIndex > 0 Then
                Dim strNewName As String = String.Format("{0}({1}){2}", strName, intIndex, strExt)
                strResult = Path.Combine(strDir, strNewName)
            End If

            If Not File.Exists(strResult) Then
                Exit Do
            End If

            intIndex += 1
        Loop

        Return strResult
    End Function

End Class
End Namespace
