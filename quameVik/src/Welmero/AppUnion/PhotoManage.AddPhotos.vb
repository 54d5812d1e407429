' Adds photos from the PC to a connected device's photo library and deletes device albums, as part
' of the PhotoManage form. Every path branches on the device's VersionNumber: at 500 or above it
' works through mSqlitePhotoDB with AlbumItem tags, and below that through mPhotoDB with
' ImageAlbum tags. AddPhoto and GetFiles pass file paths to AddingPhoto. AddingPhoto may ask for
' ordering and album options, can sort by EXIF time through GetPhotoByExifTime, creates uniquely
' named albums, and writes each file through an AddAlbum2iPodDevice overload. It then turns the
' returned items into list-view rows. Tree node tags must match the version branch, because they
' are cast to that album type.
Imports System.IO
Imports SharePodLib.Parsers.Artwork
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class PhotoManage
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' Host application; it supplies the status label that shows per-file progress, and it owns the
    ''' order dialog.
    ''' </summary>
    Private _app As Components.IApplication
    Private dev As iPhoneDevice


    ''' <summary>
    ''' Fixed list views that receive new rows, chosen by the current button selection or the
    ''' selected node; other cases use GetListView.
    ''' </summary>
    Private _allPhotoView As tbListView
    Private _camera As tbListView
    Private _customAlbum As tbListView



    Private _rootNode As tbTreeNode

    ''' <summary>
    ''' When True, AddingPhoto returns at once without doing anything; this file only reads it.
    ''' </summary>
    Private _isOperation As Boolean

    ''' <summary>
    ''' Returns quietly if CheckFunction denies DeleteAlbum. Otherwise it asks for confirmation with
    ''' Cancel as the default button, removes the album's rows from the list views in pnl_Container,
    ''' deletes the folder from the database that matches the device version, and finally removes
    ''' the tree node.
    ''' </summary>
    Private Sub DeletePhoto(ByVal albumNode As tbTreeNode)
        If Not CheckFunction(FunctionKey.DeleteAlbum) Then
            Exit Sub
        End If

        If dev.VersionNumber >= 500 Then
            Dim item As AlbumItem = albumNode.Tag
            If MessageBox.Show(String.Format(Language.GetString("PHOTO_MANAGE_DELCUSTOMFOLDER_INFO"), item.ToString), Language.GetString("PHOTO_MANAGE_DELCUSTOMFOLDER_TITLE"), MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            ' Rows are matched by the album ID as text, so the list views are cleared before the
            ' folder is removed from the database.
            ListViewClearn(Me.pnl_Container.Controls, item.ID.ToString)

            mSqlitePhotoDB.RemoveFolder(item)

        Else
            Dim album As ImageAlbum = albumNode.Tag
            If MessageBox.Show(String.Format(Language.GetString("PHOTO_MANAGE_DELCUSTOMFOLDER_INFO1"), album.Title), Language.GetString("PHOTO_MANAGE_DELCUSTOMFOLDER_TITLE"), MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            End If

            ListViewClearn(pnl_Container.Controls, album.FolderID.ToString)

            mPhotoDB.RemoveFolder(album.FolderID)
        End If

        ' A selected node is replaced by the root node as selection after removal; an unselected
        ' node is simply removed.
        If Me.tvwDevice.SelectedNode Is albumNode Then
            albumNode.Remove()
            Me.tvwDevice.SelectedNode = Me._rootNode
        Else
            albumNode.Remove()
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick several files and passes them to AddingPhoto without folder groups; at
    ''' VersionNumber 500 or above the dialog shows only .jpg and .jpeg files.
    ''' </summary>
    Private Sub AddPhoto()
        Dim dialog As OpenFileDialog

        If Not CheckFunction(FunctionKey.AddPhoto) Then
            Exit Sub
        End If

        dialog = New OpenFileDialog()
        dialog.FileName = Language.GetString("FILE_FILTER_PHOTO")
        dialog.Multiselect = True
        dialog.Title = Language.GetString("PHOTO_MANAGE_ADD_PHOTO")
        If dev.VersionNumber >= 500 Then
            dialog.Filter = Language.GetString("FILE_FILTER_PHOTO") & "(*.jpg,*.jpeg)|*.jpg;*.jpeg"
        Else
            dialog.Filter = Language.GetString("") & ""
        End If

        If dialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' The add goes ahead when FilterPhotos reports no photo, or when it reports one and
            ' ConfirmAddPhoto returns True; because of OrElse, ConfirmAddPhoto is only called in
            ' the second case.
            If Not FilterPhotos(dialog.FileNames) OrElse ConfirmAddPhoto() Then
                AddingPhoto(dialog.FileNames, Nothing, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Unboxes an untyped argument and adds the files with default options: no folders and the
    ''' options dialog enabled.
    ''' </summary>
    Private Sub GetFiles(ByVal fileArray As Object)
        ' Throws InvalidCastException unless fileArray is a String array.
        Dim files() As String = CType(fileArray, String())
        AddingPhoto(files, Nothing, False)
    End Sub

    '是否是照片
    Private Function FilterPhotos(ByVal files() As String) As Boolean
        Dim hasPhoto As Boolean

        hasPhoto = False

        ' Below VersionNumber 500 no check runs, and the result stays False.
        If dev.VersionNumber >= 500 Then
            For Each value As String In files
                ' ToUpper makes the extension test case-insensitive, so .Jpg also matches; the
                ' loop stops at the first match.
                If value.ToUpper.EndsWith(".JPG") OrElse value.ToUpper.EndsWith(".JPEG") OrElse value.ToUpper.EndsWith("") Then
                    hasPhoto = True
                    Exit For
                End If
            Next
        End If

        Return hasPhoto
    End Function

    ''' <summary>
    ''' photoFiles go to the album of the selected tree node. Each dicFolders entry maps a folder
    ''' name to its file list, which goes either to that same album or, if the user ticks
    ''' create-album, to a new uniquely named album. isSuccess True skips the options dialog. The
    ''' selected node's Tag is cast without checks to AlbumItem or ImageAlbum according to
    ''' VersionNumber.
    ''' </summary>
    Private Sub AddingPhoto(ByVal photoFiles() As String, Optional ByVal dicFolders As Generic.Dictionary(Of String, Generic.List(Of String)) = Nothing, Optional ByVal isSuccess As Boolean = False)
        If Me._isOperation Then Exit Sub
        Dim folders As List(Of String)
        Dim item As Object
        Dim existFolder As Boolean
        Dim needSetNodeBack As Boolean
        Dim _count As Integer
        Dim dlg As PhotoOrderInfoForm
        Dim _orderTime As Boolean
        Dim _createAlbum As Boolean
        Dim listView As tbListView
        Dim sizeResults As Generic.List(Of Object)

        folders = New Generic.List(Of String)

        ' Captured before any album is created, so loose files go to the originally selected album
        ' even if selection later moves to a new album node.
        item = Me.tvwDevice.SelectedNode.Tag

        sizeResults = New Generic.List(Of Object)()

        Dim items As List(Of ListViewItem)

        listView = Nothing

        items = New List(Of ListViewItem)()
        existFolder = False
        If Not dicFolders Is Nothing AndAlso dicFolders.Count > 0 Then
            existFolder = True
        End If

        needSetNodeBack = False
        ' While adding to the root node it is marked InSync; the flag is cleared after the Try
        ' block, also after errors.
        If Me.tvwDevice.SelectedNode Is Me._rootNode Then
            Me._rootNode.InSync = True
            needSetNodeBack = True
        End If

        '禁止界面刷新
        Me.BeginUpdate(False)

        Try

            Dim count As Integer
            _count = 0
            count = 0

            ' The dialog is always created so its option controls can be read. It is shown only
            ' for more than one file or when folders are given; otherwise its default checked
            ' states decide ordering and album creation.
            dlg = New PhotoOrderInfoForm(Me._app, Language.GetString("PHOTO_ORDER_TITLE"), existFolder)
            _orderTime = False
            Dim orderTime As Dictionary(Of String, Date)
            orderTime = New Dictionary(Of String, Date)
            _createAlbum = False
            count = photoFiles.Length
            If isSuccess = False Then
                If count > 1 OrElse (Not dicFolders Is Nothing AndAlso dicFolders.Count > 0) Then
                    dlg.ShowDialog(Me._app)
                    If dlg.DialogResult <> Windows.Forms.DialogResult.OK Then
                        dlg.Dispose()
                        ' Exit Try skips all adding but still runs the InSync reset,
                        ' BeginUpdate(True) and the button refresh below.
                        Exit Try
                    End If
                End If
            End If

            _orderTime = dlg.rbtnOrderByTime.Checked
            _createAlbum = dlg.cbxCreatePhotoLib.Checked
            dlg.Dispose()
            ' A single file needs no ordering, so sorting is skipped.
            If _orderTime AndAlso photoFiles.Length > 1 Then
                photoFiles = GetPhotoByExifTime(photoFiles).ToArray
            End If

            ' count becomes the total for the progress text, loose files plus every folder's
            ' files: 3 loose files and folders of 2 and 4 give 9. _count is advanced by reference
            ' across all AddAlbum2iPodDevice calls.
            If Not dicFolders Is Nothing Then
                Dim selectNode As tbTreeNode

                For Each list As List(Of String) In dicFolders.Values
                    count += list.Count
                Next

                selectNode = Nothing
                ' selectNode ends as the node of the last album created, and only that node is
                ' selected after the loop.
                For Each fn As String In dicFolders.Keys

                    folders = New List(Of String)

                    If _orderTime Then
                        folders = GetPhotoByExifTime(dicFolders(fn).ToArray)
                    Else
                        folders = dicFolders(fn)
                    End If


                    If dev.VersionNumber >= 500 Then
                        If _createAlbum Then
                            Dim album As AlbumItem
                            album = CreateAlbumByImageAlbum(fn)
                            selectNode = CreateOrGetSubNode_AlbumA(album)
                            AddAlbum2iPodDevice(sizeResults, folders.ToArray, album, count, _count)
                        Else
                            AddAlbum2iPodDevice(sizeResults, folders.ToArray, CType(item, AlbumItem), count, _count)
                        End If
                    Else
                        If _createAlbum Then
                            Dim album As ImageAlbum
                            album = CreateAlbum(fn)
                            selectNode = CreateOrGetSubNode_AlbumC(album)
                            AddAlbum2iPodDevice(sizeResults, folders.ToArray, album, count, _count)
                        Else
                            AddAlbum2iPodDevice(sizeResults, folders.ToArray, CType(item, ImageAlbum), count, _count)
                        End If

                    End If


                Next

                If Not selectNode Is Nothing Then
                    Me.tvwDevice.SelectedNode = selectNode
                    Application.DoEvents()
                End If
            End If

            ' Loose files are written after all folder contents, into the album of the originally
            ' selected node.
            If photoFiles.Length > 0 Then
                If dev.VersionNumber >= 500 Then
                    AddAlbum2iPodDevice(sizeResults, photoFiles, CType(item, AlbumItem), count, _count)
                Else
                    AddAlbum2iPodDevice(sizeResults, photoFiles, CType(item, ImageAlbum), count, _count)

                End If

            End If


            ' Clears the progress text left by the last file.
            CType(Me._app.StatusLabel, Label).Text = ""

            ' sizeResults holds what the database AddPhoto calls returned. Its items are read as
            ' PhotoItem at VersionNumber 500 or above and as IPodImage below, and Nothing entries
            ' are skipped.
            If dev.VersionNumber >= 500 Then
                If mCurrentSelect = ButtonSelect.Camera Then
                    listView = _camera

                ElseIf mCurrentSelect = ButtonSelect.Vedio Then

                    listView = _customAlbum

                ElseIf Me.tvwDevice.SelectedNode.Name = "" Then

                    listView = _allPhotoView

                Else

                    listView = Me.GetListView()

                End If

                For Each photo As SharePodLib.Parsers.Artwork.PhotoItem In sizeResults
                    If Not photo Is Nothing Then
                        items.Add(AddPhoto2PcWriteListView(photo))
                    End If

                Next

            Else
                If Me.tvwDevice.SelectedNode.Name = "PHOTO_MANAGE_FREEALBUM" Then

                    listView = _allPhotoView

                Else

                    listView = Me.GetListView()
                End If


                For Each photo As SharePodLib.Parsers.Artwork.IPodImage In sizeResults
                    If Not photo Is Nothing Then

                        items.Add(AddPhoto2PodWriteListView(photo))
                    End If
                Next

            End If

            ' With no target list view nothing is shown or counted, although the photos were
            ' already written to the database.
            If Not listView Is Nothing Then

                Common.Log("Add Photo to Ipod")

                Call ItemsAdd(listView, items, False)
                If mCurrentSelect = ButtonSelect.Camera Then
                    AddCameraPhoto(listView)
                ElseIf mCurrentSelect = ButtonSelect.Vedio Then
                    AddCustomerAlbumPhoto(listView)
                Else
                    Common.Log("Add All Photo To Ipod")
                    AddPhotoAllPhoto(listView)
                End If

                Common.Log("Add Photo to Ipod Complete!")
                ' The total is read from GetListView rather than from the chosen listView.
                SetItemCount(Me.lblTotalCount, Me.GetListView().Items.Count)

            End If
        Catch ex As System.Exception
            ' Any exception ends the add with only this log line, which records whether the key
            ' objects existed and how many results and rows were built.
            Common.Log(ex.Message & "Item Is Nothing:" & (item Is Nothing).ToString & ",ListView Is Nothing:" & (listView Is Nothing).ToString & ",ListeItems Count :" & sizeResults.Count & ",PhotoItems Count : " & items.Count)
        End Try

        If needSetNodeBack Then
            Me._rootNode.InSync = False
        End If

        '恢复界面刷新
        Me.BeginUpdate(True)

        '更新按钮状态
        Me.UpdateButtonStatus()


    End Sub

    ''' <summary>
    ''' Orders paths by capture time, oldest first. A file's time is its EXIF original time, else
    ''' its EXIF create time, else its last write time when neither parses to a value. Example:
    ''' ticks A=300, B=100 and C=200 give B, C, A.
    ''' </summary>
    Private Function GetPhotoByExifTime(ByVal photoFiles() As String) As List(Of String)
        Dim results As List(Of String)
        Dim dic As Dictionary(Of String, Long)
        Dim reader As ExifReader
        Dim info As JPEGInfo
        Dim create As Long
        Dim ex As Exception
        Dim fInfo As IO.FileInfo
        Dim i As Integer
        Dim j As Integer
        Dim temp As String
        Dim value As String


        results = New List(Of String)()
        dic = New Dictionary(Of String, Long)()

        For Each item As String In photoFiles
            reader = New ExifReader
            Try
            info = reader.Reader(item)
            create = 0
            ' Date.Parse failures are caught, so a bad EXIF string falls back to the file time
            ' instead of ending the whole sort.
            Try
                If info.orgTime IsNot Nothing AndAlso info.orgTime.Length > 0 Then
                    create = Date.Parse(info.orgTime).Ticks

                ElseIf info.createTime IsNot Nothing AndAlso info.createTime.Length > 0 Then
                    create = Date.Parse(info.createTime).Ticks
                End If

            Catch ex1 As Exception
                ex = ex1
            End Try

            If create <= 0 Then
                fInfo = New IO.FileInfo(item)

                create = fInfo.LastWriteTime.Ticks
            End If

            ' Dictionary.Add throws on a repeated path, and with no Catch here that exception
            ' leaves the function; the Finally still disposes the reader.
            dic.Add(item, create)
            Finally
                reader.Dispose()
                reader = Nothing
            End Try
        Next

        temp = ""
        ' Exchange sort that swaps whenever an earlier file is newer. It reorders the passed array
        ' in place, so the caller's array changes too, and it takes quadratic time.
        For i = 0 To photoFiles.Length - 2
            For j = i + 1 To photoFiles.Length - 1
                If dic(photoFiles(i)) > dic(photoFiles(j)) Then
                    temp = photoFiles(i)
                    photoFiles(i) = photoFiles(j)
                    photoFiles(j) = temp
                End If
            Next
        Next

        For Each value In photoFiles
            results.Add(value)
        Next

        Return results
    End Function

    ''' <summary>
    ''' Looks for a folder name that mPhotoDB does not yet contain by filling the localized
    ''' PHOTO_MANAGE_FREEALBUM_RULE pattern with the base name and a number counting up from 1, then
    ''' adds that folder.
    ''' </summary>
    Private Function CreateAlbum(ByVal folder As String) As ImageAlbum
        Dim id As Integer
        Dim result As ImageAlbum
        Dim newFolder As String

        newFolder = folder
        id = 0
        While mPhotoDB.ContainsFolder(newFolder)
            id += 1
            newFolder = String.Format(ProgramManage.GetString("PHOTO_MANAGE_FREEALBUM_RULE"), folder, id)
        End While

        result = mPhotoDB.AddFolder(newFolder)

        Return result
    End Function

    ''' <summary>
    ''' Same scheme for mSqlitePhotoDB with a fixed pattern: if Trip and Trip(1) already exist, the
    ''' new album is named Trip(2).
    ''' </summary>
    Private Function CreateAlbumByImageAlbum(ByVal aName As String) As AlbumItem
        Dim result As AlbumItem
        Dim id As Integer
        Dim newFolder As String

        newFolder = aName
        id = 0
        While mSqlitePhotoDB.ContainsFolder(newFolder)
            id += 1
            newFolder = String.Format("{0}({1})", aName, id)
        End While

        result = mSqlitePhotoDB.AddFolder(newFolder)

        Return result
    End Function

    ''' <summary>
    ''' Writes the files into the album one at a time and appends each database result to result in
    ''' file order. _count is shared by reference so numbering continues across calls, and DoEvents
    ''' lets the status label repaint between files.
    ''' </summary>
    Private Sub AddAlbum2iPodDevice(ByRef result As Generic.List(Of Object), ByVal files() As String, _
                                    ByVal album As ImageAlbum, ByVal count As Integer, ByRef _count As Integer)
        For Each value As String In files
            CType(Me._app.StatusLabel, Label).Text = String.Format(Language.GetString("PHOTO_MANAGE_ADD_PHOTO_PROGRESS") & _
            "{2},{1}/{0}", IO.Path.GetFileName(value), _count, count)
            Application.DoEvents()

            result.Add(mPhotoDB.AddPhoto(album, value))
            _count += 1
        Next
    End Sub

    ''' <summary>
    ''' Same loop for the mSqlitePhotoDB branch, where AddPhoto takes the path first and the album
    ''' second.
    ''' </summary>
    Private Sub AddAlbum2iPodDevice(ByRef result As Generic.List(Of Object), ByVal files() As String, _
                                    ByVal album As AlbumItem, ByVal count As Integer, ByRef _count As Integer)
        For Each value As String In files
            CType(Me._app.StatusLabel, Label).Text = String.Format(Language.GetString("PHOTO_MANAGE_ADD_PHOTO_PROGRESS") & _
            "{2},{1}/{0}", IO.Path.GetFileName(value), _count, count)
            Application.DoEvents()

            result.Add(mSqlitePhotoDB.AddPhoto(value, album))
            _count += 1
        Next
    End Sub

End Class
End Namespace
