' Mirrors a phone's photo library database on the PC so callers can read it, stage edits and write
' them back. Reload downloads the SQLite file and its two companion files into a temp folder. It
' then fills, in this order, a path-to-thumbnail map, the photo list, the album list and a set of
' running maximum counters. The Add, Remove and Rename methods change only the in-memory lists and
' tag each item with a pChangeType; apart from the thumbnails AddPhoto writes, nothing reaches the
' database until Save turns the tags into SQL, commits it, copies the files back and reopens the
' connection. Every new ID, order value and phone path is derived from the counters read at load
' time, so Reload must succeed before any Add call.
Imports System.Text
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Data.SQLite3
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports SharePodLib.Parsers.Artwork

Namespace Welmero.AppUnion
    ''' <summary>
    ''' One instance owns one local copy of the database and the connection to it. The lists it
    ''' exposes are the same objects it edits and saves.
    ''' </summary>
    Public Class PhotoThumbDB_5X
        Implements IPhotoThumbDB

        ''' <summary>
        ''' Written as a fixed value into each photo's insert statements in WritePhoto, whatever
        ''' album the photo is added to.
        ''' </summary>
        Private Const FOLDER_MASTER_ID As Integer = 12

        ''' <summary>
        ''' Used to check the connection, move files in both directions, create folders on the phone
        ''' and split phone-side paths in WritePhoto.
        ''' </summary>
        Private device As iPhoneDevice

        ''' <summary>
        ''' Closed by Dispose, which both Reload and Save call. ReopenConnection later reopens the
        ''' same object, so the field is never set back to Nothing.
        ''' </summary>
        Private db_connection As SQLiteConnection
        Private m_TempFolder As String
        ''' <summary>
        ''' The phone-side source for Reload and the destination for Save. Its lock and ext
        ''' companions are handled the same way, except that Save deletes a companion on the phone
        ''' when no local copy exists.
        ''' </summary>
        Private iphone_DB_Path As String
        Private iphone_DB_LockPath As String
        Private iphone_DB_ExtPath As String
        ''' <summary>
        ''' Rebuilt by every Reload around a new Guid, so a fresh load never reuses a temp file left
        ''' by an earlier one.
        ''' </summary>
        Private local_DB_Path As String
        Private local_DB_LockPath As String
        Private local_DB_ExtPath As String

        ''' <summary>
        ''' Maps a phone-side file path to its thumbnail index. LoadDB fills it from the database
        ''' and AddPhoto adds entries, so GetThumbnail also works for photos that are not yet saved.
        ''' </summary>
        Private m_dctPhotoIndex As Dictionary(Of String, Integer)

        'Data
        Private m_DB As PhotoDB
        ''' <summary>
        ''' Thumbnail store. GetThumbnail reads from it, AddPhoto writes to it right away, Save
        ''' persists it and Dispose releases it.
        ''' </summary>
        Private m_DB_Thumbs As PhotoThumbs
        Private m_lstAlbum As List(Of AlbumItem)
        Private m_lstPhoto As List(Of PhotoItem)

        'Propertys values to write db
        Private MAXNO_THUMB As Integer
        ''' <summary>
        ''' Highest album ID. AddFolder increments it before use, so a folder added when it is 40
        ''' gets ID 41. RecordMaxIndexValue writes it back on Save.
        ''' </summary>
        Private MAXID_BASE As Integer
        ''' <summary>
        ''' Highest photo ID, incremented by each AddPhoto and written back by RecordMaxIndexValue.
        ''' </summary>
        Private MAXID_ITEM As Integer
        ''' <summary>
        ''' Highest additional-row ID. AddPhoto increments it together with MAXID_ITEM, so every new
        ''' photo gets one value of each.
        ''' </summary>
        Private MAXADD_PHOTO As Integer
        ''' <summary>
        ''' Highest album order value read at load. WriteAlbum raises it by 1024 for each new album.
        ''' </summary>
        Private MAXFOLDER_ORDER As Integer
        ''' <summary>
        ''' Read at load and only passed into the order row of each new album. Nothing here changes
        ''' it.
        ''' </summary>
        Private MAXADD_LIBRARY As Integer
        ''' <summary>
        ''' These four are not read by a query. LoadOtherProperty derives them from existing file
        ''' paths, and AddPhoto advances them to name new files on the phone.
        ''' </summary>
        Private MAXNO_FOLDER As Integer
        Private MAXNO_ALBUMFOLDER As Integer
        Private MAXNO_IMAGE As Integer
        Private MAXNO_ALBUMIMAGE As Integer

        ''' <summary>
        ''' Set only by LoadAlbum, from the album whose Kind is ALBUM_ALL. GetItems falls back to
        ''' it, and AddPhoto without a folder adds each new photo to it.
        ''' </summary>
        Private m_Album_All As AlbumItem
        ''' <summary>
        ''' Set only by LoadAlbum, from the ALBUM_LIBRARY album. AddPhoto without a folder adds the
        ''' new photo here as well as to m_Album_All.
        ''' </summary>
        Private m_Album_Library As AlbumItem

#Region "Open / Read DB file"

        ''' <summary>
        ''' Returns the photos whose ID appears in the album's Items. The result follows
        ''' m_lstPhoto's order, not the album's. Passing Nothing uses the all-photos album.
        ''' </summary>
        Public Function GetItems(ByVal album As AlbumItem) As List(Of PhotoItem) Implements IPhotoThumbDB.GetItems
            Dim lst As New List(Of PhotoItem)

            If album Is Nothing Then
                album = m_Album_All
            End If

            For Each item As PhotoItem In m_lstPhoto
                If album.Items.Contains(item.ID) Then
                    lst.Add(item)
                End If
            Next

            Return lst
        End Function

        ''' <summary>
        ''' Returns True without touching existing data when the device is not connected. It returns
        ''' False only when the main file cannot be downloaded, the connection cannot be created or
        ''' an exception escapes. The loaders catch their own errors, so a failing query still ends
        ''' in True.
        ''' </summary>
        Public Function Reload() As Boolean Implements IPhotoThumbDB.Reload
            Dim bReDo As Boolean = True

            Try
                If Not device.IsConnected Then
                    Return True
                End If

                ' Closes the previous connection and thumbnail store before a new copy replaces
                ' them.
                Me.Dispose()

                local_DB_Path = String.Format(ResourceStrings.fuRqFVSDO(14430), m_TempFolder, Guid.NewGuid().ToString(ResourceStrings.fuRqFVSDO(14460)))
                local_DB_LockPath = local_DB_Path & ResourceStrings.fuRqFVSDO(14466)
                local_DB_ExtPath = local_DB_Path & ResourceStrings.fuRqFVSDO(14478)

                ' Only the main file is required. The lock and ext downloads below ignore their
                ' results, since those files may not be on the phone.
                If Not device.DownFromPhoneByAFC(iphone_DB_Path, local_DB_Path) Then
                    Return False
                End If
                device.DownFromPhoneByAFC(iphone_DB_LockPath, local_DB_LockPath)
                device.DownFromPhoneByAFC(iphone_DB_ExtPath, local_DB_ExtPath)

                Me.db_connection = SQLiteClass3.CreateConnectionFromFile(local_DB_Path)
                If Me.db_connection Is Nothing Then
                    Return False
                End If

                Dim timeStart As Date = Now

                ' LoadPhoto must run before LoadAlbum, which fills the master album from
                ' m_lstPhoto. LoadOtherProperty runs last.
                LoadDB()

                LoadPhoto()

                LoadAlbum()

                LoadOtherProperty()

            Catch ex As Exception
                bReDo = False
            End Try

            Return bReDo

        End Function

        ''' <summary>
        ''' Returns Nothing when the path is not in the map or the read throws. The path must match
        ''' exactly the key form LoadDB or AddPhoto built.
        ''' </summary>
        Public Function GetThumbnail(ByVal strPathOnPhone As String) As Image Implements IPhotoThumbDB.GetThumbnail
            Dim thumbIndex As Integer
            Dim img As Image = Nothing

            Try
                If m_dctPhotoIndex.ContainsKey(strPathOnPhone) Then
                    thumbIndex = m_dctPhotoIndex(strPathOnPhone)
                    img = m_DB_Thumbs.ReadThumbnail(thumbIndex)
                End If
            Catch ex As Exception
            End Try

            Return img
        End Function

        ''' <summary>
        ''' Returns the live list, so changes a caller makes to it change what Save writes.
        ''' </summary>
        Public ReadOnly Property Albums() As List(Of AlbumItem) Implements IPhotoThumbDB.Albums
            Get
                Return m_lstAlbum
            End Get
        End Property

        Public ReadOnly Property Photos() As List(Of PhotoItem) Implements IPhotoThumbDB.Photos
            Get
                Return m_lstPhoto
            End Get
        End Property

        ''' <summary>
        ''' Builds each key by joining a prefix, a directory column, a separator and a file-name
        ''' column. A later row with the same key overwrites the earlier one. A Nothing result
        ''' returns False before the map is cleared, so the old entries remain.
        ''' </summary>
        Private Function LoadDB() As Boolean
            Dim bResult As Boolean
            Dim dataRowIndex As DataRow
            Dim filePathOnPhone As String

            Try
                Dim cmdSel_Index As String = ResourceStrings.fuRqFVSDO(14490)
                Dim dtPhotoIndex As DataTable = SQLiteClass3.ExecuteSQL(cmdSel_Index, Me.db_connection)
                If dtPhotoIndex Is Nothing Then
                    Return False
                End If

                m_dctPhotoIndex.Clear()
                If dtPhotoIndex.Rows.Count > 0 Then
                    For Each dataRowIndex In dtPhotoIndex.Rows
                        filePathOnPhone = CStr(ResourceStrings.fuRqFVSDO(14796) & dataRowIndex(ResourceStrings.fuRqFVSDO(14802)) & ResourceStrings.fuRqFVSDO(14826) & dataRowIndex(ResourceStrings.fuRqFVSDO(14832)))
                        ' CInt throws on a DBNull or non-numeric value. The catch then returns
                        ' False with the map only partly filled.
                        Dim thumbIndex As Integer = CInt(dataRowIndex(ResourceStrings.fuRqFVSDO(14854)))
                        Me.m_dctPhotoIndex.Item(filePathOnPhone) = thumbIndex
                    Next
                End If

                bResult = True
            Catch ex As Exception
                bResult = False
            End Try

            Return bResult
        End Function

        ''' <summary>
        ''' Each query is read from the first column of its first row. When a query returns Nothing
        ''' or no rows, the counter keeps its previous value, and a DBNull becomes 0 through
        ''' GetValue.
        ''' </summary>
        Private Sub LoadOtherProperty()
            Dim row As DataRow
            Dim folderPath As String
            Dim fileName As String
            Dim folderNo As Integer
            Dim imageNo As Integer
            Dim albumFolderNo As Integer
            Dim albumImageNo As Integer

            Try
                Dim dtItem As DataTable
                Dim strSQL As String = String.Empty
                dtItem = Nothing

                strSQL = ResourceStrings.fuRqFVSDO(22176)
                dtItem = SQLiteClass3.ExecuteSQL(strSQL, Me.db_connection)
                If dtItem IsNot Nothing AndAlso dtItem.Rows.Count > 0 Then
                    Me.MAXNO_THUMB = Common.GetValue(Of Integer)(dtItem.Rows(0)(0), 0)
                End If

                strSQL = ResourceStrings.fuRqFVSDO(22286)
                dtItem = SQLiteClass3.ExecuteSQL(strSQL, Me.db_connection)
                If dtItem IsNot Nothing AndAlso dtItem.Rows.Count > 0 Then
                    Me.MAXID_BASE = Common.GetValue(Of Integer)(dtItem.Rows(0)(0), 0)
                End If

                strSQL = ResourceStrings.fuRqFVSDO(22374)
                dtItem = SQLiteClass3.ExecuteSQL(strSQL, Me.db_connection)
                If dtItem IsNot Nothing AndAlso dtItem.Rows.Count > 0 Then
                    Me.MAXID_ITEM = Common.GetValue(Of Integer)(dtItem.Rows(0)(0), 0)
                End If

                strSQL = ResourceStrings.fuRqFVSDO(22462)
                dtItem = SQLiteClass3.ExecuteSQL(strSQL, Me.db_connection)
                If dtItem IsNot Nothing AndAlso dtItem.Rows.Count > 0 Then
                    Me.MAXADD_PHOTO = Common.GetValue(Of Integer)(dtItem.Rows(0)(0), 0)
                End If

                strSQL = ResourceStrings.fuRqFVSDO(22576)
                dtItem = SQLiteClass3.ExecuteSQL(strSQL, Me.db_connection)
                If dtItem IsNot Nothing AndAlso dtItem.Rows.Count > 0 Then
                    Me.MAXFOLDER_ORDER = Common.GetValue(Of Integer)(dtItem.Rows(0)(0), 0)
                End If

                strSQL = ResourceStrings.fuRqFVSDO(22682)
                dtItem = SQLiteClass3.ExecuteSQL(strSQL, Me.db_connection)
                If dtItem IsNot Nothing AndAlso dtItem.Rows.Count > 0 Then
                    Me.MAXADD_LIBRARY = Common.GetValue(Of Integer)(dtItem.Rows(0)(0), 0)
                End If

                ' Each row is a folder path and file name. Folders ending in the first suffix
                ' drive MAXNO_FOLDER and MAXNO_IMAGE, which AddPhoto uses without a folder. The
                ' second suffix drives the album pair, which AddPhoto uses with a folder.
                strSQL = ResourceStrings.fuRqFVSDO(22804)
                dtItem = SQLiteClass3.ExecuteSQL(strSQL, Me.db_connection)
                If dtItem IsNot Nothing AndAlso dtItem.Rows.Count > 0 Then
                    For Each row In dtItem.Rows
                        folderPath = Common.GetValue(Of String)(row(ResourceStrings.fuRqFVSDO(23094)), String.Empty)
                        fileName = Common.GetValue(Of String)(row(ResourceStrings.fuRqFVSDO(23118)), String.Empty)

                        If folderPath.EndsWith(ResourceStrings.fuRqFVSDO(23134), StringComparison.OrdinalIgnoreCase) Then
                            ' Val reads the leading digits of the last path segment. With rows in
                            ' folder 100 then folder 101 with image 3 and image 7, the result is
                            ' MAXNO_FOLDER 101 and MAXNO_IMAGE 7. A higher folder resets the image
                            ' count to that row's number.
                            folderNo = CInt(Val(Path.GetFileName(folderPath)))
                            ' Skips the first four characters of the name and reads the number
                            ' after them. A name shorter than four characters throws, and the
                            ' catch ends the whole loop.
                            imageNo = CInt(Val(fileName.Substring(4)))
                            If Me.MAXNO_FOLDER < folderNo Then
                                Me.MAXNO_FOLDER = folderNo
                                Me.MAXNO_IMAGE = imageNo
                            ElseIf imageNo > Me.MAXNO_IMAGE Then
                                Me.MAXNO_IMAGE = imageNo
                            End If

                        ElseIf folderPath.EndsWith(ResourceStrings.fuRqFVSDO(23148), StringComparison.OrdinalIgnoreCase) Then
                            albumFolderNo = CInt(Val(Path.GetFileName(folderPath)))
                            albumImageNo = CInt(Val(fileName.Substring(4)))
                            If Me.MAXNO_ALBUMFOLDER < albumFolderNo Then
                                Me.MAXNO_ALBUMFOLDER = albumFolderNo
                                Me.MAXNO_ALBUMIMAGE = albumImageNo
                            ElseIf albumImageNo > Me.MAXNO_ALBUMIMAGE Then
                                Me.MAXNO_ALBUMIMAGE = albumImageNo
                            End If
                        End If
                    Next
                End If

            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Expects one row per album and photo pair. A new AlbumItem is made only when the album ID
        ''' differs from the previous row's, so all rows of one album must be adjacent or the album
        ''' appears twice.
        ''' </summary>
        Private Sub LoadAlbum()
            Dim albumIndex As Integer
            Dim row As DataRow
            Dim photoId As Integer
            Dim kind As pAlbumKind

            Try
                Dim strSQL As String = ResourceStrings.fuRqFVSDO(21594)
                Dim table As DataTable = DirectCast(SQLiteClass3.ExecuteSQL(strSQL, db_connection), DataTable)

                If table IsNot Nothing AndAlso table.Rows.Count > 0 Then
                    ' The list is cleared only when rows came back, so an empty or failed query
                    ' keeps the albums from the previous load.
                    Me.m_lstAlbum.Clear()

                    Dim albumMaster As AlbumItem = Nothing
                    Dim album As AlbumItem
                    Dim folderIndex As Integer
                    album = Nothing
                    folderIndex = 0

                    For Each row In table.Rows
                        albumIndex = Common.GetValue(Of Integer)(row(ResourceStrings.fuRqFVSDO(22044)), 0)
                        If albumIndex <> folderIndex Then
                            album = New AlbumItem()
                            album.ID = albumIndex
                            album.ENT = pNameENT.ALBUM
                            album.Kind = CType(Common.GetValue(Of Integer)(row(ResourceStrings.fuRqFVSDO(22056)), pAlbumKind.ALBUM_FOLDER), pAlbumKind)
                            album.OPT = Common.GetValue(Of Integer)(row(ResourceStrings.fuRqFVSDO(22070)), 0)

                            album.Title = Common.GetValue(Of String)(row(ResourceStrings.fuRqFVSDO(22084)), String.Empty)
                            album.Count = Common.GetValue(Of Integer)(row(ResourceStrings.fuRqFVSDO(22100)), 0)
                            folderIndex = albumIndex
                            Me.m_lstAlbum.Add(album)
                        End If

                        ' Runs for every row, not only the first row of each album, and assigns
                        ' the same album again each time. That is harmless.
                        kind = album.Kind
                        Select Case kind
                            Case pAlbumKind.ALBUM_ALL
                                Me.m_Album_All = album
                            Case pAlbumKind.ALBUM_LIBRARY
                                Me.m_Album_Library = album
                            Case pAlbumKind.ALBUM_MASTER
                                album.IsMaster = True
                                albumMaster = album
                        End Select

                        ' A DBNull here means the row carries no photo. The album is kept, but
                        ' nothing is added to its Items.
                        If Not TypeOf row(ResourceStrings.fuRqFVSDO(22128)) Is DBNull Then
                            photoId = Common.GetValue(Of Integer)(row(ResourceStrings.fuRqFVSDO(22152)), 0)
                            album.Items.Add(photoId)
                        End If
                    Next

                    ' A master album with no rows of its own gets every loaded photo whose
                    ' AssetType is Photo. Save skips master albums, so this filling exists only in
                    ' memory.
                    If albumMaster IsNot Nothing AndAlso albumMaster.Items.Count = 0 Then
                        For Each photo As PhotoItem In Me.m_lstPhoto
                            If photo.AssetType <> pAssetType.Photo Then
                                Continue For
                            End If

                            If Not albumMaster.Items.Contains(photo.ID) Then
                                albumMaster.Items.Add(photo.ID)
                            End If
                        Next
                    End If
                End If

            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Rows with an empty file name are skipped. The list is cleared only when the query
        ''' returned rows, so a failed query leaves the previous photos in place.
        ''' </summary>
        Private Sub LoadPhoto()
            Dim photo As PhotoItem
            Dim row As DataRow
            Dim fileDir As String
            Dim fileName As String

            Try
                Dim strSQL As String = ResourceStrings.fuRqFVSDO(20326)
                Dim table As DataTable = SQLiteClass3.ExecuteSQL(strSQL, db_connection)

                If table IsNot Nothing AndAlso table.Rows.Count > 0 Then
                    Me.m_lstPhoto.Clear()

                    For Each row In table.Rows
                        fileName = Common.GetValue(Of String)(row(ResourceStrings.fuRqFVSDO(21194)), String.Empty)
                        fileDir = Common.GetValue(Of String)(row(ResourceStrings.fuRqFVSDO(21216)), String.Empty)
                        If fileName.Length = 0 Then
                            Continue For
                        End If

                        photo = New PhotoItem(String.Format(ResourceStrings.fuRqFVSDO(21240), fileDir, fileName))
                        photo.ID = Common.GetValue(Of Integer)(row(ResourceStrings.fuRqFVSDO(21260)), 0)
                        photo.ENT = pNameENT.PHOTO
                        ' Dates are stored as doubles. They are truncated to whole Long values
                        ' before conversion, so fractions of a unit are lost.
                        photo.CreateDate = Common.ConvertToPcTime(CLng(Common.GetValue(Of Double)(row(ResourceStrings.fuRqFVSDO(21272)), 0)))
                        photo.ModifyDate = Common.ConvertToPcTime(CLng(Common.GetValue(Of Double)(row(ResourceStrings.fuRqFVSDO(21300)), 0)))
                        photo.Width = Common.GetValue(Of Integer)(row(ResourceStrings.fuRqFVSDO(21338)), 0)
                        photo.Height = Common.GetValue(Of Integer)(row(ResourceStrings.fuRqFVSDO(21354)), 0)
                        photo.ThumbIndex = Common.GetValue(Of Integer)(row(ResourceStrings.fuRqFVSDO(21372)), 0)
                        photo.AddtionID = Common.GetValue(Of Integer)(row(ResourceStrings.fuRqFVSDO(21406)), 0)
                        photo.Duration = Common.GetValue(Of Double)(row(ResourceStrings.fuRqFVSDO(21452)), 0)
                        photo.FileSize = Common.GetValue(Of Long)(row(ResourceStrings.fuRqFVSDO(21474)), 0L)
                        ' An unknown or empty type string falls back to JPG in
                        ' GetPhotoItemTypeByUTI.
                        photo.Type = Me.GetPhotoItemTypeByUTI(Common.GetValue(Of String)(row(ResourceStrings.fuRqFVSDO(21512)), String.Empty))
                        photo.AssetType = CType(Common.GetValue(Of Integer)(row(ResourceStrings.fuRqFVSDO(21560)), 0), pAssetType)

                        Me.m_lstPhoto.Add(photo)
                    Next
                End If

            Catch ex As Exception
            End Try
        End Sub
#End Region

#Region "Add to device"
        ''' <summary>
        ''' Creates an album tagged R_ADD so Save inserts it. Titles are not checked for duplicates;
        ''' callers can use ContainsFolder first.
        ''' </summary>
        Public Function AddFolder(ByVal strTitle As String) As AlbumItem Implements IPhotoThumbDB.AddFolder
            Dim pFolder As New AlbumItem(strTitle)
            pFolder.Operation = pChangeType.R_ADD

            Me.MAXID_BASE = Me.MAXID_BASE + 1
            pFolder.ID = Me.MAXID_BASE
            pFolder.Kind = pAlbumKind.ALBUM_FOLDER

            Me.m_lstAlbum.Add(pFolder)
            Return pFolder
        End Function

        ''' <summary>
        ''' Reserves a new photo ID and additional ID, writes the thumbnail straight away and picks
        ''' the next free phone path. The database rows are only written later by Save. A pFolder of
        ''' Nothing files the photo into the All and Library albums; otherwise it goes into that
        ''' folder.
        ''' </summary>
        Public Function AddPhoto(ByVal imgFile As String, Optional ByVal pFolder As AlbumItem = Nothing) As PhotoItem Implements IPhotoThumbDB.AddPhoto
            Dim exif As PropertyItem
            Dim img As Image
            Dim pPhoto As PhotoItem
            Dim converter As VideoMaster

            pPhoto = New PhotoItem()
            pPhoto.Operation = pChangeType.R_ADD

            Me.MAXID_ITEM = Me.MAXID_ITEM + 1
            Me.MAXADD_PHOTO = Me.MAXADD_PHOTO + 1
            pPhoto.ID = Me.MAXID_ITEM
            pPhoto.AddtionID = Me.MAXADD_PHOTO

            pPhoto.FilePathOnPC = imgFile

            ' FileInfo.Length throws if the file does not exist. By that point the ID counters
            ' have already advanced.
            Dim finfo As New FileInfo(imgFile)
            pPhoto.FileSize = finfo.Length
            pPhoto.CreateDate = finfo.CreationTime
            pPhoto.ModifyDate = finfo.LastWriteTime

            ' The extension is lowercased, and any extension not listed falls back to JPG.
            pPhoto.Type = Me.GetPhotoItemTypeByExtension(finfo.Extension.ToLower())

            img = Nothing
            Select Case pPhoto.Type
                Case pItemType.MOV, pItemType.MP4, pItemType.M4V
                    converter = New VideoMaster()
                    converter.InputFile = imgFile
                    converter.OutputImage = Folder.GetTempFilePath()
                    ' If the cover frame cannot be produced, a blank bitmap the size of the video
                    ' is used, so a thumbnail is still written.
                    If Not converter.CoverThread() OrElse Not File.Exists(converter.OutputImage) Then
                        img = New Bitmap(converter.Info.Width, converter.Info.Height)
                    Else
                        img = Common.ImageFromFile(converter.OutputImage)
                    End If

                    pPhoto.Duration = converter.Info.Duration
                    pPhoto.Width = converter.Info.Width
                    pPhoto.Height = converter.Info.Height

                Case Else
                    img = Common.ImageFromFile(imgFile)
                    pPhoto.Width = img.Width
                    pPhoto.Height = img.Height

                    ' Index 0 holds the latitude and index 1 the longitude. Both zero means
                    ' WritePhoto writes the photo without location data.
                    Dim gps As Double() = Common.GetImageGPS(img)
                    pPhoto.Latitude = gps(0)
                    pPhoto.Longitude = gps(1)
            End Select

            ' The thumbnail index is assigned before WriteThumbnail, which receives pPhoto along
            ' with the image.
            Me.MAXNO_THUMB = Me.MAXNO_THUMB + 1
            pPhoto.ThumbIndex = Me.MAXNO_THUMB

            Me.m_DB_Thumbs.WriteThumbnail(img, pPhoto)

            exif = Nothing
            ' 274 is the EXIF Orientation tag. Its first two bytes are read as a 16-bit value, and
            ' 1 is the default when the tag is absent, as it is for the blank video bitmap.
            For Each oItem As PropertyItem In img.PropertyItems
                If oItem.Id = 274 Then
                    exif = oItem
                    Exit For
                End If
            Next

            If exif IsNot Nothing Then
                pPhoto.Orientation = BitConverter.ToInt16(exif.Value, 0)
            Else
                pPhoto.Orientation = 1
            End If

            ' The image is disposed only after the thumbnail is written and the orientation is
            ' read, since both need it.
            img.Dispose()
            img = Nothing

            If pFolder Is Nothing Then
                ' Image numbers roll over after 999. With MAXNO_IMAGE at 999 and MAXNO_FOLDER at
                ' 101, the next photo gets image 1 in folder 102, and CheckFolder prepares that
                ' folder on the phone.
                Me.MAXNO_IMAGE = Me.MAXNO_IMAGE + 1
                If Me.MAXNO_IMAGE > 999 Then
                    Me.MAXNO_IMAGE = 1
                    Me.MAXNO_FOLDER = Me.MAXNO_FOLDER + 1
                    device.CheckFolder(String.Format(ResourceStrings.fuRqFVSDO(14888), Me.MAXNO_FOLDER), device.MobileAfcHandle)
                End If

                pPhoto.AssetType = pAssetType.CameraRoll
                ' The image number is padded to four digits, so 7 becomes 0007. The pItemType name
                ' supplies the extension.
                pPhoto.FilePathOnPhone = String.Format(ResourceStrings.fuRqFVSDO(14920), Me.MAXNO_FOLDER, Me.MAXNO_IMAGE.ToString().PadLeft(4, "0"c), pPhoto.Type.ToString())

                Me.m_Album_All.Operation = pChangeType.R_UPDATE
                Me.m_Album_Library.Operation = pChangeType.R_UPDATE
                Me.m_Album_All.Items.Add(pPhoto.ID)
                Me.m_Album_Library.Items.Add(pPhoto.ID)
            Else
                Me.MAXNO_ALBUMIMAGE = Me.MAXNO_ALBUMIMAGE + 1
                If Me.MAXNO_ALBUMIMAGE > 999 Then
                    Me.MAXNO_ALBUMIMAGE = 1
                    Me.MAXNO_ALBUMFOLDER = Me.MAXNO_ALBUMFOLDER + 1
                    device.CheckFolder(String.Format(ResourceStrings.fuRqFVSDO(14976), Me.MAXNO_ALBUMFOLDER), device.MobileAfcHandle)
                End If

                pPhoto.AssetType = pAssetType.Photo
                pPhoto.FilePathOnPhone = String.Format(ResourceStrings.fuRqFVSDO(15028), Me.MAXNO_ALBUMFOLDER, Me.MAXNO_ALBUMIMAGE.ToString().PadLeft(4, "0"c), pPhoto.Type.ToString())
            End If

            ' Registering the path here lets GetThumbnail find the new photo before any Save.
            Me.m_dctPhotoIndex(pPhoto.FilePathOnPhone) = pPhoto.ThumbIndex
            Me.m_lstPhoto.Add(pPhoto)

            If pFolder IsNot Nothing Then
                pFolder.Items.Add(pPhoto.ID)

                ' A folder that is itself new stays R_ADD, so Save inserts it with all its items
                ' instead of updating it.
                If pFolder.Operation <> pChangeType.R_ADD Then
                    pFolder.Operation = pChangeType.R_UPDATE
                End If
            End If

            Return pPhoto
        End Function

        ''' <summary>
        ''' Adds the ID without checking whether it is already there, so adding the same photo twice
        ''' lists it twice.
        ''' </summary>
        Public Sub AddPhotoToLib(ByVal pFolder As AlbumItem, ByVal item As PhotoItem) Implements IPhotoThumbDB.AddPhotoToLib
            pFolder.Items.Add(item.ID)
            If pFolder.Operation <> pChangeType.R_ADD Then
                pFolder.Operation = pChangeType.R_UPDATE
            End If
        End Sub

        ''' <summary>
        ''' Also matches albums tagged R_DECREASE, since they stay in the list until Clear.
        ''' </summary>
        Public Function ContainsFolder(ByVal strTitle As String) As Boolean Implements IPhotoThumbDB.ContainsFolder
            For Each album As AlbumItem In m_lstAlbum
                If strTitle = album.Title Then
                    Return True
                End If
            Next

            Return False
        End Function

