' Handles the file form's toolbar buttons, the panel splitter, dragging items out of the list, and
' the list-view helpers behind them. Dropping selected items outside the list downloads those
' device files into an emptied temporary folder, then swaps the downloaded paths into the shared
' drag data object. The view buttons record a view style, either an app-level one or a general one
' saved through IniSetting, and SetViewStyle applies it to the current list view and refreshes
' thumbnails for non-detail views. Helpers called off the UI thread re-invoke themselves on it
' before touching controls.
Imports System.IO
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports System.Runtime.InteropServices
Imports Welmero.Components
Imports quameVik.Android
Imports System.Text
Imports PkgInstaller
Imports quameVik.iOS

Namespace quameVik
Partial Public Class frmFile
    Inherits frmFileBase

    Private lvwFile As tbListView
    Private lvwFavorite As tbListView
    ''' <summary>
    ''' General view style, applied by SetViewStyle to every node type except UserApp, SystemApp and
    ''' FileSharing.
    ''' </summary>
    Private mViewStyle As View
    ''' <summary>
    ''' View style that SetViewStyle applies only to UserApp, SystemApp and FileSharing nodes.
    ''' </summary>
    Private mAppViewStyle As View
    Private mDeviceType As DeviceType
    ''' <summary>
    ''' Anchor X compared with e.X while dragging a splitter; mIsSplitting gates the resize and is
    ''' cleared on left-button release.
    ''' </summary>
    Private mSplitPoint As Point
    Private mIsSplitting As Boolean
    Private mMinWidth As Integer

    ''' <summary>
    ''' Acts only when the drag is about to drop and the cursor is outside the list's client
    ''' rectangle, both tested in screen coordinates via Cursor.Position.
    ''' </summary>
    Private Sub lvw_QueryContinueDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.QueryContinueDragEventArgs)
        If e.Action = DragAction.Drop Then
            Dim targetRect As Rectangle = GetListViewClientRect()
            If Not targetRect.Contains(Cursor.Position) Then
                Dim files As List(Of String) = CType(mDataObject.GetData("", True), List(Of String))

                Dim lvw As ListView = GetCurrentListView()
                Dim names As New List(Of String)
                For Each item As ListViewItem In lvw.SelectedItems
                    ' Each selected item's text goes through Common.ReplaceWinIllegalName before
                    ' the name list is handed to DownLoadToPC.
                    names.Add(Common.ReplaceWinIllegalName(item.Text))
                Next

                ' Returns before the temp folder is touched when the drag carries no files.
                If files Is Nothing OrElse files.Count <= 0 Then
                    Return
                End If

                Dim tempPath As String = Folder.TempFolder & ""
                ' The temp folder is deleted recursively to clear an earlier drag's files; any
                ' failure is swallowed, and CheckFolder then makes sure the folder exists.
                Try
                    Directory.Delete(tempPath, True)
                Catch ex As Exception
                End Try
                Folder.CheckFolder(tempPath)
                DownLoadToPC(tempPath, files, "", True, False, names)
                names.Clear()
                names = Nothing

                ' The data object's payload is replaced by mDownloadFiles only when the download
                ' produced files; otherwise the original list stays in place.
                If mDownloadFiles IsNot Nothing AndAlso mDownloadFiles.Count > 0 Then
                    Dim info As Object = mDataObject.GetData("")
                    info = mDownloadFiles
                    mDataObject.SetData("", info)
                End If

                e.Action = (DragAction.Drop)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Off the UI thread the method re-enters itself through Invoke, so the label is formatted only
    ''' on the UI thread; ListViewItemCount is assigned after either branch.
    ''' </summary>
    Protected Overrides Sub UpdateListViewItemCount(ByVal count As Integer)
        Dim msg As String = String.Empty
        If Me.lblBottomMessage.InvokeRequired Then
            Me.lblBottomMessage.Invoke(New UpdateListViewItemCountHandler(AddressOf UpdateListViewItemCount), count)
        Else
            msg = String.Format(Language.GetString("N_FileCount"), count)
            SetBottomMessage(msg)
        End If

        ListViewItemCount = count
    End Sub

    ''' <summary>
    ''' Marshals to the list's thread the same way, then adds the items one at a time in list order.
    ''' </summary>
    Public Sub AddListViewItem(ByVal lvw As ListView, lstItem As List(Of ListViewItem))

        If lvw.InvokeRequired Then
            lvw.Invoke(New Action(Of ListView, List(Of ListViewItem))(AddressOf AddListViewItem), lvw, lstItem)
        Else
            For Each item As ListViewItem In lstItem
                lvw.Items.Add(item)
            Next
        End If

    End Sub


    Private Sub RemoveAllListViewItems(ByVal c As ListView)
        If c.InvokeRequired Then
            ' Exit Sub keeps the calling thread from clearing the items itself after the
            ' marshalled call.
            c.Invoke(New RemoveAllListViewItemsHandler(AddressOf RemoveAllListViewItems), c)
            Exit Sub
        End If
        c.Items.Clear()
    End Sub

