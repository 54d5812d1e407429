' Resolves display names and icons for device folders and caches icons in the form's image lists.
' AddDirectory runs on the UI thread and reads each child app's plist through ReadAppPlistRetry.
' It renames tree nodes in batches and, when details are loaded, renames matching list items and
' calls CacheImage, which downloads an icon from the device into ImageList2. CacheRemoteIcon and
' CacheRemoteIcomx4 also marshal to the UI thread and fill the ImageList3/ImageList2 and
' ImageList4/ImageList5 pairs from SystemIcon.
Imports System.IO
Imports Welmero.Device
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmFile
    Inherits frmFileBase

    ''' <summary>
    ''' Holds item icons keyed by list item name from CacheImage and thumbnails keyed by file path
    ''' plus a suffix from CacheRemoteIcon.
    ''' </summary>
    Private ImageList2 As ImageList

    ''' <summary>
    ''' Keyed by file path; CacheRemoteIcon checks only this list before adding to both it and
    ''' ImageList2.
    ''' </summary>
    Private ImageList3 As ImageList
    ''' <summary>
    ''' ImageList4 and ImageList5 are filled together by CacheRemoteIcomx4, with ImageList4 as the
    ''' duplicate check.
    ''' </summary>
    Private ImageList4 As ImageList
    Private ImageList5 As ImageList

    ''' <summary>
    ''' Prefix for downloaded icon files in CacheImage; it is joined to the file name with no
    ''' separator added.
    ''' </summary>
    Private remotePath As String

    ''' <summary>
    ''' Runs on the UI thread. It renames tree nodes and list items to the display names returned by
    ''' ReadAppPlistRetry, and gives the UI time to process events while it loads.
    ''' </summary>
    Private Sub AddDirectory(ByVal e As ThreadPara, ByVal node As TreeNode)
        If InvokeRequired Then
            ' Tree nodes and list items are touched only on the UI thread; Invoke blocks the
            ' caller until the call finishes.
            Invoke(New AddDirectoryHandler(AddressOf AddDirectory), New Object() {e, node})
        Else
            Dim displayName As String = String.Empty
            Dim iconPath As String = String.Empty
            ' Pending node renames collect here and are applied in batches.
            Dim dictText As New Dictionary(Of TreeNode, String)()

            Select Case e.Path
                ' Exact path match, so each child node name is itself the app path passed to
                ' ReadAppPlistRetry.
                Case mDevice.iPath.SystemApplictionFolder
                    For Each child As TreeNode In node.Nodes
                        If node.Nodes.Count <= 0 Then
                            Exit For
                        End If
                        If child IsNot Nothing Then
                            If ReadAppPlistRetry(child.Name, displayName, iconPath, e.LoadDetail) Then
                                If child.Text <> displayName Then
                                    dictText.Add(child, displayName)
                                End If
                                If e.LoadDetail AndAlso mListView.Items.ContainsKey(child.Name) Then
                                    Dim item As ListViewItem = mListView.Items(child.Name)
                                    item.Text = displayName
                                    CacheImage(item, child.Name, iconPath)
                                End If
                            End If
                            ' Flushes whenever the count is a multiple of 15, so the 15th pending
                            ' rename applies all 15 and clears them; a count of 0 also passes but
                            ' applies nothing.
                            If dictText.Count Mod 15 = 0 Then
                                For Each key As TreeNode In dictText.Keys
                                    key.Text = dictText(key)
                                Next
                                dictText.Clear()
                            End If
                            ' Lets the UI repaint and handle input between children while this
                            ' loop holds the UI thread.
                            Application.DoEvents()
                        End If
                    Next
                    For Each key As TreeNode In dictText.Keys
                        key.Text = dictText(key)
                    Next

                Case Else
                    ' A substring match, so paths below either root also take this branch.
                    If e.Path.Contains(mDevice.iPath.UserApplictionFolder) OrElse e.Path.Contains(msString(147606)) Then
                        For Each child As TreeNode In node.Nodes
                            If node.Nodes.Count <= 0 Then
                                Exit For
                            End If
                            ' Reads the plist under each of the child's files whose lowercased
                            ' name ends with the suffix.
                            For Each fileName As String In mDevice.GetFiles(child.Name, True)
                                If fileName.ToLower().EndsWith(msString(147646)) Then
                                    Dim appPath As String = child.Name & msString(147658) & fileName
                                    If ReadAppPlistRetry(appPath, displayName, iconPath, e.LoadDetail) Then
                                        If child.Text <> displayName Then
                                            dictText.Add(child, displayName)
                                        End If
                                        If e.LoadDetail AndAlso mListView.Items.ContainsKey(child.Name) Then
                                            Dim item As ListViewItem = mListView.Items(child.Name)
                                            item.Text = displayName
                                            CacheImage(item, appPath, iconPath)
                                        End If
                                    End If
                                End If
                                ' Same batch flush as above, checked after every file rather than
                                ' after every child.
                                If dictText.Count Mod 15 = 0 Then
                                    For Each key As TreeNode In dictText.Keys
                                        key.Text = dictText(key)
                                    Next
                                    dictText.Clear()
                                End If
                            Next
                            Application.DoEvents()
                        Next
                        For Each key As TreeNode In dictText.Keys
                            key.Text = dictText(key)
                        Next
                    End If

            End Select

            dictText.Clear()
            dictText = Nothing
            Application.DoEvents()
        End If
    End Sub

    Private Sub CacheImage(ByVal c As ListViewItem, ByVal path As String, ByVal fileName As String)
        ' The local name uses only the last segment of path, so two paths with the same final name
        ' share one local file.
        Dim localFile As String = remotePath & IO.Path.GetFileName(path) & msString(147500)
        Dim img As Image

        ' AndAlso short-circuits, so the first successful download ends the chain; the path built
        ' from c.Name is tried only when all three fail.
        If Not mDevice.DownFromPhone(path & msString(147512) & fileName, localFile) _
            AndAlso Not mDevice.DownFromPhone(path & String.Format(msString(147518), mDevice.ImagePathEx), localFile) _
            AndAlso Not mDevice.DownFromPhone(path & String.Format(msString(147546), mDevice.ImagePathEx), localFile) Then
            mDevice.DownFromPhone(c.Name & msString(147574), localFile)
        End If

        ' Only the presence of localFile decides whether to continue, so a file left there by an
        ' earlier call is also used.
        If Not File.Exists(localFile) Then
            Return
        End If
        ' Each item name is cached once; later calls do not replace its image.
        If ImageList2.Images.ContainsKey(c.Name) Then
            Return
        End If
        img = iPhonePNG.ImageFromFile(localFile)
        If img Is Nothing Then
            Return
        End If
        ImageList2.Images.Add(c.Name, img)
        ' In other views the image is stored but the item's ImageKey is left unchanged.
        If mListView.View = View.LargeIcon Then
            c.ImageKey = c.Name
        End If
        img.Dispose()
    End Sub

    Private Sub CacheRemoteIcon(ByVal filePath As String, ByVal sys As String)
        If InvokeRequired Then
            Invoke(New CacheRemoteIconHandler(AddressOf CacheRemoteIcon), New Object() {filePath, sys})
        Else
            If ImageList3.Images.ContainsKey(filePath) Then
                Return
            End If
            ' CBool throws InvalidCastException unless sys holds Boolean or numeric text. The icon
            ' fetched with False goes to ImageList3, and the one fetched with True is scaled to
            ' ImageList2's size.
            Dim smallIcon As Icon = SystemIcon.GetFileIcon(filePath, False, CBool(sys))
            Dim largeIcon As Icon = SystemIcon.GetFileIcon(filePath, True, CBool(sys))
            Dim largeBitmap As Bitmap = largeIcon.ToBitmap()
            Dim img As Image = Utility.GetThumbnail(largeBitmap, ImageList2.ImageSize)
            largeBitmap.Dispose()
            largeIcon.Dispose()

            ImageList3.Images.Add(filePath, smallIcon)
            ' The suffix keeps this key apart from CacheImage's item-name keys in the same list.
            ImageList2.Images.Add(filePath & msString(147664), img)
        End If
    End Sub

    Private Sub CacheRemoteIcomx4(ByVal filePath As String, ByVal sys As String)

        If InvokeRequired Then
            Invoke(New CacheRemoteIconHandler(AddressOf CacheRemoteIcomx4), New Object() {filePath, sys})
        Else
            If ImageList4.Images.ContainsKey(filePath) Then
                Return
            End If

            ' Same steps as CacheRemoteIcon, but the True icon is scaled to ImageList5's size.
            Dim iconx32 As Icon = SystemIcon.GetFileIcon(filePath, False, CBool(sys)), iconx4 As Icon = SystemIcon.GetFileIcon(filePath, True, CBool(sys)), bmpx4 As Bitmap = iconx4.ToBitmap(), img As Image = Utility.GetThumbnail(bmpx4, ImageList5.ImageSize)
            bmpx4.Dispose()
            iconx4.Dispose()

            ImageList4.Images.Add(filePath, iconx32)
            ImageList5.Images.Add(filePath & msString(147686), img)
        End If


    End Sub

End Class
End Namespace