#End Region

#Region "Remove / edit photo"

        ''' <summary>
        ''' A saved album is only tagged for deletion by Save. A new album that was never saved is
        ''' dropped from the list at once, so Save never sees it.
        ''' </summary>
        Public Sub RemoveFolder(ByVal pFolder As AlbumItem) Implements IPhotoThumbDB.RemoveFolder
            If pFolder.Operation <> pChangeType.R_ADD Then
                pFolder.Operation = pChangeType.R_DECREASE
            Else
                If Me.m_lstAlbum.Contains(pFolder) Then
                    Me.m_lstAlbum.Remove(pFolder)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Works like RemoveFolder. It also removes the ID from every album and turns untouched
        ''' albums into R_UPDATE so their membership is rewritten; albums already tagged keep their
        ''' tag.
        ''' </summary>
        Public Sub RemovePhoto(ByVal item As PhotoItem) Implements IPhotoThumbDB.RemovePhoto
            If item.Operation <> pChangeType.R_ADD Then
                item.Operation = pChangeType.R_DECREASE
            Else
                If Me.m_lstPhoto.Contains(item) Then
                    Me.m_lstPhoto.Remove(item)
                End If
            End If

            For Each album As AlbumItem In m_lstAlbum
                If album.Items.Contains(item.ID) Then
                    album.Items.Remove(item.ID)

                    If album.Operation = pChangeType.R_NONE Then
                        album.Operation = pChangeType.R_UPDATE
                    End If
                End If
            Next
        End Sub

        ''' <summary>
        ''' Does nothing if the photo is not in the folder. An album tagged R_ADD or R_DECREASE
        ''' keeps its tag.
        ''' </summary>
        Public Sub RemovePhotoFromLib(ByVal pFolder As AlbumItem, ByVal item As PhotoItem) Implements IPhotoThumbDB.RemovePhotoFromLib
            If pFolder.Items.Contains(item.ID) Then
                pFolder.Items.Remove(item.ID)

                If pFolder.Operation = pChangeType.R_NONE Then
                    pFolder.Operation = pChangeType.R_UPDATE
                End If
            End If
        End Sub

        ''' <summary>
        ''' The title always changes. Only an untouched album is tagged R_UPDATE; a new album is
        ''' inserted later under the new title.
        ''' </summary>
        Public Sub RenameFolder(ByVal pFolder As AlbumItem, ByVal newTitle As String) Implements IPhotoThumbDB.RenameFolder
            pFolder.Title = newTitle

            If pFolder.Operation = pChangeType.R_NONE Then
                pFolder.Operation = pChangeType.R_UPDATE
            Else
                Return
            End If
        End Sub

#End Region

#Region "Save"
        ''' <summary>
        ''' Statements are gathered in two buffers. photoSql holds deletes and runs first in its own
        ''' transaction; sqlSb holds inserts and updates with binary parameters and runs second. If
        ''' the second transaction fails, the deletes are already committed. Tags are not reset
        ''' here, so callers need Clear after a True result or the same statements would be
        ''' generated again.
        ''' </summary>
        Public Function Save() As Boolean Implements IPhotoThumbDB.Save
            Try
                Dim sqlSb As New StringBuilder()
                Dim photoSql As New StringBuilder()
                Dim listParas As New List(Of SQLiteParameter)

                For Each photo As PhotoItem In Me.m_lstPhoto
                    WritePhoto(photo, sqlSb, photoSql, listParas)
                Next

                ' Master albums are never written. Their items exist only in memory, from
                ' LoadAlbum.
                For Each album As AlbumItem In Me.m_lstAlbum
                    If album.IsMaster Then
                        Continue For
                    End If
                    WriteAlbum(album, sqlSb, photoSql, listParas)
                Next

                ' Appended last, so the stored maximums include every ID handed out since the
                ' load.
                RecordMaxIndexValue(sqlSb)

                Dim tran As SQLiteTransaction = Nothing
                Dim affectedCount As Integer = 0
                Dim strError As String

                tran = CType(Me.db_connection.BeginTransaction(), SQLiteTransaction)
                strError = String.Empty
                affectedCount = SQLiteClass3.ExecuteNoneQuery(photoSql.ToString(), Me.db_connection, CType(Nothing, SQLiteParameter()), tran, strError)
                ' With no deletes the batch is empty, which the provider reports as an error.
                If photoSql.Length > 0 AndAlso Not String.IsNullOrEmpty(strError) Then
                    tran.Rollback()
                    Return False
                End If
                tran.Commit()

                tran = CType(Me.db_connection.BeginTransaction(), SQLiteTransaction)
                strError = String.Empty
                affectedCount = SQLiteClass3.ExecuteNoneQuery(sqlSb.ToString(), Me.db_connection, listParas.ToArray(), tran, strError)
                If Not String.IsNullOrEmpty(strError) Then
                    tran.Rollback()
                    Return False
                End If
                tran.Commit()

                ' The thumbnail store is saved, then Dispose closes the connection so the local
                ' files are complete before they are copied.
                Me.m_DB_Thumbs.Save()
                Me.Dispose()

                device.CopyToPhoneByAFC(local_DB_Path, iphone_DB_Path)

                ' A companion file with no local copy is deleted on the phone, so no leftover
                ' companion remains next to the new main file.
                If File.Exists(local_DB_LockPath) Then
                    device.CopyToPhoneByAFC(local_DB_LockPath, iphone_DB_LockPath)
                Else
                    device.DeleteFileByAFC(iphone_DB_LockPath)
                End If

                If File.Exists(local_DB_ExtPath) Then
                    device.CopyToPhoneByAFC(local_DB_ExtPath, iphone_DB_ExtPath)
                Else
                    device.DeleteFileByAFC(iphone_DB_ExtPath)
                End If

                ' Reopens the same connection so the instance stays usable for more edits without
                ' a Reload.
                ReopenConnection()
                Return True
            Catch ex As Exception
                Return False
            End Try
        End Function

        ''' <summary>
        ''' R_ADD adds two insert statements plus binary parameters to sqlSb. R_DECREASE adds two
        ''' deletes, by photo ID and by additional ID, to photoSql. Any other tag writes nothing.
        ''' </summary>
        Private Sub WritePhoto(ByVal photo As PhotoItem, ByVal sqlSb As StringBuilder, ByVal photoSql As StringBuilder, ByVal listParas As List(Of SQLiteParameter))
            Select Case photo.Operation
                Case pChangeType.R_ADD
                    ' Parameter names are built from the photo ID, so each photo's binary values
                    ' get names that do not clash within one batch.
                    Dim tempFileName As String = String.Format(ResourceStrings.fuRqFVSDO(15104), photo.ID)
                    Dim photositem As String = String.Empty

                    Dim isVideo As Integer = 0
                    Select Case photo.Type
                        Case pItemType.MOV, pItemType.MP4, pItemType.M4V
                            isVideo = 1
                    End Select

                    ' Only a nonzero latitude or longitude counts here. A photo with both values
                    ' zero is written without location data.
                    If photo.Latitude <> 0.0 OrElse photo.Longitude <> 0.0 Then

                        Dim tempLocationFileName As String = String.Format(ResourceStrings.fuRqFVSDO(15126), photo.ID)
                        photositem = ResourceStrings.fuRqFVSDO(15164)

                        ' The arguments must stay in the order of the template's placeholders. The
                        ' third converted date is the time of saving, not a file date.
                        sqlSb.AppendLine(String.Format(photositem, photo.ID, FOLDER_MASTER_ID, 1, 1, 0, photo.Height,
                                                       isVideo, photo.Orientation, CInt(photo.AssetType),
                                                       photo.ThumbIndex, photo.Width, photo.AddtionID, Common.ConvertToPhoneTime(photo.CreateDate),
                                                       Common.ConvertToPhoneTime(photo.ModifyDate), Common.ConvertToPhoneTime(Now), SQLiteClass3.ReplaceSqlStr(device.GetDirectoryName(photo.FilePathOnPhone).TrimStart("/"c)),
                                                       SQLiteClass3.ReplaceSqlStr(device.GetFileName(photo.FilePathOnPhone)),
                                                       SQLiteClass3.ReplaceSqlStr(device.GetFileNameWithoutExtension(photo.FilePathOnPhone)),
                                                       Me.GetPhotoItemUTI(photo.Type),
                                                       tempFileName, tempLocationFileName))

                        Dim para As New SQLiteParameter()
                        para.DbType = DbType.Binary
                        para.ParameterName = tempLocationFileName
                        para.Value = photo.ToLocationData()
                        listParas.Add(para)
                    Else
                        photositem = ResourceStrings.fuRqFVSDO(15924)

                        sqlSb.AppendLine(String.Format(photositem, photo.ID, FOLDER_MASTER_ID, 1, 1, 0, photo.Height,
                                                       isVideo, photo.Orientation, CInt(photo.AssetType),
                                                       photo.ThumbIndex, photo.Width, photo.AddtionID, Common.ConvertToPhoneTime(photo.CreateDate),
                                                       Common.ConvertToPhoneTime(photo.ModifyDate), Common.ConvertToPhoneTime(Now), SQLiteClass3.ReplaceSqlStr(device.GetDirectoryName(photo.FilePathOnPhone).TrimStart("/"c)),
                                                       SQLiteClass3.ReplaceSqlStr(device.GetFileName(photo.FilePathOnPhone)),
                                                       SQLiteClass3.ReplaceSqlStr(device.GetFileNameWithoutExtension(photo.FilePathOnPhone)),
                                                       Me.GetPhotoItemUTI(photo.Type),
                                                       tempFileName))
                    End If

                    Dim para2 As New SQLiteParameter()
                    para2.DbType = DbType.Binary
                    para2.ParameterName = tempFileName
                    para2.Value = photo.ZUUID
                    listParas.Add(para2)

                    Dim photoAlbum As String = ResourceStrings.fuRqFVSDO(16646)

                    ' The second row is keyed by AddtionID and also carries the photo ID, so the
                    ' pair stays linked.
                    sqlSb.AppendLine(String.Format(photoAlbum, photo.AddtionID, 1, 1, 1, photo.FileSize, photo.Height, photo.Orientation, photo.Width, photo.ID, FOLDER_MASTER_ID, photo.Duration, SQLiteClass3.ReplaceSqlStr(device.GetFileName(photo.FilePathOnPhone)), SQLiteClass3.ReplaceSqlStr(device.GetDirectoryName(photo.FilePathOnPhone).TrimStart("/"c))))

                Case pChangeType.R_DECREASE

                    photoSql.AppendLine(String.Format(ResourceStrings.fuRqFVSDO(17206), photo.ID))
                    photoSql.AppendLine(String.Format(ResourceStrings.fuRqFVSDO(17300), photo.AddtionID))

            End Select
        End Sub

        ''' <summary>
        ''' Counts photos and videos by looking each item ID up in m_lstPhoto. An ID with no
        ''' matching photo is in neither count but still counts in Items.Count.
        ''' </summary>
        Private Sub WriteAlbum(ByVal album As AlbumItem, ByVal sqlSb As StringBuilder, ByVal photoSql As StringBuilder, ByVal listParas As List(Of SQLiteParameter))
            Dim photoCount As Integer = 0
            Dim videoCount As Integer = 0

            For Each photoId As String In album.Items
                For Each photo As PhotoItem In Me.m_lstPhoto
                    If photo.ID = photoId Then
                        If photo.Type = pItemType.MOV OrElse photo.Type = pItemType.M4V OrElse photo.Type = pItemType.MP4 Then
                            videoCount += 1
                        Else
                            photoCount += 1
                        End If

                        Exit For
                    End If
                Next
            Next

            Select Case album.Operation

                Case pChangeType.R_ADD
                    Dim tempFileName As String = String.Format(ResourceStrings.fuRqFVSDO(17420), album.ID)
                    ' Two templates are used. An album with items also gets the last item's ID and
                    ' the literal 12, which the empty-album template does not take.
                    If album.Items.Count = 0 Then
                        Dim photoAlbumUpdate As String = ResourceStrings.fuRqFVSDO(17444)

                        sqlSb.AppendLine(String.Format(photoAlbumUpdate, album.ID, 6, 1, album.Items.Count, photoCount, videoCount, CInt(album.Kind), 0, 1, SQLiteClass3.ReplaceSqlStr(album.Title), tempFileName))
                    Else
                        Dim photoAlbumUpdate As String = ResourceStrings.fuRqFVSDO(17866)

                        sqlSb.AppendLine(String.Format(photoAlbumUpdate, album.ID, 6, 1, album.Items.Count, photoCount, videoCount, CInt(album.Kind), 0, 1, album.Items(album.Items.Count - 1), 12, SQLiteClass3.ReplaceSqlStr(album.Title), tempFileName))
                    End If

                    Dim albumOrder As String = ResourceStrings.fuRqFVSDO(18354)
                    ' Each new album's order is 1024 above the last, so with MAXFOLDER_ORDER at
                    ' 5120 the next album gets 6144.
                    Me.MAXFOLDER_ORDER = Me.MAXFOLDER_ORDER + 1024
                    sqlSb.AppendLine(String.Format(albumOrder, album.ID, Me.MAXADD_LIBRARY, Me.MAXFOLDER_ORDER))

                    Dim para As New SQLiteParameter
                    para.DbType = DbType.Binary
                    para.ParameterName = tempFileName
                    para.Value = album.ZUUID
                    listParas.Add(para)

                    ' This statement runs in the first transaction, before the album's own insert
                    ' in the second.
                    photoSql.AppendLine(String.Format(ResourceStrings.fuRqFVSDO(18534), album.ID))

                    ' Child order values start at 2048 and step by 1024, so three items get 2048,
                    ' 3072 and 4096.
                    Dim folderChild As Integer = 1024
                    For Each photoId As String In album.Items
                        folderChild = folderChild + 1024
                        sqlSb.AppendLine(String.Format(ResourceStrings.fuRqFVSDO(18630), album.ID, photoId, folderChild))
                    Next

                Case pChangeType.R_UPDATE

                    ' Picks the key photo: the first item for the library album, the last for any
                    ' other, and 0 when the album is empty.
                    Dim ThumKeyPhotoID As Integer = 0
                    If album.Items.Count > 0 Then
                        If album.Kind = pAlbumKind.ALBUM_LIBRARY Then
                            ThumKeyPhotoID = album.Items(0)
                        Else
                            ThumKeyPhotoID = album.Items(album.Items.Count - 1)
                        End If
                    End If

                    Dim photoAlbumUpdate As String = ResourceStrings.fuRqFVSDO(18796)

                    ' OPT goes up by one on every save that updates the album, and the new value
                    ' is written.
                    album.OPT = album.OPT + 1
                    sqlSb.AppendLine(String.Format(photoAlbumUpdate, album.OPT, album.Items.Count, photoCount, videoCount, ThumKeyPhotoID, SQLiteClass3.ReplaceSqlStr(album.Title), album.ID))

                    ' All membership rows for the album are deleted first, then re-inserted below
                    ' from Items in the current order. The stored membership always matches
                    ' memory.
                    photoSql.AppendLine(String.Format(ResourceStrings.fuRqFVSDO(19162), album.ID))

                    Dim folderChild As Integer = 1024
                    For Each photoId As String In album.Items
                        folderChild = folderChild + 1024
                        sqlSb.AppendLine(String.Format(ResourceStrings.fuRqFVSDO(19258), album.ID, photoId, folderChild))
                    Next

                Case pChangeType.R_DECREASE

                    ' Three deletes keyed by album ID go into photoSql, so they commit before any
                    ' insert.
                    photoSql.AppendLine(String.Format(ResourceStrings.fuRqFVSDO(19424), album.ID))
                    photoSql.AppendLine(String.Format(ResourceStrings.fuRqFVSDO(19518), album.ID))
                    photoSql.AppendLine(String.Format(ResourceStrings.fuRqFVSDO(19622), album.ID))

            End Select
        End Sub

        ''' <summary>
        ''' Writes the three running maximums through one template, each paired with the name of its
        ''' pNameENT member.
        ''' </summary>
        Private Sub RecordMaxIndexValue(ByVal sqlBuilder As StringBuilder)
            Dim strSQL As String

            strSQL = ResourceStrings.fuRqFVSDO(19718)

            sqlBuilder.AppendLine(String.Format(strSQL, Me.MAXADD_PHOTO, pNameENT.SortedItemEntity.ToString()))

            sqlBuilder.AppendLine(String.Format(strSQL, Me.MAXID_BASE, pNameENT.SimpleAlbumItemID.ToString()))

            sqlBuilder.AppendLine(String.Format(strSQL, Me.MAXID_ITEM, pNameENT.PHOTO.ToString()))
        End Sub

        ''' <summary>
        ''' Any error is ignored, so the connection may stay closed after a failed reopen. DoEvents
        ''' lets the UI process pending messages.
        ''' </summary>
        Private Sub ReopenConnection()
            Try
                If Me.db_connection IsNot Nothing Then
                    If Me.db_connection.State <> ConnectionState.Open Then
                        Me.db_connection.Open()
                    End If
                End If

                Application.DoEvents()
            Catch ex As Exception
            End Try
        End Sub

