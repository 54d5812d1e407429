' Groups small enums for media kinds, label edits, sort order, import/export steps, download and
' install progress, tools, photo buttons, file sources, play state and file-copy choices.
Namespace quameVik
    ''' <summary>
    ''' Members without values count up by one from zero, so MusicLocal is 0 and None is 9.
    ''' </summary>
    Public Enum MediaKey
        MusicLocal = 0
        MusicDevice
        Video
        Podcast
        Ringtone
        RingtoneLocal
        EBook
        VoiceMemo
        Temp
        None
    End Enum

    Public Enum LabelOperate
        [New]
        [Mod]
        [Del]
        Load
    End Enum

    Public Enum SortType
        ASC
        DESC
    End Enum

    Public Enum ActionType
        Unkonwn = 0
        ImportPrepare
        Importing
        Imported
        ExportPrepare
        Exporting
        Exported

    End Enum

    Public Enum WallpaperLoaclType
        iPhone
        iPad
    End Enum

    Public Enum ToolsType
        RepairAuthorize 'Fix Accredit
        ClearRubbish
        RepairSpringboard
        Authorization 'bypass
    End Enum

    Public Enum ButtonSelect
        None = 0
        Camera
        Screenshot
        Vedio
        Wallpaper
        PhotoLib
    End Enum

    ''' <summary>
    ''' Values run from 0 to 14 in order. Adding a member in the middle renumbers every later one,
    ''' which matters wherever these are stored as numbers.
    ''' </summary>
    Public Enum DownloadStatus
        Others = 0
        Waiting
        Downloading
        DownloadCancel
        DownloadSucceed
        DownloadFailed
        DownloadDeleted
        DownloadCombining
        CheckFamilyUnPass
        Installing
        Transfering
        InstallSucceed
        InstallUnSucceed
        FileNotExist
        Nomal

    End Enum

    Public Enum FileFormType
        FileSystem = 0
        UDisk
        Document
        FileSharing
        Video
        EBook
        FileSharingApp
    End Enum

    Public Enum PlayStatus
        Ready = 0
        Play
    End Enum

    ''' <summary>
    ''' The explicit values leave 2 unused, so CopyNew is 3 and casting 2 gives no named member.
    ''' </summary>
    Public Enum FileOperate
        None = 0
        CopyAndReplace = 1
        CopyNew = 3
        Skip = 4
        Cancel = 5
    End Enum


End Namespace
