namespace Welmero.Components
{
    /// <summary>Buttons of the image viewer's tool bar; HideButton takes several of them or-ed together.</summary>
    [System.Flags]
    public enum ToolBarButtonType
    {
        tbbSingle = 0,
        Main = 1,
        Print = 2,
        Refresh = 4,
        OpenFolder = 8,
        Download = 16,
        Delete = 32,
        DeleteImage = Delete,
        LeftRotate = 64,
        RightRotate = 128,
        Rotate = LeftRotate | RightRotate,
        ZoomRatio = 256,
        Weibo = 512,
        WeiBo = Weibo,
        ShareSina = Weibo,
        WeiboClick = Weibo,
        SettingCancel = 1024,
        HideButton = 2048,
        ViewButtonInvariable = 4096,
        SingleImageToolBars = 8192,
        All = Main | Print | Refresh | OpenFolder | Download | Delete | Rotate | ZoomRatio | Weibo | SettingCancel,
    }

    /// <summary>A part of a device's storage, or a count of its content.</summary>
    public enum DeviceCapacityType
    {
        Total,
        TotalCapacityType,
        TotalDiskSize,
        FreeDiskSpace,
        AvailableCapacityType,
        Picture,
        PhotoSize,
        PhotoCapacityType,
        PhotosCapacityType,
        DCIM,
        CameraPictureCount,
        Audio,
        AudioSize,
        MusicSize,
        MusicCapacityType,
        MusicsCapacityType,
        iPodCapacityType,
        Vedio,
        VideoSize,
        MovieSize,
        VideoCapacityType,
        VideosCapacityType,
        App,
        ApplicationSize,
        IPASize,
        AppsCacheSize,
        AppsDocumentSize,
        AppsCapacityType,
        BookSize,
        BookCount,
        BookCapacityType,
        VoiceSize,
        VoiceMemoSize,
        SmsSize,
        ContactCount,
        ContactsCapacityType,
        OtherDataSize,
        OtherCapacityType,
        Jailbreak,
    }

    /// <summary>A place of the program a window or link leads to.</summary>
    public enum ActionFuncType
    {
        None,
        Install,
        ShowApp,
        StartOrPause,
        StartAll,
        PauseAll,
        SyncToDevice,
        ImportToDevice,
        Photo,
        RingtoneEditor,
        Screenshot_SetChange,
        Screenshot_Account,
        HackExtend,
        AssistiveTouch,
        VirtualHome,
        Site,
    }

    /// <summary>Where the mouse is as a PNGForm sees it.</summary>
    public enum MouseAction
    {
        MouseIn,
        MouseOut,
    }

    /// <summary>Where a window is docked against another one, from outside.</summary>
    public enum FormDock
    {
        TopLeft,
        TopCenter,
        TopRight,
        BottomLeft,
        BottomCenter,
        BottomRight,
    }
}
