' Prepares the photo form on top of the file form by docking the device tree, hiding the
' empty-files panel, localizing captions and building the thumbnail image lists. OnConnect stores
' the device, and CheckInit derives device-specific state from it: a per-device temp folder and
' the HD flag. InitImageList reads that flag to size large thumbnails, so it only gets HD sizes
' after CheckInit has run with a connected device.
Imports Welmero.Components
Imports quameVik.Core
Imports Welmero.Device
Imports quameVik.Android
Imports quameVik.iPhone

Namespace quameVik
Partial Public Class frmPhotoBase
    Inherits quameVik.frmFileBase

    Protected WithEvents pnlRight As System.Windows.Forms.Panel

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        Me.tvwDevice.Dock = DockStyle.Fill

        ' The animated loading image is assigned to pbLoading only when RunInChina is true.
        If Welmero.CoreFoundation.Common.RunInChina Then
            Welmero.CoreFoundation.Common.SetImageLocation(pbLoading, My.Resources.gif_loading_24)
        End If

        pnlFileEmpty.Visible = False
    End Sub

    Protected Overrides Sub CheckInit()
        MyBase.CheckInit()
        If mDevice IsNot Nothing Then
            Dim ver As String
            ver = mDevice.ProductVersion
            mCurDeviceVersion = mDevice.VersionNumber
            ' Scopes the temp folder to this device's identifier, then makes sure the folder
            ' exists.
            mTempFolder = IO.Path.Combine(mTempFolder, mDevice.Identifier)
            Welmero.CoreFoundation.Folder.CheckFolder(mTempFolder)
            ' A product version of 3.1 or higher sets mIsHD. Nothing here sets it back to False.
            If Welmero.CoreFoundation.Common.GetNumber(ver) >= 3.1 Then
                mIsHD = True
            End If
        End If
    End Sub

#Region " 加载图片列表 ,异步加载缩略图 "

    Protected Sub InitImageList(ByRef imlSmall As ImageList, ByRef imlLarge As ImageList)
        ' If either list is missing, both are replaced, so the caller loses any list it passed for
        ' the other one. ByRef passes the new lists back to the caller.
        If imlSmall Is Nothing OrElse imlLarge Is Nothing Then
            imlSmall = New ImageList
            imlLarge = New ImageList
        End If

        '以下按小图列表绘制图片列表
        With imlSmall
            .Images.Clear()
            .ColorDepth = ColorDepth.Depth32Bit
            .ImageSize = New System.Drawing.Size(16, 16)
            ' Both lists use the keys "folder_s" and "file", so an item's image key resolves in
            ' either the small or the large view.
            .Images.Add("folder_s", My.Resources.ResourceManager.GetObject("ico_folder_s"))
            .Images.Add("file", My.Resources.ResourceManager.GetObject("ico_file_s_32"))
        End With
        With imlLarge
            .Images.Clear()
            .ColorDepth = ColorDepth.Depth32Bit
            ' With mIsHD, large thumbnails are 125x120. Otherwise they are 75x75.
            If mIsHD Then
                .ImageSize = New System.Drawing.Size(125, 120)
            Else
                .ImageSize = New System.Drawing.Size(75, 75)
            End If
            .Images.Add("folder_s", My.Resources.ResourceManager.GetObject("ico_folder_s"))
            .Images.Add("file", My.Resources.ResourceManager.GetObject("ico_file_s"))
        End With
    End Sub
#End Region
#Region "Set Interface"
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        tsmiAddToPhotoLib.Text = Language.GetString(LNG.LNG_ADD_TO_PHOTO_LIBRARY)
        tsmiRemoveFromPhotoLib.Text = Language.GetString(LNG.LNG_REMOVE_FROM_PHOTO_LIBRARY)
        Me.Text = Language.GetString(LNG.LNG_PhotoBase)
        btnExport.Text = Language.GetString(LNG.LNG_Export)
        btnDelete.Text = Language.GetString(LNG.LNG_DELETE)
        tsmiDelete.Text = Language.GetString(LNG.LNG_DELETE)
        btnSelectAll.tbToolTip = (Language.GetString(LNG.LNG_SELECT_ALL))
        Me.lblInfo.Text = (Language.GetString(LNG.LNG_Info))

        tgDateOrder.SetDetailInfo(Language.GetString(LNG.LNG_BY_DATE_ORDER))
        tgDateOrder_YearMonth.SetDetailInfo(Language.GetString(LNG.LNG_BY_YEARMONTH))
        tsmiImportFolderButton.Text = (Language.GetString(LNG.LNG_ImportFolder))
        tsmiImportFileButton.Text = Language.GetString(LNG.LNG_ImportOnePhoto)

        lblFileEmpty.Text = Language.GetString(LNG.LNG_NO_PHOTOS)
        lblLoading.Text = (Language.GetString(LNG.LNG_LOADING_PHOTO_LIBRARY))

    End Sub
#End Region

    Public Overrides Sub OnConnect(ByVal device As Welmero.Device.iPhoneDevice)
        MyBase.OnConnect(device)
        ' The stored device is what CheckInit later reads.
        mDevice = device
    End Sub
    Public Overrides Sub OnDisconnect(ByVal device As Welmero.Device.iPhoneDevice)
        MyBase.OnDisconnect(device)
    End Sub


    Protected Overridable Sub OnImportFile()
        OnPhotoImport(Me)
    End Sub

    Protected Overridable Sub OnImportFolder()
        UploadFolderToPhone()
    End Sub

    ''' <summary>
    ''' An empty hook that subclasses can override.
    ''' </summary>
    Protected Overridable Sub OnMenuOpening()
    End Sub
End Class
End Namespace