#Region "菜单事件"

    ''' <summary>
    ''' Moves the left column's width by the mouse travel since mSplitPoint, only while splitting
    ''' with the left button held. Example: width 200, anchor X 5, e.X 35 gives 230; with tlpMain
    ''' 1000 wide, tvwLeft 180 and mMinWidth 100, the width is clamped to 100..720.
    ''' </summary>
    Private Sub Spliter2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Spliter2.MouseMove, Spliter1.MouseMove

        If Not mIsSplitting Then
            Return
        End If

        If e.Button <> Windows.Forms.MouseButtons.Left Then
            Return
        End If

        Dim offset As Integer = e.X - mSplitPoint.X
        Dim width As Integer = CInt(Me.tlpMain.ColumnStyles(0).Width + offset)
        If width < mMinWidth Then
            width = mMinWidth
        ElseIf width >= Me.tlpMain.ClientRectangle.Width - Me.tvwLeft.ClientRectangle.Width - mMinWidth Then
            width = Me.tlpMain.ClientRectangle.Width - Me.tvwLeft.ClientRectangle.Width - mMinWidth
        End If
        Me.tlpMain.ColumnStyles(0).Width = width

    End Sub

    ''' <summary>
    ''' Only a left-button release ends splitting; other buttons leave mIsSplitting set.
    ''' </summary>
    Private Sub Spliter2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Spliter2.MouseUp, Spliter1.MouseUp

        If e.Button = Windows.Forms.MouseButtons.Left Then
            mIsSplitting = False
            Return
        End If

    End Sub


    Private Sub btnUpload_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload.SizeChanged, btnNewFolder.SizeChanged
        ResetToolStripButton()
    End Sub

    ''' <summary>
    ''' Acts only when btnViewSmallIcon is checked and selects Details view. For UserApp, SystemApp,
    ''' FileSharing and Document nodes only the in-memory styles change; other nodes also save the
    ''' mode through IniSetting. The selected tree node is cast directly, so one must be selected.
    ''' </summary>
    Private Sub btnViewSmallIcon_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnViewList.CheckedChanged
        If Not Me.btnViewSmallIcon.Checked Then
            Return
        End If

        Dim nodeType As TreeNodeType = CType(Me.tvwLeft.SelectedNode, tbTreeNode).TreeNodeType
        If nodeType = TreeNodeType.UserApp OrElse nodeType = TreeNodeType.SystemApp OrElse nodeType = TreeNodeType.FileSharing OrElse nodeType = TreeNodeType.Document Then
            mAppViewStyle = View.Details
            mViewStyle = View.Details
        Else
            mViewStyle = View.Details
            IniSetting.SetFileManagerViewMode(mViewStyle)
        End If
        SetViewStyle()

    End Sub

    ''' <summary>
    ''' Same flow as the small-icon handler, with LargeIcon as the style.
    ''' </summary>
    Private Sub btnViewLargeIcon_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnViewLargeIcon.CheckedChanged

        If Not Me.btnViewLargeIcon.Checked Then
            Return
        End If

        Dim nodeType As TreeNodeType = CType(Me.tvwLeft.SelectedNode, tbTreeNode).TreeNodeType
        If nodeType = TreeNodeType.UserApp OrElse nodeType = TreeNodeType.SystemApp OrElse nodeType = TreeNodeType.FileSharing OrElse nodeType = TreeNodeType.Document Then
            mAppViewStyle = View.LargeIcon
            mViewStyle = View.LargeIcon
        Else
            mViewStyle = View.LargeIcon
            IniSetting.SetFileManagerViewMode(mViewStyle)
        End If
        SetViewStyle()
    End Sub

    ''' <summary>
    ''' VoiceMemo nodes skip the view assignment and go straight to the thumbnail refresh. Document
    ''' nodes take mViewStyle here, because only UserApp, SystemApp and FileSharing use
    ''' mAppViewStyle. Details view returns early with no thumbnails; FileSearch and MyFavorite use
    ''' the search thumbnail routine.
    ''' </summary>
    Private Sub SetViewStyle()
        Dim cuurentLvwFile As tbListView = Me.GetCurrentListView()

        If cuurentLvwFile Is Nothing Then
            Return
        End If

        If mTreeNodeType <> TreeNodeType.VoiceMemo Then
            If mTreeNodeType = TreeNodeType.UserApp OrElse mTreeNodeType = TreeNodeType.SystemApp OrElse mTreeNodeType = TreeNodeType.FileSharing Then
                cuurentLvwFile.View = mAppViewStyle
            Else
                CType(cuurentLvwFile, ListView).View = mViewStyle
            End If
            UpdateListViewStyle(cuurentLvwFile)

            If cuurentLvwFile.View = View.Details Then
                Return
            End If
        End If

        If mTreeNodeType = TreeNodeType.FileSearch OrElse mTreeNodeType = TreeNodeType.MyFavorite Then
            UpdateSearchThumbnail(cuurentLvwFile)
        Else
            ''设置 缩略图的显示
            UpdateThumbnailOther(cuurentLvwFile)
        End If

    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click

        ' A FileSharing form with an empty tree reloads the device list instead of refreshing
        ' files.
        If Me.mFormType = FileFormType.FileSharing Then
            If tvwLeft.Nodes.Count = 0 Then
                RefreshFileDeviceList(True)
                Return
            End If
        End If

        If tvwLeft.SelectedNode IsNot Nothing Then
            SetButtonFocus(CType(sender, tbButton))
            RefreshFile()
        Else
            RefreshFileDeviceList(True)
        End If

    End Sub

    Private Sub SetButtonFocus(ByVal btn As tbButton)
        ' Focus always goes to btnRefresh, whichever button is passed, and only when a device type
        ' is set and a device exists.
        If mDeviceType <> DeviceType.None AndAlso Me.mDevice IsNot Nothing Then
            Me.btnRefresh.Focus()
        End If
    End Sub

    Private Sub btnSelectPath_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SelectPath()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        SetButtonFocus(CType(sender, tbButton))
        DeleteFile()
    End Sub

    Private Sub btnNewFolder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewFolder.Click
        SetButtonFocus(CType(sender, tbButton))
        CreateFolder()
    End Sub

    Private Sub btnUpload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpload.Click
        SetButtonFocus(CType(sender, tbButton))
        UploadFile()
    End Sub

    Private Sub ToolStripControlHost_DropdownClosed(ByVal sender As Object, ByVal e As EventArgs)
        ' Reopens the upload menu just under btnUpload, positioned in pnlTop coordinates.
        Dim sourcePoint As New Point(0, btnUpload.Bottom)
        Me.munUpload.Show(Me.pnlTop, sourcePoint)
    End Sub

    Private Sub menuUploadFiles_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuUploadFiles.Click
        UploadFile()
    End Sub


    Private Sub menuViewAsThumbnail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetThumbnailView()
    End Sub


