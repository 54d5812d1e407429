' Drives the right-hand file list and the file-sharing side of the file browser. It switches which
' main panel is visible, maps a selected tree node to an app package key or path, and picks the
' AFC handle for the node type. It also loads app icons into two image lists. The methods share
' packagesInfo, appsFileSharingTyoe, currentTag, StorageDirectory and LastDirectory. Methods that
' touch controls re-enter themselves on the UI thread through Invoke before doing any work.
Imports System.IO
Imports System.Threading
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Namespace quameVik
Partial Public Class frmFile
    Inherits frmFileBase

    Dim imList As ImageList
    Private AppsImageList As ImageList
    Private lvwRight As tbListView

    Dim StorageDirectory As String
    ''' <summary>
    ''' The last path handed to GetAfcByFileSharing; EnumDirectory compares against it so the
    ''' file-sharing AFC connection is reopened only when the path changes.
    ''' </summary>
    Dim LastDirectory As String
    ''' <summary>
    ''' Package info keyed by a string that tree node names and the values of appsFileSharingTyoe
    ''' are compared against.
    ''' </summary>
    Dim packagesInfo As Dictionary(Of String, FileSharingPackageInfo)
    ''' <summary>
    ''' Maps a FileSharingType to its key in packagesInfo; read by GetAppUUID and
    ''' GetCurrentFileSharingPackageInfo.
    ''' </summary>
    Dim appsFileSharingTyoe As Dictionary(Of FileSharingType, String)
    Dim currentTag As FileSharingType
    Dim hfileSearch As IntPtr
    Dim currentHouseArrestType As Welmero.Device.HouseArrestType
    Dim currentFileSharingPackageInfo As FileSharingPackageInfo

    ''' <summary>
    ''' Each panel's Visible is written only when it differs from the requested value, so panels
    ''' already in the right state are left alone. The loading label text is refreshed only when the
    ''' loading panel's visibility changes.
    ''' </summary>
    Private Sub SwitchMainPanel(ByVal showCtrlTUI As Boolean, ByVal showTbTui As Boolean, ByVal showFileSharingBrowser As Boolean, ByVal showLoading As Boolean, ByVal showVersionTooLow As Boolean, Optional ByVal showFileSearch As Boolean = False)
        If Me.InvokeRequired Then
            ' The argument array must keep the parameter order of this method, including
            ' showFileSearch, because the delegate is invoked positionally.
            Me.Invoke(New SwitchMainPanelCallback(AddressOf SwitchMainPanel), New Object() {showCtrlTUI, showTbTui, showFileSharingBrowser, showLoading, showVersionTooLow, showFileSearch})
        Else
            If Me.pnltbTuiBackground.Visible <> showCtrlTUI Then
                Me.pnltbTuiBackground.Visible = showCtrlTUI
            End If
            If Me.pnltbTui.Visible <> showTbTui Then
                Me.pnltbTui.Visible = showTbTui
            End If
            If Me.pnlFileSharingBrowser.Visible <> showFileSharingBrowser Then
                Me.pnlFileSharingBrowser.Visible = showFileSharingBrowser
            End If
            If Me.pnlLoading.Visible <> showLoading Then
                Me.lblLoadingDocumentSharing.Text = Me.Language.GetString("")
                Me.pnlLoading.Visible = showLoading
            End If
            If Me.pnlDeviceVersionIsTooLow.Visible <> showVersionTooLow Then
                Me.pnlDeviceVersionIsTooLow.Visible = showVersionTooLow
            End If
            If Me.panelFileSearch.Visible <> showFileSearch Then
                Me.panelFileSearch.Visible = showFileSearch
            End If
            ' Z-order is adjusted on every call, even when the visibility of pnltbTuiBackground
            ' did not change.
            If showCtrlTUI Then
                pnltbTuiBackground.BringToFront()
            Else
                pnltbTuiBackground.SendToBack()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Matching on item Name ignores case, and only the first match is updated. Each item needs at
    ''' least three subitems, or SubItems(2) throws.
    ''' </summary>
    Private Sub LoadDataIntoRightListView(ByVal fileName As String, ByVal path As String)
        For Each item As ListViewItem In lvwRight.Items
            If item.Name.ToLower = fileName.ToLower Then
                UpdateListViewItemSubItems(item, path)
                Exit For
            End If
        Next
    End Sub

    Private Sub UpdateListViewItemSubItems(ByRef item As ListViewItem, ByVal path As String)
        item.SubItems(2).Text = path
    End Sub


    ''' <summary>
    ''' Reads the Tag of subitem 2, not the Text that UpdateListViewItemSubItems writes. Returns ""
    ''' when no item matches or the tag is empty.
    ''' </summary>
    Private Function GetItemStoragePath(ByVal fileName As String) As String
        Dim path As Object
        Dim storagePath As String = ""
        For Each item As ListViewItem In Me.lvwRight.Items
            If item.Name.ToLower = fileName.ToLower Then
                path = item.SubItems(2).Tag
                If Not String.IsNullOrEmpty(CStr(path)) Then
                    storagePath = CStr(path)
                End If
                Exit For
            End If
        Next
        Return storagePath
    End Function

    ''' <summary>
    ''' Any path not starting with "/Documents" falls back to the "/Documents/" root, e.g. "/tmp/a"
    ''' gives "/Documents/". The test is a plain prefix, so "/DocumentsX" passes through unchanged.
    ''' </summary>
    Private Function ConvertPathToAppInfoPath(ByVal path As String) As String
        If path.StartsWith("/Documents") Then
            Return path
        Else
            Return "/Documents/"
        End If
    End Function

    Protected Overrides Function GetAfcHandle() As IntPtr
        Return GetAfcHandle(Me.mTreeNodeType)
    End Function

    ''' <summary>
    ''' FileSharingApp builds a new handle from currentFileSharingPackageInfo on each call. The long
    ''' list of node types and Case Else both return the device's default handle.
    ''' </summary>
    Private Overloads Function GetAfcHandle(ByVal tvwNodeType As TreeNodeType) As IntPtr
        Dim handle As IntPtr = IntPtr.Zero

        Select Case tvwNodeType
            Case TreeNodeType.FileSharingApp
                handle = AfcHandleGenerator.GenerateFileSharingAfcHandle(currentFileSharingPackageInfo)
            Case TreeNodeType.FileSharing, TreeNodeType.Document, TreeNodeType.Video, TreeNodeType.iBooks
                handle = Me.miTunesFileSharingAfc
            Case TreeNodeType.FileSearch
                handle = hfileSearch
            Case TreeNodeType.MyFavorite, TreeNodeType.iPod, TreeNodeType.UDisk, TreeNodeType.Ringtones, TreeNodeType.VoiceMemo, TreeNodeType.Cydia, TreeNodeType.PxlInstall, TreeNodeType.Installous, TreeNodeType.SystemApp, TreeNodeType.UserApp, TreeNodeType.Media, TreeNodeType.Root, TreeNodeType.Other, TreeNodeType.Common, TreeNodeType.FileSystem
                handle = Me.mDevice.DefaultAfcHandle
            Case Else
                handle = Me.mDevice.DefaultAfcHandle
        End Select

        Return handle
    End Function

    ''' <summary>
    ''' Besides answering, this sets lvwRight.AllowDrop as a side effect. With no selected node it
    ''' returns True and leaves AllowDrop untouched. The comparison with StorageDirectory is
    ''' case-sensitive.
    ''' </summary>
    Private Function IsWriteable() As Boolean
        If Me.tvwLeft.SelectedNode Is Nothing Then Return True
        Dim text As String = tvwLeft.SelectedNode.Name
        If String.Compare(text, Me.StorageDirectory, False) = 0 Then
            Me.lvwRight.AllowDrop = False
            Return False
        Else
            Me.lvwRight.AllowDrop = True
            Return True
        End If
    End Function

    ''' <summary>
    ''' Strips a known package key that precedes "(". For example, "com.x.app(Docs)" with key
    ''' "com.x.app" becomes "(Docs)". Replace removes every occurrence of the key, and a name
    ''' starting with "(" (pos = 0) is returned unchanged.
    ''' </summary>
    Private Function ConvertTreeNodeNameToPath(ByVal name As String) As String
        Dim pos As Integer
        Dim ls, path As String
        ls = name

        pos = name.IndexOf("(")
        If pos > 0 Then
            path = name.Substring(0, pos)
            If Me.packagesInfo.ContainsKey(path) Then
                ls = ls.Replace(path, "")
            End If
        End If

        Return ls
    End Function

    ''' <summary>
    ''' Walks from the node toward the root, testing each node's name as a key. A non-root node
    ''' tagged with TreeNodeType value 17 has its name converted first. The walk stops at the first
    ''' key found in packagesInfo. It returns "" on meeting StorageDirectory or after passing the
    ''' root.
    ''' </summary>
    Private Function GetPackageInfoKeyFromNode(ByVal selectedNode As TreeNode) As String
        Dim key As String
        Dim currentNode As TreeNode
        key = selectedNode.Name
        currentNode = selectedNode
        While True
            If currentNode.Parent IsNot Nothing Then
                If TypeOf currentNode.Tag Is TreeNodeType AndAlso CInt(currentNode.Tag) = 17 Then
                    key = ConvertTreeNodeNameToPath(key)
                End If
            End If
            If packagesInfo.ContainsKey(key) Then Exit While
            If key = Me.StorageDirectory Then
                key = ""
                Exit While
            End If
            currentNode = currentNode.Parent
            If currentNode Is Nothing Then
                key = ""
                Exit While
            End If
            key = currentNode.Name
        End While

        Return key
    End Function

    ''' <summary>
    ''' Matches by the enum's name string with a linear scan. Returns "" when no type matches.
    ''' </summary>
    Private Function GetAppUUID(ByVal typeName As String) As String
        Dim uuid As String = ""
        For Each sharingType As FileSharingType In appsFileSharingTyoe.Keys
            If typeName = sharingType.ToString() Then
                uuid = appsFileSharingTyoe(sharingType)
                Exit For
            End If
        Next
        Return uuid
    End Function

    ''' <summary>
    ''' An empty path does nothing. Otherwise the handle stored in miTunesFileSharingAfc, which
    ''' GetAfcHandle returns for the FileSharing node types, is replaced only when the path differs
    ''' from LastDirectory.
    ''' </summary>
    Private Sub EnumDirectory(ByVal sender As System.Windows.Forms.TreeNode)

        Dim path As String

        path = GetPathFromNode(sender)

        Debug.Print("file sharing package id" & path)
        If path.Length > 0 Then
            If String.Compare(LastDirectory, path, False) = 0 Then Exit Sub
            Me.LastDirectory = path
            Me.miTunesFileSharingAfc = Me.mDevice.GetAfcByFileSharing(LastDirectory, currentHouseArrestType, False)
        End If

    End Sub

    ''' <summary>
    ''' Returns without changes when packagesInfo is Nothing or empty. Icons are added to both image
    ''' lists under the package's UniqueName.
    ''' </summary>
    Private Sub LoadAndShowAppFileSharingAppIcon()
        If InvokeRequired Then
            Invoke(New ThreadStart(AddressOf LoadAndShowAppFileSharingAppIcon))
        Else
            If Me.packagesInfo Is Nothing Then Exit Sub
            If Me.packagesInfo.Count <= 0 Then Exit Sub

            For Each packInfo As FileSharingPackageInfo In packagesInfo.Values
                If packInfo.AppIcon IsNot Nothing Then
                    If Me.imList.Images.ContainsKey(packInfo.Identifier) Then
                    Else
                        Me.imList.Images.Add(packInfo.UniqueName, packInfo.AppIcon)
                    End If
                End If
                If packInfo.AppIcon IsNot Nothing Then
                    If Not Me.AppsImageList.Images.ContainsKey(packInfo.Identifier) Then
                        Me.AppsImageList.Images.Add(packInfo.UniqueName, packInfo.AppIcon)
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Clears whichever list view GetCurrentListView returns, on the UI thread.
    ''' </summary>
    Private Sub ClearMediaContainer()
        Dim currentListView As ListView
        If Me.InvokeRequired Then
            Me.Invoke(New ThreadStart(AddressOf ClearMediaContainer))
        Else
            currentListView = GetCurrentListView()
            currentListView.Items.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Throws KeyNotFoundException if currentTag has no entry in appsFileSharingTyoe. Keys are
    ''' compared case-sensitively. The whole dictionary is scanned, so the last matching key wins,
    ''' and Nothing is returned if none match.
    ''' </summary>
    Private Function GetCurrentFileSharingPackageInfo() As FileSharingPackageInfo
        Dim info As FileSharingPackageInfo = Nothing
        Dim directory As String = appsFileSharingTyoe(currentTag)
        For Each key As String In packagesInfo.Keys
            If String.Compare(key, directory, False) = 0 Then
                info = packagesInfo(key)
            End If
        Next
        Return info
    End Function

    ''' <summary>
    ''' The directory depends on both the sharing type and the connected device's ProductType.
    ''' </summary>
    Private Function GetDirectoryByFileSharingType(ByVal type As FileSharingType) As String
        Return GetFileSharingDirectory(type, mDevice.ProductType)
    End Function

End Class
End Namespace
