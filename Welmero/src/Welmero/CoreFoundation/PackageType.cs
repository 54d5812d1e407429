namespace Welmero.CoreFoundation
{
    /// <summary>
    /// The kind of a package or an installed application: an App Store application (.ipa), a
    /// PXL package, a system application ...
    /// </summary>
    public enum PackageType
    {
        iPA = 0,
        App = iPA,
        Ipa = iPA,
        User = iPA,
        UserApp = iPA,
        IOS = iPA,
        PXL = 1,
        System = 2,
        FileSharing = 3,
        Universal = 4,
        Game = 5,
        Local = 6
    }
}