#End Region
    ''' <summary>
    ''' 复制路径
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CopyPath()
        ' Copies the first selected item's Name, or the selected tree node's path when nothing is
        ' selected; clipboard errors are swallowed.
        Dim path As String = String.Empty
        Dim lvwFile As ListView = Me.GetCurrentListView()
        If lvwFile.SelectedItems.Count <= 0 Then
            path = CType(Me.tvwLeft.SelectedNode, tbTreeNode).TreeNodePath
        Else
            path = lvwFile.SelectedItems(0).Name
        End If
        Try
            System.Windows.Forms.Clipboard.SetText(path)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Opens the folder holding the first selected item of lvwFile, or lvwFavorite in the favorites
    ''' view, and reselects it there. Example: Name "/a/b/c.txt" gives "\a\b" from GetDirectoryName,
    ''' turned back into "/a/b".
    ''' </summary>
    Private Sub ShowReturnDirectory()
        Dim lvw As ListView = Me.lvwFile
        If mTreeNodeType = TreeNodeType.MyFavorite Then
            lvw = Me.lvwFavorite
        End If

        If lvw.SelectedItems.Count <= 0 Then
            Return
        End If

        Dim path As String = lvw.SelectedItems(0).Name
        Dim dirPath As String = System.IO.Path.GetDirectoryName(path).Replace("\", "/")
        Dim folderPath As String = Join(dirPath.Split("/"c), "/")

        ChangeFolderNode(folderPath)

        ' Pending messages are processed before the item is looked up by key in the newly shown
        ' list; if the key is missing, nothing is selected.
        Application.DoEvents()
        Dim lvwCurrent As tbListView = Me.GetCurrentListView()
        If lvwCurrent.Items.ContainsKey(path) Then
            lvwCurrent.Focus()
            lvwCurrent.Items(path).EnsureVisible()
            lvwCurrent.Items(path).Selected = True
        End If
    End Sub
End Class
End Namespace
