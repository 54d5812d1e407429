using System;

namespace Welmero.CoreFoundation
{
    /// <summary>State of a download task. The names that mean "finished" are one state.</summary>
    public enum TaskState
    {
        Unstart = 0,
        Waiting = 1,
        Downloading = 2,
        Paused = 3,
        Failure = 4,
        Completed = 5,
        Succeed = Completed,
        Finished = Completed,
        Download_Completed = Completed,
        TASK_STATE_FINISHED = Completed,
        /// <summary>Finished and handed on to the device.</summary>
        SyncToiPod = 6,
        /// <summary>Any state (a filter of <see cref="MultiThreadDownload.GetItems(ResourceClass, ResourceType, TaskState, TaskSource, string)"/>).</summary>
        All = 99
    }

    /// <summary>Where a download task came from.</summary>
    public enum TaskSource
    {
        HandTask = 0,
        Web = 1,
        Webview = 2,
        WebRes = 3,
        Recommend = 4,
        Recommended = 5,
        RealTime = 6,
        AppleDownload = 7,
        eD2K = 8,
        Backup_Managed_By_User = 9,
        /// <summary>No source (a filter that leaves nothing out).</summary>
        All = 99
    }

    /// <summary>What kind of resource a download task fetches; it decides the folder it goes to.</summary>
    public enum ResourceClass
    {
        All = 0,
        Software = 1,
        Soft = Software,
        Application = 2,
        ResourceClass_Application = Application,
        iPhoneApp = 3,
        AppFile = 4,
        Game = 5,
        Tools = 6,
        Utils = 7,
        System = 8,
        Music = 10,
        Song = 11,
        AudioMp3 = 12,
        Ringtone = 13,
        Wallpaper = 14,
        Image = 15,
        Ebook = 16,
        Firmware = 17,
        Plugins = 18,
        Plugin = Plugins,
        Resource = 19,
        资源 = Resource,
        PublicShare = 20,
        Recommand = 21,
        Tips = 22
    }

    /// <summary>The file type a download task fetches.</summary>
    public enum ResourceType
    {
        All = 0,
        Other = 1,
        App = 2,
        Software = 3,
        iTunes = 4,
        Firmware = 5,
        PC = 6,
        DMG = 7,
        Zip = 8,
        Plugins = 9,
        WebKitFrameWork = 10,
        Screenshot = 11,
        VideoDownload = 12,
        Video = 13,
        MUSIC_PLAY = 14,
        m4a = 15,
        RingTone = 16,
        rt_ringTune = 17,
        Image = 18,
        rt_wallpaper = 19,
        Theme = 20,
        Tui = 21,
        Files = 22
    }

    /// <summary>The net disk a share address belongs to.</summary>
    public enum NetDiskSource
    {
        None = 0,
        Other = 1,
        UrlSource = 2,
        DiskGo115 = 3,
        DiskXunLei = 4,
        VDisk = 5,
        SkyDrive = 6
    }

    /// <summary>
    /// The kind of address the server hands out for a download. The device's and the local
    /// library's update pages name the same kinds differently (Normal/Node, InterfaceUrl/Plugin).
    /// </summary>
    public enum ShortHandType
    {
        Normal = 0,
        Node = Normal,
        InterfaceUrl = 2,
        Plugin = InterfaceUrl,
        Music = 4,
        Image = 5,
        Device = 6,
        Drive = 7,
        Disk115 = 8,
        p115 = 9,
        VDisk = 10,
        SkyDrive = 11,
        Baidu = 12,
        BaiduDisk = 13
    }

    /// <summary>What to do with a task that exists already, or with a finished one.</summary>
    public enum DownloadAction
    {
        Start = 0,
        Resume = 1,
        ContinueDown = 2,
        ReDown = 3,
        Pause = 4,
        Stop = 5,
        Cancel = 6,
        Install = 7,
        NoPermission = 8
    }

    public delegate void TaskChangedHandler(MultiThreadDownloadItem item);
    public delegate void MultiThreadDownloadItemHandler(MultiThreadDownloadItem item);
    public delegate void TaskExistHandler(MultiThreadDownloadItem item, ref DownloadAction action);
    public delegate void MultiThreadDownloadHandler(object sender, MultiThreadDownloadEventArgs e);
    public delegate void MultiThreadDownloadCompletedHandler(object sender, MultiThreadDownloadCompletedEventArgs e);
}
