' Resolves display names and icons for application entries shown in a file manager form's path
' tree and detail list, and searches installed applications by name. LoadPathTree walks the
' children of a tree node, asks GetRealName for each child's name, renames the nodes in batches
' and copies the result into the detail list. LoadTreeIcon and LoadTreeIconFromMacteria cache a
' small icon and a large thumbnail for each extension in paired image lists. LoadAppInfo reads a
' plist fetched from the device to pick a name and an icon path. SearchApp scans the system and
' user application folders and adds matches to the file list. LoadPathTree and both icon loaders
' re-run themselves on the UI thread when called from another thread.
Imports Welmero.Device
Imports System.IO
Imports Welmero.Components
Imports Welmero.Work
Imports Welmero.Core
Imports System.Runtime.InteropServices
Imports Welmero.CoreFoundation
Imports PkgInstaller.SourceManage
Imports PkgInstaller
Imports System.ComponentModel
Imports Welmero.Wizard
Imports Welmero.AppUnion
Imports Welmero.SoftUIManage

Namespace Welmero.AppUnion
Partial Public Class FileManage : Inherits Welmero.Components.tbBaseGuiForm
    ''' <summary>
    ''' The detail list is looked up by the same key as a tree node's Tag or Name.
    ''' </summary>
    Private dtlView As tbListView
    Private lstFiles As tbListView
    ''' <summary>
    ''' IImage pairs with SImage: the small icon is stored under the extension, and the large
    ''' thumbnail under the extension plus "_g".
    ''' </summary>
    Private IImage As ImageList
    Private SImage As ImageList
    ''' <summary>
    ''' Tree_Image pairs with Tree_ImageG: the small icon is stored under the extension, and the
    ''' thumbnail under the extension plus ".app".
    ''' </summary>
    Private Tree_Image As ImageList
    Private Tree_ImageG As ImageList


    ''' <summary>
    ''' Renames the children of parentNode to the names GetRealName returns, and optionally updates
    ''' the matching detail rows. The branch taken depends on which application folder para.Path
    ''' points to.
    ''' </summary>
    Private Sub LoadPathTree(ByVal para As ThreadPara, ByVal parentNode As TreeNode)
        If Me.InvokeRequired Then
            ' Invoke blocks until the same call, with the same arguments, has run on the UI
            ' thread, so the Else branch always touches controls on that thread.
            Me.Invoke(New LoadPathTreeCallBack(AddressOf LoadPathTree), New Object() {para, parentNode})
        Else
            Dim rootName As String = String.Empty
            Dim rootFullName As String = String.Empty
            ' Holds nodes whose text must change, so the tree is repainted in groups rather than
            ' once per node.
            Dim SetDic As New Dictionary(Of TreeNode, String)
            ' For system applications, each child's Tag is itself the path handed to GetRealName.
            If para.Path = idevice.iPath.SystemApplictionFolder Then
                For Each p As TreeNode In parentNode.Nodes
                    If parentNode.Nodes.Count > 0 Then
                        If Me.GetRealName(CStr(p.Tag), rootName, rootFullName, para.LoadIcon) Then
                            If p.Text <> rootName Then
                                SetDic.Add(p, rootName)
                            End If
                            If para.LoadDetail AndAlso Me.dtlView.Items.ContainsKey(p.Tag) Then
                                Dim dtlitem As ListViewItem = dtlView.Items(p.Tag)
                                dtlitem.Text = rootName
                                Me.SyncDtlView(dtlitem, p.Name, rootFullName)
                            End If

                        End If
                        ' SetDic grows by at most one per node, so it is flushed exactly when it
                        ' reaches 15. A count of zero also passes the test, and then the loops do
                        ' nothing.
                        If SetDic.Count Mod 15 = 0 Then

                            For Each k As TreeNode In SetDic.Keys
                                k.Text = SetDic(k)
                            Next
                            SetDic.Clear()
                        End If

                        ' The work runs on the UI thread, so DoEvents lets the form repaint and
                        ' respond between nodes.
                        Application.DoEvents()
                    End If
                Next

                ' Applies the last partial batch. For example, 37 renames are flushed as 15 and 15
                ' inside the loop, and the remaining 7 are applied here.
                For Each k As TreeNode In SetDic.Keys
                    k.Text = SetDic(k)
                Next
            ElseIf para.Path.Contains(idevice.iPath.UserApplictionFolder) OrElse para.Path.StartsWith("<path prefix>") Then
                ' For user applications, and for paths with the given prefix, the name comes from
                ' a ".tb" file inside each child's directory, not from the child path itself.
                For Each p As TreeNode In parentNode.Nodes
                    If parentNode.Nodes.Count > 0 Then

                        For Each sy As String In idevice.GetFiles(CStr(p.Tag), True)
                            If sy.ToLower().EndsWith(".tb") Then
                                ' The file path is built as the node's Tag, a backslash, then the
                                ' file name.
                                Dim realPath As String = CStr(p.Tag) & "\" & sy
                                If Me.GetRealName(realPath, rootName, rootFullName, para.LoadIcon) Then
                                    If p.Text <> rootName Then
                                        SetDic.Add(p, rootName)
                                    End If
                                    If para.LoadDetail AndAlso Me.dtlView.Items.ContainsKey(p.Name) Then
                                        Dim dtlitem As ListViewItem = dtlView.Items(CStr(p.Tag))
                                        dtlitem.Text = rootName
                                        Me.SyncDtlView(dtlitem, realPath, rootFullName)
                                    End If

                                End If
                            End If
                            ' Here the batch check runs once per listed file, not once per node.
                            If SetDic.Count Mod 15 = 0 Then

                                For Each k As TreeNode In SetDic.Keys
                                    k.Text = SetDic(k)
                                Next
                                SetDic.Clear()
                            End If
                        Next

                        Application.DoEvents()
                    End If
                Next

                For Each k As TreeNode In SetDic.Keys
                    k.Text = SetDic(k)
                Next
            End If
            ' The dictionary is emptied and released only after every pending rename has been
            ' applied.
            SetDic.Clear()
            SetDic = Nothing
            Application.DoEvents()
        End If
    End Sub


    ''' <summary>
    ''' Caches the icons for one extension once. CBool(name) needs a string such as "True" or
    ''' "False", or the conversion throws.
    ''' </summary>
    Private Sub LoadTreeIcon(ByVal pathext As String, ByVal name As String)
        Dim ico As Icon
        Dim icoLarge As Icon
        Dim img As Image
        If Me.InvokeRequired Then
            Me.Invoke(New LoadTreeIconCallBack(AddressOf LoadTreeIcon), New Object() {pathext, name})
        ElseIf Not Me.IImage.Images.ContainsKey(pathext) Then
            ico = SystemIcon.GetFileIcon(pathext, False, CBool(name))
            icoLarge = SystemIcon.GetFileIcon(pathext, True, CBool(name))
            ' The large icon is scaled to SImage's size, so that list holds thumbnails of one
            ' consistent size.
            img = Utility.GetThumbnail(icoLarge.ToBitmap, Me.SImage.ImageSize)
            Me.IImage.Images.Add(pathext, ico)
            Me.SImage.Images.Add(pathext & "_g", img)

        End If
    End Sub

    ''' <summary>
    ''' Works like LoadTreeIcon, but fills the tree's image lists instead.
    ''' </summary>
    Private Sub LoadTreeIconFromMacteria(ByVal pathext As String, ByVal name As String)
        Dim ico As Icon
        Dim icoLarge As Icon
        Dim img As Image
        If Me.InvokeRequired Then
            Me.Invoke(New LoadTreeIconCallBack(AddressOf LoadTreeIconFromMacteria), New Object() {pathext, name})
        ElseIf Not Me.Tree_Image.Images.ContainsKey(pathext) Then
            ico = SystemIcon.GetFileIcon(pathext, False, CBool(name))
            icoLarge = SystemIcon.GetFileIcon(pathext, True, CBool(name))
            img = Utility.GetThumbnail(icoLarge.ToBitmap, Me.Tree_ImageG.ImageSize)
            Me.Tree_Image.Images.Add(pathext, ico)
            Me.Tree_ImageG.Images.Add(pathext & ".app", img)

        End If
    End Sub

    ''' <summary>
    ''' Returns True only when one of the name keys is found. IconPath is set only when loadIcon is
    ''' True and an icon key is present. Any exception is swallowed, so a failed read returns False,
    ''' with whatever values were assigned before the failure.
    ''' </summary>
    Private Function LoadAppInfo(ByVal path As String, ByRef RealName As String, ByRef IconPath As String, ByVal loadIcon As Boolean) As Boolean
        Dim result As Boolean = False
        ' The device copies the plist to this temporary file as XML, and Plist.getPlist then
        ' parses it into a dictionary.
        Dim xmlPath As String = Folder.TempFolder & "<temp file>"
        Dim infoDic As Dictionary(Of Object, Object)
        Try
            If Me.idevice.Exists(path) Then
                If Me.idevice.GetXML(path, xmlPath) Then
                    infoDic = Plist.getPlist(xmlPath)
                    If infoDic Is Nothing = False Then
                        ' Name keys are tried in order, and the first one present wins.
                        If infoDic.ContainsKey("DisplayName") Then
                            RealName = CStr(infoDic("DisplayName"))
                            result = True
                        ElseIf infoDic.ContainsKey("CFBundleDisplayName") Then
                            RealName = CStr(infoDic("CFBundleDisplayName"))
                            result = True
                        ElseIf infoDic.ContainsKey("<name key>") Then
                            RealName = CStr(infoDic("<name key>"))
                            result = True
                        End If

                        If loadIcon Then
                            ' Icon keys are also tried in order. A value may be a single string or
                            ' an array, and for an array only the first element is used.
                            If infoDic.ContainsKey("CFBundleSupportedPlatforms") Then
                                If TypeOf infoDic("CFBundleSupportedPlatforms") Is String Then
                                    IconPath = CStr(infoDic("CFBundleSupportedPlatforms"))
                                Else
                                    Dim arry As Object() = CType(infoDic("CFBundleSupportedPlatforms"), Object())
                                    If arry.Length > 0 Then IconPath = CStr(arry(0))
                                End If
                            ElseIf infoDic.ContainsKey("XMLRealPath") Then
                                ' Indexing the value with (0) relies on late binding, and a value
                                ' that cannot be indexed lands in the Catch.
                                IconPath = CStr(infoDic("XMLRealPath")(0))
                            ElseIf infoDic.ContainsKey("<icon key 1>") Then
                                If TypeOf infoDic("<icon key 1>") Is String Then
                                    IconPath = CStr(infoDic("<icon key 1>"))
                                Else
                                    Dim arry As Object() = CType(infoDic("<icon key 1>"), Object())
                                    If arry.Length > 0 Then IconPath = CStr(arry(0))
                                End If
                            ElseIf infoDic.ContainsKey("<icon key 2>") Then
                                If TypeOf infoDic("<icon key 2>") Is String Then
                                    IconPath = CStr(infoDic("<icon key 2>"))
                                Else
                                    Dim arry As Object() = CType(infoDic("<icon key 2>"), Object())
                                    If arry.Length > 0 Then IconPath = CStr(arry(0))
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
        End Try

        ' A scale suffix, formatted with GetImageScale(), is appended unless the path already ends
        ' with the icon extension.
        If IconPath.Length > 0 Then
            If Not IconPath.EndsWith("<icon extension>", StringComparison.OrdinalIgnoreCase) Then
                IconPath = IconPath & String.Format("<icon suffix format>", Me.GetImageScale())
            End If
        End If

        Return result
    End Function

    ''' <summary>
    ''' Matches key case-insensitively against the entry name or its display name, and adds each
    ''' match to lstFiles. Nothing happens if the device is not connected.
    ''' </summary>
    Private Sub SearchApp(ByVal key As String)
        Dim appDisplayName As String
        Dim info As iPhoneFileInfo
        If Not Me.idevice.IsConnected Then
            Return
        End If
        appDisplayName = ""
        ' info is handed to IsDirectory and then to GetFileContent for the same path.
        info = Nothing

        For Each appName As String In Me.idevice.GetFiles(Me.idevice.iPath.SystemApplictionFolder, True)
            Dim appPath As String = Me.idevice.iPath.SystemApplictionFolder & "<path separator>" & appName
            If appName.ToLower().EndsWith("<app extension>") AndAlso Me.idevice.IsDirectory(appPath, info) Then
                ' OrElse short-circuits, so the name lookup runs only when the entry name does not
                ' match. For example, key "Mail" lowercases to "mail" and matches an entry named
                ' "MobileMail..." without reading its plist.
                If appName.ToLower().Contains(key.ToLower()) OrElse (Me.GetRealName(appPath, appDisplayName, "", False) AndAlso appDisplayName.ToLower().Contains(key.ToLower())) Then
                    ' Large-icon content is requested only when lstFiles is in LargeIcon view.
                    Dim item As ListViewItem = Me.GetFileContent(appPath, info, Me.lstFiles.View = View.LargeIcon, True, False, "")
                    Me.AddItemToList(item)
                End If
            End If
        Next

        ' User applications sit one level deeper: each directory under the user folder is scanned
        ' for app bundles.
        For Each dirName As String In Me.idevice.GetDirectories(Me.idevice.iPath.UserApplictionFolder)
            Dim dirPath As String = Me.idevice.iPath.UserApplictionFolder & "<path separator>" & dirName
            For Each fileName As String In Me.idevice.GetFiles(dirPath, True)
                Dim filePath As String = dirPath & "<path separator>" & fileName
                If fileName.ToLower().EndsWith("<app extension>") AndAlso Me.idevice.IsDirectory(filePath, info) Then
                    If fileName.ToLower().Contains(key.ToLower()) OrElse (Me.GetRealName(filePath, appDisplayName, "", False) AndAlso appDisplayName.ToLower().Contains(key.ToLower())) Then
                        Dim item As ListViewItem = Me.GetFileContent(filePath, info, Me.lstFiles.View = View.LargeIcon, True, False, "")
                        Me.AddItemToList(item)
                    End If
                End If
            Next
        Next
    End Sub
End Class
End Namespace
