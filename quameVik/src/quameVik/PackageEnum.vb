Namespace quameVik
    ''' <summary>
    ''' 安装状态
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum InstallState
        ''' <summary>
        ''' Nomal is -1, below the counted range. Waiting through RestoreContainer take 0 to 7, and
        ''' 8 is unused. Ready2Install is pinned to 9, so AuthBegin ends at 15.
        ''' </summary>
        Nomal = -1
        Waiting = 0 '等待处理
        HaveNotInstall '未安装
        UnZipping '解压中
        Transfering '传输中
        Installing '安装中
        Succeed '安装成功
        UnSucceed '安装失败
        RestoreContainer '正在恢复container
        Ready2Install = 9 '准备安装
        Add2DataGridView
        CheckFamilySharingStatus  '检查home sharing状态中...
        CancelInstall
        AlreadyInstall
        AllInstallCompleted  '全部安装完成
        AuthBegin
    End Enum

    Public Enum ProgressStyle
        None
        Button
        Progress
        DownloadProgress
        UnsureProgress
        Failed
        Text
        OneButton
        BackupFolder
        Reinstall
    End Enum

    Public Enum ProgressAction
        SyncPrepair = 0
        Prepair
        CreateThumbnail
        Transfer
        UpdateDatabase
        Completed
        Delete
        DownloadApp
        Failure
        CombineApp
        BeginProgress
        SetTotalRate
        ChangeFileUpdate
        BeginOneFile
        FinalMessage
        FinishOneFile
        Scan

    End Enum

    Public Enum CloseAction
        Close
        Minize
        Cancel
    End Enum

    Public Enum TreeNodeType
        Device = 0
        FileSearch
        MyFavorite
        iPod
        UDisk
        Ringtones
        iBooks
        VoiceMemo
        Cydia
        PxlInstall
        Installous
        SystemApp
        UserApp
        Media
        Root
        Other
        FileSharing
        Document
        Video
        Common
        FileSystem
        FileSharingApp
        ' A node of one kind of shared file (frmFile.SharingTypeDefaults loads it again after its app is chosen).
        FileTypeNode
        ' Nodes the folder loader of frmFile.ThreadLoad tells apart (the apps' install folder, iCloud, media kinds).
        MobileInstall
        ICloud
        ICloudBackup
        ICloudDocument
        Music
        Application
        Photo
    End Enum


    ''' <summary>
    ''' This enum and PackageSource both start at 1. An unset field of either type holds 0, which
    ''' names no member.
    ''' </summary>
    Public Enum PackageInstallState
        Installed = 1
        UnInstalled
        InstallLower
        InstallHighter
        Unknow
    End Enum
    Public Enum PackageSource
        iTunes = 1
        Others
    End Enum


    Public Enum ViewAlign
        Horizontal
        Vertical
    End Enum

    Public Enum TextAlign
        Left
        Right
        Center
        Separation
    End Enum

    ''' <summary>
    ''' The values are powers of two so they can be combined with Or. CrakedInfo is 3, equal to
    ''' Backup Or Uninstall (1 + 2), so a bit test for Backup also matches it.
    ''' </summary>
    Public Enum CellButtonStyle
        None = 0
        Backup = 1
        Uninstall = 2
        Cancel = 4
        Failed = 8
        OneButton = 16
        BackupFolder = 32
        Reinstall = 64
        Info = 128
        Ignore = 256
        Playing = 512
        Paused = 1024
        FileNoExist = 2048
        Edit = 4096
        Progress = 8192
        Document = 16384
        CrakedInfo = 3
        ' The app list's names (frmDeviceApp.AppList): its uninstall button, and the button that makes an app's icon.
        UnInstallApp = Uninstall
        MakeIcon = 32768

    End Enum

    Public Enum CheckFamilySharingStatus
        CheckStart
        CheckEnd
        UnPass
    End Enum




End Namespace
