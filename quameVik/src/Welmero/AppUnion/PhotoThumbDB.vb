' Reads photo thumbnails from a phone by copying its photo database and thumbnail file into a
' local temp folder. Reload must run first: it releases earlier handles, downloads the database,
' builds a map from photo path to thumbnail block index, then downloads the thumbnail file and
' opens it for reading. GetThumbnail then uses that map and the open stream to read one fixed-size
' block and turn it into an image. The connection, index and stream are shared state that Reload
' replaces and Dispose releases.
Imports System.Data.SQLite
Imports System.IO
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
	Public Class PhotoThumbDB
		Implements IPhotoThumbDB, IDisposable

		Private mDevice As Welmero.Device.iPhoneDevice
		Private mConnection As SQLiteConnection
		''' <summary>
		''' Joined directly with a file name, with no separator added, so it must already end with
		''' one.
		''' </summary>
		Private mTempFolder As String
		Private mThumbPathOnPhone As String
		Private mDbPathOnPhone As String
		''' <summary>
		''' Maps a phone photo path key to the zero-based block position of its thumbnail in the
		''' thumbnail file.
		''' </summary>
		Private mThumbIndex As Dictionary(Of String, Integer)
		''' <summary>
		''' Supplies the block size that GetThumbnail uses both for sizing its buffer and for
		''' locating blocks.
		''' </summary>
		Private mArtworkFormat As SharePodLib.Parsers.Artwork.SupportedArtworkFormat
		Private mThumbStream As FileStream
		Private mPhotoDB As SharePodLib.Parsers.Artwork.PhotoDB

		''' <summary>
		''' When no connected device is present, nothing is reloaded and the result stays True; any
		''' failing step inside returns False.
		''' </summary>
		Public Function Reload() As Boolean Implements IPhotoThumbDB.Reload
			Dim strDbLocal As String = Nothing
			Dim strThumbLocal As String = Nothing
			Dim blnResult As Boolean = True
			Try
				If Me.mDevice IsNot Nothing AndAlso Me.mDevice.IsConnected Then
					' Handles from an earlier load are closed first, since the same temp file
					' names are downloaded again.
					Me.Dispose()
					strDbLocal = Me.mTempFolder & Path.GetFileName(Me.mDbPathOnPhone)
					If Not Me.mDevice.Exists(Me.mDbPathOnPhone) OrElse Not Me.mDevice.DownFromPhone(Me.mDbPathOnPhone, strDbLocal) Then
						Return False
					End If

					Me.mConnection = CoreFoundation.SQLiteClass.CreateConnectionFromFile(strDbLocal)
					If Me.mConnection Is Nothing Then
						Return False
					End If

					' The index is built before the thumbnail file is fetched, so a failed query
					' stops the reload without downloading that file.
					If Not Me.TryLoadPageIndex() Then
						Return False
					End If

					strThumbLocal = Me.mTempFolder & Path.GetFileName(Me.mThumbPathOnPhone)
					If Not Me.mDevice.Exists(Me.mThumbPathOnPhone) OrElse Not Me.mDevice.DownFromPhone(Me.mThumbPathOnPhone, strThumbLocal) Then
						Return False
					End If

					Me.mThumbStream = New FileStream(strThumbLocal, FileMode.OpenOrCreate, FileAccess.Read)
					If Me.mThumbStream Is Nothing Then
						blnResult = False
					End If
				End If
			Catch ex As Exception
				blnResult = False
			End Try
			Return blnResult
		End Function

		Public Function GetThumbnail(ByVal strPathOnPhone As String) As Image Implements IPhotoThumbDB.GetThumbnail
			Dim intCount As Integer
			Dim intIndex As Integer
			Dim buffer As Byte() = Nothing
			Dim image As Image = Nothing
			Try
				' Removes a fixed prefix so the path matches keys built by TryLoadPageIndex;
				' unknown paths give Nothing.
				strPathOnPhone = strPathOnPhone.Replace(ResourceStrings.fuRqFVSDO(13972), "")
				If Not Me.mThumbIndex.ContainsKey(strPathOnPhone) Then
					Return image
				End If
				intIndex = Me.mThumbIndex(strPathOnPhone)
				' Number of whole blocks in the file, for example 10000 bytes with a 2000-byte
				' block size gives 5, so index 5 or above returns Nothing.
				intCount = CInt(Math.Floor(CDbl(Me.mThumbStream.Length) / CDbl(Me.mArtworkFormat.IThmbBlockSize)))
				If intIndex >= intCount Then
					Return image
				End If

				buffer = New Byte(Me.mArtworkFormat.IThmbBlockSize - 1) {}
				' Blocks are spaced 28 bytes wider than the block size: with 2000 and index 3 the
				' read starts at byte 6084.
				Dim intOffset As Integer = (Me.mArtworkFormat.IThmbBlockSize + 28) * intIndex
				Me.mThumbStream.Seek(CLng(intOffset), SeekOrigin.Begin)
				Me.mThumbStream.Read(buffer, 0, buffer.Length)
				image = SharePodLib.Parsers.Artwork.ArtworkHelper.CreateImage(buffer, Me.mArtworkFormat)
			Catch ex As Exception
			End Try
			Return image
		End Function

		Private Function CheckProductType() As Boolean
			Dim blnMatched As Boolean = False
			' True only when the lowercased product type starts with one of four stored prefixes.
			Dim strProductType As String = Me.mDevice.ProductType.ToLower()
			Dim intMainVersion As Integer = CInt(Val(strProductType.Split(","c)(0)))
			If strProductType.StartsWith(ResourceStrings.fuRqFVSDO(14010)) OrElse _
			   strProductType.StartsWith(ResourceStrings.fuRqFVSDO(14030)) OrElse _
			   strProductType.StartsWith(ResourceStrings.fuRqFVSDO(14050)) OrElse _
			   strProductType.StartsWith(ResourceStrings.fuRqFVSDO(14066)) Then
				blnMatched = True
			End If
			Return blnMatched
		End Function

		Private Function TryLoadPageIndex() As Boolean
			Dim dataRow As DataRow = Nothing
			Dim strKey As String = Nothing
			Dim blnResult As Boolean
			Try
				Dim strSQL As String = ResourceStrings.fuRqFVSDO(14082)
				Dim dataTable As DataTable = CoreFoundation.SQLiteClass.ExecuteSQL(strSQL, Me.mConnection)
				If dataTable Is Nothing Then
					Return False
				End If

				' Clearing first keeps only rows from this query; a duplicate key makes Add throw,
				' which returns False with the map partly filled.
				Me.mThumbIndex.Clear()
				If dataTable.Rows.Count > 0 Then
					For Each dataRow In dataTable.Rows
						strKey = CStr(ResourceStrings.fuRqFVSDO(14262) & dataRow(ResourceStrings.fuRqFVSDO(14268)) & ResourceStrings.fuRqFVSDO(14290) & dataRow(ResourceStrings.fuRqFVSDO(14296)))
						Dim intIndex As Integer = CInt(dataRow(ResourceStrings.fuRqFVSDO(14316)))
						Me.mThumbIndex.Add(strKey, intIndex)
					Next
				End If
				blnResult = True
			Catch ex As Exception
				blnResult = False
			End Try
			Return blnResult
		End Function

		Private Sub Dispose() Implements IDisposable.Dispose
			Try
				' Each close is followed by DoEvents; errors while closing are ignored so Reload
				' can continue.
				If Me.mConnection IsNot Nothing AndAlso Me.mConnection.State = ConnectionState.Open Then
					Me.mConnection.Close()
					Application.DoEvents()
				End If

				If Me.mThumbStream IsNot Nothing Then
					Me.mThumbStream.Close()
					Application.DoEvents()
				End If
			Catch ex As Exception
			End Try
		End Sub

		''' <summary>
		''' These interface members have empty bodies, so functions and properties return Nothing or
		''' False and subs do nothing.
		''' </summary>
		Public Function GetItems(ByVal album As SharePodLib.Parsers.Artwork.AlbumItem) As List(Of SharePodLib.Parsers.Artwork.PhotoItem) Implements IPhotoThumbDB.GetItems
		End Function

		Public Function AddFolder(ByVal strTitle As String) As SharePodLib.Parsers.Artwork.AlbumItem Implements IPhotoThumbDB.AddFolder
		End Function

		Public Function AddPhoto(ByVal imgFile As String, Optional ByVal pFolder As SharePodLib.Parsers.Artwork.AlbumItem = Nothing) As SharePodLib.Parsers.Artwork.PhotoItem Implements IPhotoThumbDB.AddPhoto
		End Function

		Public Sub AddPhotoToLib(ByVal folder As SharePodLib.Parsers.Artwork.AlbumItem, ByVal item As SharePodLib.Parsers.Artwork.PhotoItem) Implements IPhotoThumbDB.AddPhotoToLib
		End Sub

		Public Function ContainsFolder(ByVal strTitle As String) As Boolean Implements IPhotoThumbDB.ContainsFolder
		End Function

		Public Sub RemoveFolder(ByVal folder As SharePodLib.Parsers.Artwork.AlbumItem) Implements IPhotoThumbDB.RemoveFolder
		End Sub

		Public Sub RemovePhoto(ByVal item As SharePodLib.Parsers.Artwork.PhotoItem) Implements IPhotoThumbDB.RemovePhoto
		End Sub

		Public Sub RemovePhotoFromLib(ByVal folder As SharePodLib.Parsers.Artwork.AlbumItem, ByVal item As SharePodLib.Parsers.Artwork.PhotoItem) Implements IPhotoThumbDB.RemovePhotoFromLib
		End Sub

		Public Sub RenameFolder(ByVal folder As SharePodLib.Parsers.Artwork.AlbumItem, ByVal newTitle As String) Implements IPhotoThumbDB.RenameFolder
		End Sub

		Public Function Save() As Boolean Implements IPhotoThumbDB.Save
		End Function

		Public Function Clear() As Boolean Implements IPhotoThumbDB.Clear
		End Function

		Public ReadOnly Property Albums() As List(Of SharePodLib.Parsers.Artwork.AlbumItem) Implements IPhotoThumbDB.Albums
			Get
			End Get
		End Property

		Public ReadOnly Property Photos() As List(Of SharePodLib.Parsers.Artwork.PhotoItem) Implements IPhotoThumbDB.Photos
			Get
			End Get
		End Property
	End Class
End Namespace
