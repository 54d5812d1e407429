' Handles address-bar navigation in a device's file tree and keeps the per-device table of
' programs used to open each file-sharing type. Pressing Enter in the path box calls GotoPath,
' which normalises and checks the text against the device and then hands it to GotoSpeDire.
' GotoSpeDire tries to select a matching tree node and falls back to ExpandTreeByPath, using
' Get_子节点 to choose among several matches. LoadOpenWithSoft merges stored entries with defaults
' and saves them back only when something changed.
#Region "Imports"

Imports quameVik.Core
Imports quameVik.Core.IO
Imports Welmero.CoreFoundation
#End Region

Namespace quameVik
Partial Public Class frmFile
    Inherits frmFileBase

    ''' <summary>
    ''' View mode for file-management nodes; IsLargeIcon reads it for every node type except the app
    ''' and file-sharing ones.
    ''' </summary>
    Private mFileView As System.Windows.Forms.View
    Private mAppView As System.Windows.Forms.View
    ''' <summary>
    ''' False only while GotoSpeDire is inside its Expand call on the selected node, and True again
    ''' once that call returns.
    ''' </summary>
    Private mExpandSuccess As Boolean
    ''' <summary>
    ''' Filled by LoadOpenWithSoft from MusicDB, keyed by file-sharing type, for the current device.
    ''' </summary>
    Private mDictOpenWith As Dictionary(Of FileSharingType, String)

    '表单操作

#Region "Override"

    ''' <summary>
    ''' App, user-app and file-sharing nodes use mAppView, and every other node type uses mFileView,
    ''' so the two areas keep independent icon modes.
    ''' </summary>
    Protected Overrides Function IsLargeIcon() As Boolean
        '系统应用和用户应用、功能设置  与文件管理中定义的图标显示方式不同
        If (Me.mTreeNodeType = TreeNodeType.SystemApp) OrElse (Me.mTreeNodeType = TreeNodeType.UserApp) OrElse (Me.mTreeNodeType = TreeNodeType.FileSharing) Then
            Return Me.mAppView = View.LargeIcon
        Else
            Return Me.mFileView = View.LargeIcon
        End If
    End Function

#End Region

#Region "打开方式"

    ''' <summary>
    ''' Each fixed type that is missing gets its default from GetDefaultOpenWith, while existing
    ''' entries are left as stored.
    ''' </summary>
    Private Sub LoadOpenWithSoft()
        Me.mDictOpenWith = MusicDB.Instance().Get_OpenWith_Soft(Me.mDevice.Identifier)
        Dim blnChanged As Boolean = False

        With Me.mDictOpenWith
            If Not .ContainsKey(FileSharingType.Music) Then
                .Add(FileSharingType.Music, Me.GetDefaultOpenWith(FileSharingType.Music))
                blnChanged = True
            End If

            If Not .ContainsKey(FileSharingType.Video) Then
                .Add(FileSharingType.Video, Me.GetDefaultOpenWith(FileSharingType.Video))
                blnChanged = True
            End If

            If Not .ContainsKey(FileSharingType.Picture) Then
                .Add(FileSharingType.Picture, Me.GetDefaultOpenWith(FileSharingType.Picture))
                blnChanged = True
            End If

            If Not .ContainsKey(FileSharingType.Ebook) Then
                .Add(FileSharingType.Ebook, Me.GetDefaultOpenWith(FileSharingType.Ebook))
                blnChanged = True
            End If

            If Not .ContainsKey(FileSharingType.Document) Then
                .Add(FileSharingType.Document, Me.GetDefaultOpenWith(FileSharingType.Document))
                blnChanged = True
            End If

            If Not .ContainsKey(FileSharingType.Office) Then
                .Add(FileSharingType.Office, Me.GetDefaultOpenWith(FileSharingType.Office))
                blnChanged = True
            End If

            If Not .ContainsKey(FileSharingType.Archive) Then
                .Add(FileSharingType.Archive, Me.GetDefaultOpenWith(FileSharingType.Archive))
                blnChanged = True
            End If

            If Not .ContainsKey(FileSharingType.Tui) Then
                ' Tui is the one entry that is always brought in line with the device: it is added
                ' if absent, or overwritten when it differs from GetTuiAppSKU.
                Dim strSku As String = Me.mDevice.GetTuiAppSKU()
                .Add(FileSharingType.Tui, strSku)
                blnChanged = True
            ElseIf .Item(FileSharingType.Tui) <> Me.mDevice.GetTuiAppSKU() Then
                .Item(FileSharingType.Tui) = Me.mDevice.GetTuiAppSKU()
                blnChanged = True
            End If
        End With

        ' Writing back only on change avoids a database save on every load when the stored table
        ' is already complete and current.
        If blnChanged Then
            Me.SaveOpenWithSoft(Me.mDictOpenWith)
        End If
    End Sub

    ''' <summary>
    ''' Returns False early if the prefix test fails; otherwise the name is lower-cased so the
    ''' suffix comparisons ignore case.
    ''' </summary>
    Private Function IsPictureFile(ByVal name As String) As Boolean
        Dim result As Boolean
        If Not name.StartsWith("") Then
            Return False
        End If

        result = False
        name = name.ToLower()
        If name.EndsWith("") OrElse _
           name.EndsWith("") OrElse _
           name.EndsWith("") OrElse _
           name.EndsWith("") OrElse _
           name.EndsWith("") OrElse _
           name.EndsWith("") Then
            result = True
        End If

        Return result
    End Function

    ''' <summary>
    ''' Same structure as IsPictureFile, with a longer list of suffixes.
    ''' </summary>
    Private Function IsMediaFile(ByVal name As String) As Boolean
        Dim result As Boolean
        If Not name.StartsWith("") Then
            Return False
        End If

        result = False
        name = name.ToLower()
        If name.EndsWith("") OrElse _
           name.EndsWith("") OrElse _
           name.EndsWith("") OrElse _
           name.EndsWith("") OrElse _
           name.EndsWith("") OrElse _
           name.EndsWith("") OrElse _
           name.EndsWith("") OrElse _
           name.EndsWith("") OrElse _
           name.EndsWith("") OrElse _
           name.EndsWith("") OrElse _
           name.EndsWith("") OrElse _
           name.EndsWith("") OrElse _
           name.EndsWith("") OrElse _
           name.EndsWith("") OrElse _
           name.EndsWith("") Then
            result = True
        End If

        Return result
    End Function

