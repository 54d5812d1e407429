Namespace Welmero.AppUnion

    ''' <summary>What the page is about to do; CheckOperate (and ContactForm) let it go ahead or refuse it.</summary>
    Public Enum OperateType
        None
        Upload
        Delete
        Remove
        NewFolder
        Sync
        Save
        SaveSimple
        SaveContact
        DeleteContact
        AddToGroup
        RemoveFromGroup
        EditGroup
        DeleteGroup
        ImportvCard
        ImportOutlook
        ImportDB
    End Enum

    ''' <summary>What EnableOperation is asked about.</summary>
    Public Enum OperationType
        Import
    End Enum

    ''' <summary>How photos are put into an album: added to an existing one, replacing it, or merged.</summary>
    Public Enum PhotoAOEnum
        AddToExist
        Replace
        Merge
    End Enum

    ''' <summary>A picture of the camera roll or the wallpapers.</summary>
    Public Class PhotoItemInfo
        ''' <summary>Which DCIM file a picture is stored as: the asset, the picture, the video, the still.</summary>
        Public Enum WallpaperStyle
            assetfromdcim
            rfromdcim
            vfromdcim
            nfromdcim
        End Enum
    End Class

End Namespace

Namespace Welmero.AppUnion

    ''' <summary>Whether the phone a page works on is ready for a job.</summary>
    Public Class DeviceChecker
        Public Enum CheckType
            ''' <summary>Connected and its file service open.</summary>
            Normal
        End Enum

        Public Shared Function Check(ByVal device As Welmero.Device.iPhoneDevice, ByVal type As CheckType) As Boolean
            Return device IsNot Nothing AndAlso device.IsConnected AndAlso device.DefaultAfcHandle <> IntPtr.Zero
        End Function
    End Class

    ''' <summary>The program's texts, by key (the language the program runs in).</summary>
    Public Class ProgramManage
        Public Shared Function GetString(ByVal key As String) As String
            Return Welmero.CoreFoundation.LanguageInterface.Instance().GetString(key)
        End Function
    End Class

    ''' <summary>Holds the kinds of file PhotoManage names camera pictures by (GetCameraFileName).</summary>
    Public Class CameraFile
        Public Enum FileKind
            FullPicture = 0
            AlbumPicture = 1
            SmallThumbnail = 2
            LargeThumbnail = 3
        End Enum
    End Class

End Namespace
