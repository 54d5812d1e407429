namespace Welmero.CoreFoundation
{
    /// <summary>
    /// Which installed applications are asked for: the user's (also as App Store installed
    /// apps), those sharing their documents, the system's, or all.
    /// </summary>
    public enum ApplicationType
    {
        User = 0,
        UserApplication = User,
        Apps = User,
        APP = User,
        kAppStoreInstalledApps = User,
        UnLoadApplications = 1,
        FileSharing = 2,
        System = 3,
        iPhone = System,
        WebClip = 4,
        ALL = 5,
        Rebuild = 6
    }
}