#End Region

#Region "Clear"
        ''' <summary>
        ''' Call after a successful Save. It drops items tagged R_DECREASE and sets every remaining
        ''' tag to R_NONE. It returns False only if an exception occurs.
        ''' </summary>
        Public Function Clear() As Boolean Implements IPhotoThumbDB.Clear
            Dim bClear As Boolean

            Try
                Dim lstRemoveAlbum As New List(Of AlbumItem)
                Dim lstRemovePhoto As New List(Of PhotoItem)

                For Each alb As AlbumItem In Me.m_lstAlbum
                    If alb.Operation = pChangeType.R_DECREASE Then
                        lstRemoveAlbum.Add(alb)
                    End If

                    alb.Operation = pChangeType.R_NONE
                Next

                For Each photo As PhotoItem In Me.m_lstPhoto
                    If photo.Operation = pChangeType.R_DECREASE Then
                        lstRemovePhoto.Add(photo)
                    End If

                    photo.Operation = pChangeType.R_NONE
                Next

                ' Removal happens after the loops, because removing from a list during For Each
                ' over it would throw.
                For Each alb As AlbumItem In lstRemoveAlbum
                    Me.m_lstAlbum.Remove(alb)
                Next

                For Each photo As PhotoItem In lstRemovePhoto
                    Me.m_lstPhoto.Remove(photo)
                Next

                bClear = True

            Catch ex As Exception
            End Try

            Return bClear
        End Function
