namespace Welmero.Device
{
    /// <summary>
    /// What an application archive holds: the application and its data (All), its data only,
    /// or the application only (InstallerApp, iPA: a package that installs again).
    /// </summary>
    public enum kArchiveType
    {
        All = 0,
        DocumentsOnly = 1,
        ApplicationOnly = 2,
        InstallerApp = ApplicationOnly,
        iPA = 3
    }
}