#End Region

#Region "地址定位"

    ''' <summary>
    ''' Only Enter with non-empty text triggers navigation; whitespace-only text still gets through
    ''' and is reported by GotoPath.
    ''' </summary>
    Private Sub txtFilePath_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        If e.KeyCode = Keys.Enter Then
            If Me.txtFilePath.Text.Length > 0 Then
                Me.GotoPath()
            End If
        End If
    End Sub

    Private Sub GotoPath()
        ' The prefix is added only to non-blank text, so the blank check that follows still sees
        ' the original input.
        If Me.txtFilePath.Text.Trim.Length > 0 AndAlso Not Me.txtFilePath.Text.StartsWith("") Then
            Me.txtFilePath.Text = "" & Me.txtFilePath.Text
        End If

        If Me.txtFilePath.Text.Trim.Length = 0 Then
            ' The dialog is owned by this form when it has no parent, and by mApplication when it
            ' is hosted.
            MessageBox.Show(IIf(Me.Parent Is Nothing, Me, Me.mApplication), Language.GetString("_未输入路径"), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.txtFilePath.Focus()
            Exit Sub
        End If

        ' This first existence check runs without the AFC handle; GotoSpeDire checks again with
        ' the handle it gets itself.
        If Not Me.mDevice.Exists(Me.txtFilePath.Text) Then
            MessageBox.Show(IIf(Me.Parent Is Nothing, Me, Me.mApplication), String.Format(Language.GetString("_路径不存在"), Me.txtFilePath.Text), Language.GetString("_"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        Me.GotoSpeDire(Me.txtFilePath.Text)
    End Sub

    '打开Dirctory.Text指定位置
    Private Function GotoSpeDire(ByVal Dirctory As String) As Boolean
        ' Returns True only when a node ends up selected through the final branch, or when
        ' ExpandTreeByPath reports success.
        Dim bFive As Boolean = False
        Try
            Dim afc As IntPtr = Me.GetAfcHandle()

            '先在子节点找寻
            Dim ddsTreeNodes() As TreeNode = Me.tvwLeft.Nodes.Find(Dirctory, True)
            ' Find with searchAllChildren set to True matches node keys (Name) anywhere in the
            ' tree; a unique hit is selected but still returns False.
            If ddsTreeNodes.Length = 1 Then
                Me.tvwLeft.SelectedNode = ddsTreeNodes(0)
                Return bFive
            End If

            ' Asking for the node that is already selected changes nothing.
            If Me.tvwLeft IsNot Nothing AndAlso Me.tvwLeft.SelectedNode IsNot Nothing AndAlso Dirctory = Me.tvwLeft.SelectedNode.Text Then
                Return False
            End If

            If Not Me.mDevice.Exists(afc, Dirctory) Then
                MessageBox.Show(IIf(Me.Parent Is Nothing, Me, Me.mApplication), String.Format(Language.GetString("_路径不存在"), Dirctory), Language.GetString("_"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If

            ' Outside file sharing, an existing path that fails the prefix test is not navigated
            ' to.
            If Me.mTreeNodeType <> TreeNodeType.FileSharing Then
                If Me.mDevice.Exists(afc, Dirctory) AndAlso Not Dirctory.StartsWith("") Then
                    Return bFive
                End If
            End If

            ' With no usable selection there are no children to search, so the tree is rebuilt
            ' along the path instead.
            If Me.tvwLeft.SelectedNode Is Nothing OrElse Me.tvwLeft.SelectedNode.Name = "" Then
                bFive = Me.ExpandTreeByPath(Dirctory)
                Return bFive
            End If

            ' Only direct children of the selected node are searched here, unlike the tree-wide
            ' search above.
            Dim ddsSubNodes() As TreeNode = Me.tvwLeft.SelectedNode.Nodes.Find(Dirctory, False)
            If ddsSubNodes.Length = 0 Then
                '没有找到又刷新一下
                bFive = Me.ExpandTreeByPath(Dirctory)
                Return bFive
            End If

            Dim ddsTheNodeToFind As TreeNode = Me.Get_子节点(ddsSubNodes, Dirctory)
            If ddsTheNodeToFind Is Nothing Then
                Return False
            End If

            ' The parent is expanded first so that EnsureVisible can scroll to a child that is
            ' actually shown.
            Dim dtv As TreeNode = Me.tvwLeft.SelectedNode
            If Not dtv.IsExpanded Then
                Me.mExpandSuccess = False
                dtv.Expand()
                Me.mExpandSuccess = True
            End If

            ddsTheNodeToFind.EnsureVisible()
            Me.tvwLeft.SelectedNode = ddsTheNodeToFind
            bFive = True

        Catch ex As Exception

        End Try

        ' Any exception thrown in the Try is swallowed and the method returns bFive as it stood at
        ' that point.
        Return bFive
    End Function

    ''' <summary>
    ''' Expects a non-empty array. For "/a/b" the wanted text is "b"; among several nodes the last
    ''' whose Text equals it wins, and if none match the first node is returned.
    ''' </summary>
    Private Function Get_子节点(ByVal ddsTreeNodes() As TreeNode, ByVal dirctory As String) As TreeNode
        Dim ddsTreeNode As TreeNode = Nothing
        Dim name路径 As String = System.IO.Path.GetFileName(dirctory)

        If ddsTreeNodes.Length = 1 Then
            ddsTreeNode = ddsTreeNodes(0)
            Return ddsTreeNode
        End If

        For Each dtv As TreeNode In ddsTreeNodes
            If dtv.Text = name路径 Then
                ddsTreeNode = dtv
            End If
        Next

        If ddsTreeNode Is Nothing Then
            ddsTreeNode = ddsTreeNodes(0)
        End If

        Return ddsTreeNode
    End Function

#End Region

End Class
End Namespace