#End Region

#Region "Dispose"
        ''' <summary>
        ''' Closes the connection without discarding it, so ReopenConnection can open it again.
        ''' Errors are swallowed.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            Try
                If Me.db_connection IsNot Nothing Then
                    If Me.db_connection.State = ConnectionState.Open Then
                        Me.db_connection.Close()
                    End If
                End If

                If m_DB_Thumbs IsNot Nothing Then
                    m_DB_Thumbs.Dispose()
                End If

                Application.DoEvents()
            Catch ex As Exception
            End Try
        End Sub
#End Region

#Region "Private Methods"
        ''' <summary>
        ''' Gives the type string stored with a new photo. A type not listed gives an empty string.
        ''' </summary>
        Private Function GetPhotoItemUTI(ByVal pType As pItemType) As String
            Select Case pType
                Case pItemType.JPG
                    Return ResourceStrings.fuRqFVSDO(20126)
                Case pItemType.PNG
                    Return ResourceStrings.fuRqFVSDO(20152)
                Case pItemType.GIF
                    Return ResourceStrings.fuRqFVSDO(20176)
                Case pItemType.M4V
                    Return ResourceStrings.fuRqFVSDO(20200)
                Case pItemType.MOV
                    Return ResourceStrings.fuRqFVSDO(20230)
                Case pItemType.MP4
                    Return ResourceStrings.fuRqFVSDO(20284)
                Case Else
                    Return String.Empty
            End Select
        End Function

        ''' <summary>
        ''' Compares in lower case. An empty or unknown string leaves the default JPG.
        ''' </summary>
        Private Function GetPhotoItemTypeByUTI(ByVal uti As String) As pItemType
            Dim type As pItemType = pItemType.JPG

            Select Case uti.ToLower()
                Case ResourceStrings.fuRqFVSDO(19926)
                    type = pItemType.JPG
                Case ResourceStrings.fuRqFVSDO(19952)
                    type = pItemType.PNG
                Case ResourceStrings.fuRqFVSDO(19976)
                    type = pItemType.GIF
                Case ResourceStrings.fuRqFVSDO(20000)
                    type = pItemType.M4V
                Case ResourceStrings.fuRqFVSDO(20030)
                    type = pItemType.MP4
                Case ResourceStrings.fuRqFVSDO(20072)
                    type = pItemType.MOV
            End Select

            Return type
        End Function

        ''' <summary>
        ''' Two extensions map to JPG, and anything else also defaults to JPG. A Nothing extension
        ''' throws on ToLower, is caught and also gives JPG.
        ''' </summary>
        Private Function GetPhotoItemTypeByExtension(ByVal ext As String) As pItemType
            Dim type As pItemType = pItemType.JPG

            Try
                Select Case ext.ToLower()
                    Case ResourceStrings.fuRqFVSDO(19840)
                        type = pItemType.PNG
                    Case ResourceStrings.fuRqFVSDO(19852)
                        type = pItemType.MOV
                    Case ResourceStrings.fuRqFVSDO(19864), ResourceStrings.fuRqFVSDO(19876)
                        type = pItemType.JPG
                    Case ResourceStrings.fuRqFVSDO(19890)
                        type = pItemType.GIF
                    Case ResourceStrings.fuRqFVSDO(19902)
                        type = pItemType.MP4
                    Case ResourceStrings.fuRqFVSDO(19914)
                        type = pItemType.M4V
                End Select
            Catch ex As Exception
            End Try

            Return type
        End Function
#End Region

    End Class
End Namespace
