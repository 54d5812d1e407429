' Handlers for the file manager's context menus and toolbar buttons when working with a connected
' device. Most of them hand off to other members of the partial class and then call
' psnlSearch(False), which closes the jump-to-path panel after any action. The shared fields hold
' the current tree node type, the list view mode, and the AFC handle and root path that a search
' runs against. Folder export walks the device tree recursively and writes one tab-separated line
' per file into a text file. A search from the text box must set SearchAFCHandle, SearchFilePath
' and InitFileSearch before DoSearch is called.
Imports System.IO
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class FileManage
    Inherits Welmero.Components.tbBaseGuiForm

    Dim objDevice As iPhoneDevice
    Private lvFiles, lvPictures As tbListView
    Private ViewMode As View
    Dim CurType As TreeNodeType
    Private mTipClosed As Boolean
    ''' <summary>
    ''' Set to True when a search starts from the search box, and cleared when the search is
    ''' cancelled.
    ''' </summary>
    Private InitFileSearch As Boolean
    Private lvFileSharing As tbListView
    ''' <summary>
    ''' Handle used as the search root while the document-management button is checked.
    ''' </summary>
    Private DocumentFcAfcHandle As IntPtr
    Private LastPath As String
    Private CurDocumentFolder As DocumentFolderType
    ''' <summary>
    ''' SearchAFCHandle and SearchFilePath are filled in by SearchText_KeyDown just before DoSearch
    ''' runs.
    ''' </summary>
    Private SearchAFCHandle As IntPtr
    Private SearchFilePath As String

    ''' <summary>
    ''' Export is offered only for Root, Media and Other nodes. Any other node type falls past the
    ''' If block and shows the "no files" message instead.
    ''' </summary>
    Private Sub ExportFolder_Click(sender As Object, e As EventArgs)
        Try
            If (CurType = TreeNodeType.Root OrElse CurType = TreeNodeType.Media OrElse CurType = TreeNodeType.Other) Then
                Dim dlgSaveFile As New SaveFileDialog
                dlgSaveFile.Filter = "文本文档|*.txt"
                dlgSaveFile.Title = "保存文本文件"
                dlgSaveFile.FileName = Me.CurFolderPath(Me.GetCurrentTreeView().SelectedNode)
                If (dlgSaveFile.ShowDialog = Windows.Forms.DialogResult.OK) Then
                    ' Passing False for append overwrites an existing file. Encoding.Default
                    ' writes in the system ANSI code page. The Using block closes the file before
                    ' the tips form is shown.
                    Using InStream As New StreamWriter(dlgSaveFile.FileName, False, System.Text.Encoding.Default)
                        Dim curPath As String = Me.GetCurrentTreeView().SelectedNode.Name
                        Me.ExportFolderFilesToFile(curPath, InStream)
                    End Using
                    Me.GetForm(Of TipsForm)().ShowForm("")
                End If
                ' This Exit Sub stops the successful path from falling through to the warning
                ' message below.
                Exit Sub
            End If
            Call MessageBox.Show("当前选定的目录没有包含文件.", vbNullString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Catch ex As Exception
            Call MessageBox.Show(ex.Message, vbNullString, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Walks the device tree depth-first. Each file becomes one line holding its full path, its
    ''' creation time and its size, separated by tabs. Directories recurse into themselves and
    ''' produce no line of their own.
    ''' </summary>
    Private Sub ExportFolderFilesToFile(ByVal Path As String, ByVal InStream As StreamWriter)
        Dim nodes As String() = Nothing
        Dim file As iPhoneFileInfo = Nothing
        Dim i As Integer
        Dim path_params As String

        nodes = Me.objDevice.GetFiles(Path, True)
        file = Nothing
        For i = 0 To nodes.Length - 1
            ' TrimEnd prevents a doubled slash. For example, "/DCIM/" with node "a.jpg" gives
            ' "/DCIM/a.jpg", and root "/" trims to "" so the child becomes "/a.jpg".
            path_params = Path.TrimEnd("/"c) & "/" & nodes(i)
            If Me.objDevice.IsDirectory(path_params, file) Then
                Me.ExportFolderFilesToFile(path_params, InStream)
            Else
                InStream.WriteLine(path_params & vbTab & file.dwCreationTime.ToString("yyyy/MM/dd HH:mm:ss") & vbTab & file.st_size)
            End If
            ' Pumps the message loop so the UI keeps painting during a long walk. This also means
            ' other handlers can run while the export is still in progress.
            Application.DoEvents()
        Next
    End Sub

    Private Sub Export_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.DownloadSelectedItems()
    End Sub

    Private Sub Rename_Click(sender As Object, e As EventArgs) Handles tsmiRename.Click
        Me.BeginRenameItem()
    End Sub

    Private Sub Delete_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.DoDelete()
    End Sub

    Private Sub Import_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.AddUploadFileTo()
    End Sub

    Private Sub MakeFolder_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.ShowCreateNewFilderDlg()
    End Sub

    Private Sub SelectNone_Click(sender As Object, e As EventArgs) Handles tsmiSelectNone.Click
        Me.DeselectAll()
    End Sub

    Private Sub AddToMyFavorite_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiAddToMyFavorite.Click
        Me.AddToFavorite()
    End Sub

    Private Sub PasteFromClipboard_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.PasteFromClipboard()
    End Sub

    ''' <summary>
    ''' Reads only the clipboard's file drop list. If the clipboard holds no files, the list stays
    ''' empty and no upload starts.
    ''' </summary>
    Private Sub PasteFromClipboard()
        Dim lstFiles As New List(Of String)
        For Each strFile As String In Clipboard.GetFileDropList()
            lstFiles.Add(strFile)
        Next
        If lstFiles IsNot Nothing AndAlso lstFiles.Count > 0 Then
            Me.UploadToPhoneThread(lstFiles)
        End If
    End Sub

    Private Sub Operate_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles munOperate.Opening
        ' Recomputed every time the menu opens, so the item always reflects the current state.
        tsmiCopyFromPC.Enabled = Me.EnableCopyFromPC()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.munSearch.Show(Me.tbSearch, New Point(10, Me.tbSearch.Height - 4))
    End Sub

    Private Sub SearchText_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
        ' Enter is ignored while pnlSearch is visible. An empty search box also does nothing.
        If Me.pnlSearch.Visible Then
            Exit Sub
        End If
        If e.KeyCode = Keys.Enter Then
            If Me.tbSearch.Text.Length > 0 Then
                ' In document mode the search covers only the current document folder, using the
                ' document AFC handle. Otherwise it covers the whole device from "/" using the
                ' default handle.
                If Me.btnDocumentManage.Checked Then
                    Me.SearchAFCHandle = Me.DocumentFcAfcHandle
                    Me.SearchFilePath = Me.CurDocumentFolder.ToString()
                Else
                    Me.SearchAFCHandle = Me.objDevice.DefaultAfcHandle
                    Me.SearchFilePath = "/"
                End If
                Me.InitFileSearch = True
                Me.DoSearch()
            End If
        End If
    End Sub

    Private Sub btnCancelSearch_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.picSearch.Visible = False
        Me.ShowDocument()
        Me.InitFileSearch = False
    End Sub

    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.OpenSelectedItem(Me.GetCurrentListView())
    End Sub

    ''' <summary>
    ''' The selected node's name is stored in LastPath before the parent is selected. A node with no
    ''' parent, such as a root, leaves the selection unchanged.
    ''' </summary>
    Private Sub GoBack()
        If Me.GetCurrentTreeView() IsNot Nothing Then
            If Me.GetCurrentTreeView().SelectedNode IsNot Nothing AndAlso Me.GetCurrentTreeView().SelectedNode.Parent IsNot Nothing Then
                Me.LastPath = Me.GetCurrentTreeView().SelectedNode.Name
                Me.GetCurrentTreeView().SelectedNode = Me.GetCurrentTreeView().SelectedNode.Parent
            End If
        End If
        Me.psnlSearch(False)
    End Sub

    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.DownloadSelectedItems()
        Me.psnlSearch(False)
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.DoDelete()
        Me.psnlSearch(False)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRefresh.Click
        Me.ChangeTreeNode()
        Me.psnlSearch(False)
    End Sub

    Private Sub btnUpload_Click(ByVal sender As Object, ByVal e As EventArgs)
        Me.psnlSearch(False)
        Me.munUpload.Show(Me.btnUpload, New Point(0, Me.btnUpload.Bottom))
    End Sub

    Private Sub pastePic_Click(sender As Object, e As EventArgs)
        Call Me.PasteFromClipboard()
        Call Me.psnlSearch(False)
    End Sub

    Private Sub btnSwitchView_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim tmpLV As tbListView
        ' Toggles between Details and LargeIcon. Any other current value becomes Details.
        Me.ViewMode = CType(IIf(Me.ViewMode = View.Details, View.LargeIcon, View.Details), View)
        tmpLV = Me.GetCurrentListView()
        ' The voice-memo list keeps its own view, but the toggled mode is still saved and
        ' reflected on the button.
        If Me.CurType <> TreeNodeType.VoiceMemo Then
            tmpLV.View = Me.ViewMode
            Call Me.ResetFileListWidth(tmpLV)
        End If
        If Me.CurType = TreeNodeType.FileSearch Then
            Call Me.SwitchThumbnail(tmpLV)
        Else
            Call Me.SwitchThumbnail(tmpLV)
        End If
        Call Me.psnlSearch(False)
        SaveViewMode(Me.ViewMode)
        ' The button's checked state mirrors the view: it is checked for LargeIcon and unchecked
        ' for Details.
        If Me.ViewMode = View.LargeIcon Then
            Me.btnSwitchView.Checked = True
        Else
            Me.btnSwitchView.Checked = False
        End If
    End Sub

    Private Sub PackUnpack(ByVal sender As Object, ByVal e As EventArgs)
        ' A column width of 0 marks the collapsed state. Expanding restores a fixed width of 192
        ' and shows the left panel.
        If Me.tlpMain.ColumnStyles.Item(0).Width = 0 Then
            Me.tlpMain.ColumnStyles.Item(0).Width = 192
            Me.pnlLeft.Visible = True
        Else
            Me.tlpMain.ColumnStyles.Item(0).Width = 0
            Me.pnlLeft.Visible = False
        End If
        Me.psnlSearch(False)
    End Sub

    Private Sub btnCloseTip_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' mTipClosed records that the user dismissed the tip panel, not just that it is hidden.
        Me.mTipClosed = True
        Me.pnlTip.Visible = False
    End Sub

    Private Sub btnShowPic_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnShowPic.Click
        Dim tmpLV As tbListView
        ' The branches are checked in order. Search results use lvPictures when the first selected
        ' item is a picture, judged by its Tag or its name. A PxlInstall node with no selection
        ' opens Explorer. A favorite node adds to favorites. File-sharing nodes use lvFileSharing.
        ' Everything else uses lvFiles.
        If (Me.CurType = TreeNodeType.FileSearch) Then
            tmpLV = CType(Me.GetCurrentListView(), tbListView)
            If tmpLV.SelectedItems.Count > 0 AndAlso (Me.IsPicture(tmpLV.SelectedItems(0).Tag) OrElse Me.IsImageFile(tmpLV.SelectedItems(0).Name)) Then
                Me.ShowPictures(Me.lvPictures)
            Else
                Me.ShowNoPicture()
            End If
        ElseIf Me.CurType = TreeNodeType.PxlInstall AndAlso Me.lvFiles.SelectedItems.Count = 0 Then
            Common.OpenExplorer("")
        ElseIf Me.IsFavoriteNode Then
            Me.AddToFavorite()
        ElseIf Me.CurType = TreeNodeType.iTunesFileSharing OrElse Me.CurType = TreeNodeType.DocumentFileSharing Then
            Me.ShowPictures(Me.lvFileSharing)
        Else
            Me.ShowPictures(Me.lvFiles)
        End If
        Me.psnlSearch(False)
    End Sub

    Private Sub btnJumpTo_Click(sender As Object, e As EventArgs)
        ' Toggles the jump-to panel. When opening it, all the text is selected so typing replaces
        ' the previous path.
        If Me.pnlJumpTo.Visible Then
            Me.psnlSearch(False)
        Else
            Me.psnlSearch(True)
            Me.txtGoToPath.Focus()
            Me.txtGoToPath.SelectAll()
        End If
    End Sub

    Private Sub GoToPath_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGoToPath.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Enter with an empty box does nothing.
            If Len(Me.txtGoToPath.Text) > 0 Then
                Me.GoToPath()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clicking the background panel closes the jump-to panel.
    ''' </summary>
    Private Sub tmpPanel_Click(sender As Object, e As EventArgs)
        Call Me.psnlSearch(False)
    End Sub

    ''' <summary>
    ''' Status is typed Object and assigned straight to Visible, so it relies on late-bound
    ''' conversion to Boolean. True raises the panel above its siblings, and False hides it and
    ''' sends it behind them.
    ''' </summary>
    Private Sub psnlSearch(ByVal Status As Object)
        Me.pnlJumpTo.Visible = Status
        If Status Then
            Call Me.pnlJumpTo.BringToFront()
        Else
            Call Me.pnlJumpTo.SendToBack()
        End If
    End Sub
End Class
End Namespace
