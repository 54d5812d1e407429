Imports Welmero.Components
Imports SharePodLib.Parsers.Artwork
Imports Welmero.Device

Namespace quameVik

''' <summary>The kinds of photo data whose room on the phone the photo screen asks about.</summary>
Public Enum PhotoKind
    ''' <summary>The photos with their thumbnails.</summary>
    缩略图
End Enum

''' <summary>Names of the photo tree's nodes (a wallpaper node's name is its hidden text's).</summary>
Friend NotInheritable Class Constant
    ''' <summary>The name of the tree's node that deletes the chosen local wallpapers (no piece of the tree builds it now).</summary>
    Public Shared ReadOnly BTN_PHOTO_DELETE_LOCAL As String = "IDS_NODE_WALLPAPER_DELETE_LOCAL"
    Public Shared ReadOnly BTN_PHOTO_SELECT_IPHONEIMAGE As String = quameVik.GetRes(218816)
    Public Shared ReadOnly BTN_PHOTO_SELECT_IPADIMAGE As String = quameVik.GetRes(218848)
    ''' <summary>The start of the names of the photo library's album nodes.</summary>
    Public Const BTN_PHOTO_PHOTOLIB As String = "IDS_TITLE_ALBUM_"
End Class

Partial Public Class frmPhoto

    Private Delegate Sub InvokeHandler()

    ''' <summary>The note shown over a user album of the photo library (6.x on).</summary>
    Friend WithEvents Label13 As New Label()

    ''' <summary>The photo library's node.</summary>
    Private ReadOnly Property lvlitemPhotoLibrary As tbTreeNode
        Get
            Return mNodePhotoLibrary
        End Get
    End Property

    ''' <summary>The view the selected node stands for (camera roll, videos, photo library).</summary>
    Private ReadOnly Property LastButtonSelect As ButtonSelect
        Get
            Return getButtonSelect()
        End Get
    End Property

    ''' <summary>Whether the phone has room for the photos: when it says it has none left the user is told, and nothing is imported.</summary>
    Private Function QueryForPhotoFull(ByVal kind As PhotoKind) As Boolean
        Dim lngTotal As Long = mDevice.GetDeviceUsageCapacity(CapacityInfoKey.TotalDataCapacity)
        Dim lngFree As Long = mDevice.GetDeviceUsageCapacity(CapacityInfoKey.AmountDataAvailable)
        If lngTotal > 0 AndAlso lngFree <= 0 Then
            tbMessageBox.Show(Me, Language.GetString("IDS_DEVICE_FULL"), Language.GetString(LS.quameVik_WARNING_DLG_TITLE), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return False
        End If
        Return True
    End Function

    ''' <summary>Shows the list of the album (Nothing: of the node selected).</summary>
    Private Sub SelectCurrentImageAlbum(ByVal album As Object)
        Dim lvw As tbListView = Nothing
        If album IsNot Nothing Then
            For Each c As Control In pnlContainer.Controls
                If c.Tag Is album Then lvw = TryCast(c, tbListView)
            Next
        End If
        If lvw Is Nothing Then lvw = GetCurrentListView()
        If lvw Is Nothing Then Return
        SwitchThumbnail(lvw)
        lvw.BringToFront()
        UpdateListViewItemCount(lvw.Items.Count)
    End Sub

    ''' <summary>Sets the operation buttons: off while the screen is busy, else as enabled says.</summary>
    Private Sub UpdateButtonState(ByVal blnBusy As Boolean, ByVal blnEnable As Boolean)
        SetControlStatus(blnEnable AndAlso Not blnBusy)
        If blnEnable AndAlso Not blnBusy Then UpdateButtonStatus()
    End Sub

    Private Sub SwitchButtonState(ByVal blnBusy As Boolean, ByVal blnEnable As Boolean)
        UpdateButtonState(blnBusy, blnEnable)
    End Sub

    ''' <summary>The camera roll's node.</summary>
    Private Function GetCameraRollNode() As tbTreeNode
        Dim node As tbTreeNode = tvwDevice.Nodes("Camera")
        If node Is Nothing AndAlso mNodeDevice IsNot Nothing Then node = mNodeDevice.ChildNodes("IDS_TITLE_COVER")
        Return node
    End Function

    ''' <summary>Adds the files handed in to the phone's photos (asking how, on a thread).</summary>
    Private Sub ImportPhotoFile(ByVal files() As String, ByVal dicFolders As Dictionary(Of String, List(Of String)), ByVal blnWallpaperLoad As Boolean)
        AddPhotos(files, dicFolders, blnWallpaperLoad)
    End Sub

    ''' <summary>Shows the photo library's albums and photos anew.</summary>
    Private Sub ReloadPhotoLibrary()
        If mDevice.VersionNumber >= 500 Then
            LoadPhotoLibrary(True, False)
        Else
            LoadPhoto(True, False)
        End If
    End Sub

    ''' <summary>Reads the camera roll's pictures and videos anew.</summary>
    Private Sub ReloadCameraRoll()
        GetPhotoFolder()
    End Sub

    Private Sub SetLabelText(ByVal lbl As Label, ByVal strText As String)
        lbl.Text = strText
    End Sub

    ''' <summary>Shows the list of the node chosen.</summary>
    Private Sub SwitchPhotoNode(ByVal strNodeName As String)
        ShowCurrentList(strNodeName)
    End Sub

    ''' <summary>Deletes the album of the node (its delete button was clicked).</summary>
    Private Sub DeleteAlbum(ByVal node As tbTreeNode)
        RemoveFolder(node)
    End Sub

    ''' <summary>Puts a photo of the photo database into an album.</summary>
    Private Sub AddPhotoToThumb(ByVal db As ISqlitePhotoDB, ByVal album As AlbumItem, ByVal photo As PhotoItem)
        db.AddPhotoToLib(album, photo)
    End Sub

End Class
End Namespace
