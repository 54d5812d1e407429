' Sets up the localized interface and the device tree for a photo manager form. SetInterface
' overrides the base form hook to fill button and menu captions and two localized fields.
' InitImageLists and LoadPhotoList prepare keyed image lists for the photo views. LoadPhotoTree
' rebuilds the tree from _iDevice's version and jailbreak flag, then selects a node based on
' mCurrentSelect, so _iDevice must be assigned before it runs.
Namespace Welmero.AppUnion
Partial Public Class PhotoManage
    Inherits Components.tbBaseGuiForm

    Private _iDevice As Device.iPhoneDevice
    Private _imageSaveDirectory As String
    Private _ExportFilter As String
    Private _nodeWall As Components.tbTreeNode

    ''' <summary>
    ''' The base implementation runs first, so the base form's captions are set before this form's
    ''' own text.
    ''' </summary>
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        _imageSaveDirectory = Language.GetString("")
        _ExportFilter = Language.GetString("")

        btnSelectNone.tbText = Language.GetString("")
        btnRefresh.tbText = Language.GetString("")
        btnUpload.tbText = Language.GetString("")
        btnDownload.tbText = Language.GetString("")
        btnSelectAll.tbText = Language.GetString("")
        tsmiUploadToPhone.Text = Language.GetString("")
        tsmiDownLoadToPC.Text = Language.GetString("")
        tsmiDelete.Text = Language.GetString("")
        tsmiSelectNone.Text = Language.GetString("")
        btnNewCategory.Text = Language.GetString("")
        btnSync.Text = Language.GetString("")
        tsmiShareToWeiBo.Text = Language.GetString("")
        tsmiRemoveFromPhotoLib.Text = Language.GetString("")
        tsmiUploadFiles.Text = Language.GetString("")
        tsmiUploadFolder.Text = Language.GetString("")
        tsmiUploadDirectory.Text = Language.GetString("")
    End Sub

    ''' <summary>
    ''' Both lists are ByRef because they are replaced with new instances, and the caller's
    ''' variables receive the new lists.
    ''' </summary>
    Private Sub InitImageLists(ByRef maSmallImgList As ImageList, ByRef maLargeImgList As ImageList)
        maSmallImgList = New ImageList
        maLargeImgList = New ImageList
        maSmallImgList.ColorDepth = ColorDepth.Depth32Bit
        maSmallImgList.ImageSize = New System.Drawing.Size(16, 16)
        maSmallImgList.Images.Add("cube", My.Resources.ResourceManager.GetObject("cube"))
        maSmallImgList.Images.Add("", My.Resources.ResourceManager.GetObject(""))
        maSmallImgList.Images.Add("", My.Resources.ResourceManager.GetObject(""))
        maLargeImgList.ColorDepth = ColorDepth.Depth32Bit
        ' Large thumbnails are 75 by 75 pixels, against 16 by 16 for the small icons.
        maLargeImgList.ImageSize = New System.Drawing.Size(75, 75)
        maLargeImgList.Images.Add("wire", My.Resources.ResourceManager.GetObject("wire"))
        maLargeImgList.Images.Add("loading", My.Resources.ResourceManager.GetObject("loading72"))
        maLargeImgList.Images.Add("default", My.Resources.ResourceManager.GetObject(""))

    End Sub


    Private Sub LoadPhotoList(ByVal photoListView As Components.tbListView)

        Dim maImgLst As ImageList

        maImgLst = photoListView.LargeImageList
        ' Clearing before re-adding keeps the keys unique and the order fixed: index 0 "wire", 1
        ' "loading", 2 "default", whatever the list held before.
        maImgLst.Images.Clear()
        maImgLst.Images.Add("wire", My.Resources.ResourceManager.GetObject("wire"))
        maImgLst.Images.Add("loading", My.Resources.ResourceManager.GetObject("loading72"))
        maImgLst.Images.Add("default", My.Resources.ResourceManager.GetObject(""))

        maImgLst = photoListView.SmallImageList
        maImgLst.Images.Clear()
        maImgLst.Images.Add("default", My.Resources.ResourceManager.GetObject(""))
        maImgLst.Images.Add("", My.Resources.ResourceManager.GetObject(""))

    End Sub

    Private Sub LoadPhotoTree()
        ' Suspending layout while the tree is cleared and refilled gives one layout pass at
        ' ResumeLayout instead of one per added node.
        tvwDevice.SuspendLayout()
        tvwDevice.tbNodes.Clear()

        tvwDevice.tbNodes.Add("CameraRoll", Language.GetString("相机胶卷"), False, False, My.Resources.tvw_camera)

        ' ProductVersion is parsed as a System.Version, so "4.3.1" passes and "4.2.1" does not. A
        ' string with fewer than two parts, such as "4", makes the constructor throw.
        If New System.Version(_iDevice.ProductVersion) >= New Version("4.3") Then
            tvwDevice.Nodes.Add("AppWallpaper", Language.GetString("应用壁纸"), False, False, My.Resources.tvw_phone_wallpaper)
        End If

        If _iDevice.Jailbreaked Then

            tvwDevice.tbNodes.Add("Photo Lib", Language.GetString("照片库"), False, False, My.Resources.cube)

        End If

        ' The added node is stored in _nodeWall, giving the class a direct reference to it.
        _nodeWall = tvwDevice.tbNodes.Add("PhotoLib", Language.GetString("照片库"), False, False, My.Resources.tvw_photo)

        tvwDevice.ResumeLayout()

        ' Wallpaper selects "AppWallpaper", PhotoLib selects "PhotoLib", and any other value falls
        ' back to "CameraRoll", which is always added.
        If Me.mCurrentSelect = ButtonSelect.Wallpaper Then


            tvwDevice.SelectedNode = tvwDevice.tbNodes("AppWallpaper")

        ElseIf Me.mCurrentSelect = ButtonSelect.PhotoLib Then


            tvwDevice.SelectedNode = tvwDevice.Nodes("PhotoLib")

        Else

            tvwDevice.SelectedNode = tvwDevice.tbNodes("CameraRoll")

        End If
    End Sub
End Class


End Namespace
