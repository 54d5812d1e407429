' Opens the item selected in a file list according to its file kind and the current tree node
' type. Plist files go to a plist editor, images to a viewer fed by background thumbnail threads,
' and files to the open routines. Any other entry is downloaded into mTempFolder and shown in the
' explorer. The image viewer's select and delete events call back into this form, which fetches
' images into the same temp folder on demand or deletes them from the list and the device.
Imports quameVik
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports System.Threading
Imports System.IO

Namespace quameVik
Partial Public Class frmFile
    Inherits quameVik.frmFileBase

    ''' <summary>
    ''' Local cache folder for downloaded entries and viewed images, keyed by file name only, with
    ''' the device folder dropped.
    ''' </summary>
    Private mTempFolder As String
    ''' <summary>
    ''' Handle used for plist items in place of GetAfcHandle() when the tree node type is
    ''' FileSearch.
    ''' </summary>
    Private mSearchAfcHandle As IntPtr

    Private Sub OpenSelectedItem(ByVal c As ListView)
        Dim g As String
        Dim e As ListViewItem
        Dim m As String
        ' With nothing selected this does nothing, and with several selected only the first is
        ' opened.
        If c.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        g = c.SelectedItems.Item(0).Name
        e = c.SelectedItems.Item(0)
        If IsPlistFile(e.Name) Then
            m = e.Name
            Dim y As IntPtr = GetAfcHandle()
            Dim x As New frmPlistEdit(mApplication)
            ' Search results are opened through the search handle rather than the normal one.
            If mTreeNodeType = TreeNodeType.FileSearch Then
                y = Me.mSearchAfcHandle
            End If
            x.Show(mApplication, m, mDevice, y, "")
        ElseIf IsImageFile(e.Name) Then
            Dim s As Welmero.Components.tbImageViewForm = New Welmero.Components.tbImageViewForm
            s.HideButton = Welmero.Components.ToolBarButtonType.tbbSingle
            s.ListView.SuspendLayout()
            ' The viewer receives every image in the source list, not just the selected one, so it
            ' can page through them. The surrounding SuspendLayout and ResumeLayout batch the
            ' adds.
            For Each itm As ListViewItem In c.Items
                If IsImageFile(itm.Name) Then
                    Dim av As New ListViewItem()
                    av.Name = itm.Name
                    av.ImageKey = itm.ImageKey
                    ' The second subitem's Tag is read as a size in bytes, and appending "" makes
                    ' a missing tag read as 0. For example, 3145728 / 1048576 = 3, which is above
                    ' 2 and gives True, while exactly 2 MB gives False.
                    av.Tag = New Welmero.Components.ImageEventArgs(itm.Name, CBool(IIf(Val(itm.SubItems.Item(1).Tag & "") / (1024 * 1024) > 2, True, False))) '如果图片大于2M，则为缩略图选中的效果
                    s.ListView.Items.Add(av)
                End If
            Next
            s.ListView.ResumeLayout()
            s.ViewType = Welmero.Components.ViewType.Single
            ' Sharing the source image list lets the copied ImageKey values resolve in the viewer.
            s.ListView.LargeImageList = c.LargeImageList
            s.SelectItemName = e.Name
            If mTreeNodeType = TreeNodeType.FileSharing Then
                s.HideButton = Welmero.Components.ToolBarButtonType.tbbSingle
            End If
            ' Thumbnails load on a background thread so the viewer shows at once, and IsBackground
            ' stops the thread from keeping the process alive.
            If mTreeNodeType = TreeNodeType.FileSearch Then
                Dim y As Thread = New Thread(New ParameterizedThreadStart(AddressOf UpdateThumbnailSearch))
                y.IsBackground = True
                y.Start(s.ListView)
            Else
                Dim y As Thread = New Thread(New ParameterizedThreadStart(AddressOf UpdateThumbnailOther))
                y.IsBackground = True
                y.Start(s.ListView)
            End If
            ' Removing before adding keeps each handler attached only once.
            RemoveHandler s.SelectItemChanged, AddressOf OnImageSelectItemChanged
            AddHandler s.SelectItemChanged, AddressOf OnImageSelectItemChanged
            RemoveHandler s.DeleteClick, AddressOf OnImageDeleteClick
            AddHandler s.DeleteClick, AddressOf OnImageDeleteClick
            s.Show()
        ElseIf mTreeNodeType = TreeNodeType.MyFavorite AndAlso e.Tag = Welmero.Components.ListViewItemType.File Then
            '收藏夹中的文件
            If mDevice.FindFileOniPhone(g) Then
                ' Favorites are opened only if the file is still found on the device.
                OpenPath(g)
            End If
        ElseIf mTreeNodeType = TreeNodeType.FileSearch AndAlso e.Tag = Welmero.Components.ListViewItemType.File Then
            OpenSearchItem(g)
        ElseIf e.Tag = Welmero.Components.ListViewItemType.File Then
            OpenItem(g)
        Else
            '查找内容地址
            m = Path.Combine(mTempFolder, Path.GetFileName(e.Name))
            ' A temp copy that is open elsewhere cannot be replaced, so the user is told and
            ' nothing is downloaded.
            If IsFileInUse(m) Then
                tbMessageBox.Show(IIf(Me.Parent Is Nothing, Me, mApplication), String.Format(Language.GetString(""), e.Name), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Try
                ' The old copy is removed so the download writes a fresh one, and a missing file
                ' does not make File.Delete throw.
                File.Delete(m)
            Catch ex As Exception
                tbMessageBox.Show(IIf(Me.Parent Is Nothing, Me, mApplication), String.Format(Language.GetString(""), e.Name), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End Try
            Dim files As New List(Of String)
            Dim info As New WatcherFileInfo
            files.Add(e.Name)
            info.FileOniPhone = e.Name
            DownLoadToPC(mTempFolder, files, String.Empty, False, True, Nothing)
            info.FileOnPC = m
            ' A cancelled download stops here, before the explorer is opened on a file that may be
            ' incomplete.
            If mCancel Then
                Exit Sub
            End If
            Welmero.CoreFoundation.Common.OpenExplorer(m)
        End If
    End Sub

    ''' <summary>
    ''' A missing file counts as not in use, and any exception while opening it counts as in use.
    ''' </summary>
    Private Function IsFileInUse(ByVal filePath As String) As Boolean
        If Not File.Exists(filePath) Then
            Return False
        End If
        Try
            Dim openedFile As FileStream = OpenFileUnLock(filePath)
            openedFile.Close()
            openedFile = Nothing
        Catch ex As Exception
            Return True
        End Try
        Return False
    End Function


    ''' <summary>
    ''' Downloads only when no cached copy exists and returns Nothing if the download fails. ToUpper
    ''' makes ".png" and ".PNG" both use the PNG loader.
    ''' </summary>
    Private Function GetImage(ByVal devicePath As String) As Image
        Dim localPath As String
        Dim afcHandle As IntPtr
        localPath = Path.Combine(mTempFolder, System.IO.Path.GetFileName(devicePath))
        afcHandle = GetAfcHandle()
        If Not (File.Exists(localPath)) Then
            If Not mDevice.DownFromPhone(afcHandle, devicePath, localPath) Then
                Return Nothing
            End If
        End If
        If Path.GetExtension(devicePath).ToUpper = ".PNG" Then
            Return Welmero.CoreFoundation.iPhonePNG.ImageFromFile(localPath)
        End If
        Return Welmero.CoreFoundation.Common.ImageFromFile(localPath)
    End Function

    ''' <summary>
    ''' Deletes from the device only when the current list holds an item whose key is the image's
    ''' device path.
    ''' </summary>
    Private Sub OnImageDeleteClick(ByVal c As Object, ByVal e As ImageEventArgs)
        Dim lv As ListView = GetCurrentListView()
        Dim afcHandle As IntPtr = GetAfcHandle()
        If lv.Items.ContainsKey(e.ImagePath) Then
            lv.Items.RemoveByKey(e.ImagePath)
            mDevice.DeleteFile(afcHandle, e.ImagePath)
        End If
    End Sub

    ''' <summary>
    ''' The viewer waits on this call, which may download the image before returning.
    ''' </summary>
    Private Sub OnImageSelectItemChanged(ByVal c As Object, ByVal e As ImageEventArgs)
        e.Image = GetImage(e.ImagePath)
    End Sub

    Private Function IsOfficeFile(ByVal fileName As String) As Boolean

        ' Contains matches anywhere in the name, so "a.docs.txt" also returns True.
        If fileName.Contains(".doc") _
            OrElse fileName.Contains(".docx") _
            OrElse fileName.EndsWith(".doc") _
            OrElse fileName.Contains(".docx") _
            OrElse fileName.Contains(".xls") _
            OrElse fileName.Contains(".xlsx") _
            OrElse fileName.EndsWith(".xls") _
            OrElse fileName.EndsWith(".xls") _
            OrElse fileName.Contains(".rtfd") Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' 即将重命名文件
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Public Sub lvw_BeforeLabelEdit(sender As Object, e As System.Windows.Forms.LabelEditEventArgs)
        '当图片在重命名的时候，不与ctrl+C, Ctrl+V等快捷键冲突
        tsmiCopyPath.ShortcutKeys = System.Windows.Forms.Keys.None
        ' Items in favorites cannot be renamed, and both shortcut keys are cleared in every case.
        If mTreeNodeType = TreeNodeType.MyFavorite Then
            e.CancelEdit = True
        End If
        tsmiPaste.ShortcutKeys = System.Windows.Forms.Keys.None
    End Sub

End Class
End Namespace
