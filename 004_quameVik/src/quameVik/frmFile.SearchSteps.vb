Imports System.Threading
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>
''' What frmFile.15 (the search of the phone's files and apps) calls under its garbled names:
''' each is the plain step its call reads as.
''' </summary>
Partial Public Class frmFile

    ''' <summary>The computer's temp folder (with its separator), where files of the phone are read.</summary>
    Private Shared Function apw() As String
        Return Folder.TempFolder.TrimEnd("\"c, "/"c) & IO.Path.DirectorySeparatorChar
    End Function

    ''' <summary>The property list file read (a dictionary for a dictionary file; Nothing when unreadable).</summary>
    Private Shared Function JSfddMm2LyVktWM2d2ne(ByVal strFile As String) As Object
        Return Welmero.Device.CoreFoundation.ReadPlist_managed(strFile)
    End Function

    ''' <summary>A value of the property list as text.</summary>
    Private Shared Function FToEe6mjpu3RTvxFx0Gp(ByVal value As Object) As String
        Return If(value Is Nothing, String.Empty, value.ToString())
    End Function

    ''' <summary>The names of what the phone's folder holds (folders too when blnWithFolders).</summary>
    Private Shared Function Y4yJMpm2i0ppInCZOwNa(ByVal device As iPhoneDevice, ByVal strFolder As String, ByVal blnWithFolders As Boolean) As String()
        Return If(device.GetFiles(strFolder, blnWithFolders), New String() {})
    End Function

    ''' <summary>The phone's system apps folder.</summary>
    Private Shared Function tfWon0mjc4pmO46rxXlP(ByVal paths As iPhonePath) As String
        Return paths.SystemApplictionFolder
    End Function

    ''' <summary>Whether the text holds the key.</summary>
    Private Shared Function U3ZobSmjYgoZEPKmUMKi(ByVal text As Object, ByVal key As Object) As Boolean
        Return CStr(text).Contains(CStr(key))
    End Function

    ''' <summary>The text in lower case.</summary>
    Private Shared Function oOX64Um24L03ksHm7vgg(ByVal text As Object) As String
        Return CStr(text).ToLower()
    End Function

    ''' <summary>The three texts one after another.</summary>
    Private Shared Function NKpjcRmjiOHsFW2EwThc(ByVal first As Object, ByVal second As Object, ByVal third As Object) As String
        Return String.Concat(first, second, third)
    End Function

    ''' <summary>The two texts one after another.</summary>
    Private Shared Function hkJfyJm2hMtl9HsQ3rZm(ByVal first As Object, ByVal second As Object) As String
        Return String.Concat(first, second)
    End Function

    ''' <summary>The view the list shows.</summary>
    Private Shared Function APhcSwmopkolBFpHyxdT(ByVal lvw As ListView) As View
        Return lvw.View
    End Function

    ''' <summary>Adds an item found to the search's list (on the list's thread).</summary>
    Private Sub nsfmpFdZgj(ByVal item As ListViewItem)
        If bKo1iLgVUL Is Nothing OrElse bKo1iLgVUL.IsDisposed OrElse item Is Nothing Then Return
        If bKo1iLgVUL.InvokeRequired Then
            bKo1iLgVUL.Invoke(New Action(Of ListViewItem)(AddressOf nsfmpFdZgj), item)
            Return
        End If
        If bKo1iLgVUL.Items.ContainsKey(item.Name) Then Return
        bKo1iLgVUL.Items.Add(item)
        UpdateListViewItemCount(bKo1iLgVUL.Items.Count)
    End Sub

    Private Shared Sub RLgbJhm25p31RYQIVsA3(ByVal frm As frmFile, ByVal item As ListViewItem)
        frm.nsfmpFdZgj(item)
    End Sub

    ''' <summary>Whether a search runs: the loading row shows while it does.</summary>
    Private Sub XupmIhC9xN(ByVal blnSearching As Boolean)
        amc = blnSearching
        B5GaKCEtEy(blnSearching)
    End Sub

    Private Shared Sub qxHurbmoGCvIIJoNPYT1(ByVal frm As frmFile, ByVal blnSearching As Boolean)
        frm.XupmIhC9xN(blnSearching)
    End Sub

    ''' <summary>The search's text, folder and kind (sub-folders too; this folder only).</summary>
    Private Shared Function PCPIPom2PJjgunPxet9l(ByVal para As SearchPara) As String
        Return para.SearchText
    End Function

    Private Shared Function G5NBWvm2RhWb8uaDRdqP(ByVal para As SearchPara) As String
        Return para.SearchPath
    End Function

    Private Function UJF0KMm2W884hmF2InKJ(ByVal para As SearchPara) As Boolean
        Return para.SearchFolder
    End Function

    Private Function xcDmD0m20PjXn2RngTYU(ByVal para As SearchPara) As Boolean
        Return para.SearchFolderTop
    End Function

    ''' <summary>The search's list gets its icons.</summary>
    Private Sub anf(ByVal objListView As Object)
        UpdateThumbnailSearch(objListView)
    End Sub

    ''' <summary>A failure of the search is logged.</summary>
    Private Sub PPhCmjmo5HP75crv1OVv(ByVal ex As Exception)
        Common.LogException(ex.ToString())
    End Sub

    Private Shared Function FVKFr4m1O3G0Ej4fcMUJ(ByVal ex As Exception) As String
        Return ex.ToString()
    End Function

    ''' <summary>Stops the search thread still running.</summary>
    Private Shared Sub sSgltamX3O0H08EQnWTK(ByVal thd As Thread)
        Try
            thd.Abort()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>The phone's places; their Documents folder (the U-disk's top).</summary>
    Private Shared Function td4gM1mXYaF9OETWHEix(ByVal device As iPhoneDevice) As iPhonePath
        Return device.iPath
    End Function

    Private Shared Function Gb2lE3mX9yqwEBAsxtCj(ByVal paths As iPhonePath) As String
        Return paths.DocumentsFolder
    End Function

    ''' <summary>The number of the node's kind.</summary>
    Private Shared Function Z2Ztqwm23Jku23ITnU8Z(ByVal tag As Object) As Integer
        Return CInt(tag)
    End Function

    ''' <summary>The tree's top nodes.</summary>
    Private Shared Function fdL23QmXd4M5rmvU3uAC(ByVal tvw As TreeView) As TreeNodeCollection
        Return tvw.Nodes
    End Function

    ''' <summary>The screen's tree.</summary>
    Private Shared Function aog(ByVal frm As frmFile) As TreeView
        Return frm.tvwLeft
    End Function

    ''' <summary>The text of the language key.</summary>
    Private Shared Function FsS57Km1zEMTsNgTrNcT(ByVal lang As LanguageInterface, ByVal key As String) As String
        Return lang.GetString(key)
    End Function

    ''' <summary>Selects the node in the tree.</summary>
    Private Shared Sub P98EngmXIX1f6ehxJWjv(ByVal tvw As TreeView, ByVal node As TreeNode)
        tvw.SelectedNode = node
    End Sub

    ''' <summary>The node of the key among the nodes.</summary>
    Private Shared Function rLqlWbmXrLlQEuIunaHF(ByVal nodes As TreeNodeCollection, ByVal key As String) As TreeNode
        Return nodes(key)
    End Function

    ''' <summary>Inserts a node (key, text, image key) among the nodes at the index.</summary>
    Private Shared Function MVRIT9m2kgotTc0v3yGK(ByVal nodes As TreeNodeCollection, ByVal index As Integer, ByVal key As String, ByVal text As String, ByVal imageKey As String) As TreeNode
        Return nodes.Insert(index, key, text, imageKey)
    End Function

    ''' <summary>The node's image when selected.</summary>
    Private Shared Sub cxYZMYmXb1GGRir8liQq(ByVal node As TreeNode, ByVal imageKey As String)
        node.SelectedImageKey = imageKey
    End Sub

    ''' <summary>A search begins: its list comes to the front, empty.</summary>
    Private Shared Sub oXGhQom2sMArmvZ8X35a(ByVal frm As frmFile)
        frm.bKo1iLgVUL.BringToFront()
        frm.UpdateListViewItemCount(0)
    End Sub

    ''' <summary>Whether the menu item is ticked.</summary>
    Private Shared Function BaiWGem2ZPM9S7u9QFDR(ByVal item As ToolStripMenuItem) As Boolean
        Return item.Checked
    End Function

    ''' <summary>The search menu's "in sub-folders" and "this folder only" items.</summary>
    Private Shared Function mZV51Dmtzumcfnd4Jb4A(ByVal frm As frmFile) As ToolStripMenuItem
        Return frm.tsmiSearchFolder
    End Function

    Private Shared Function Wx03BPm1nYrNuWeGFBiC(ByVal frm As frmFile) As ToolStripMenuItem
        Return frm.tsmiSearchFolderTop
    End Function

End Class

End Namespace
