namespace Welmero.CoreFoundation
{
    /// <summary>
    /// The devices a package is made for (the UIDeviceFamily of its Info.plist: 1 iPhone and
    /// iPod touch, 2 iPad, both).
    /// </summary>
    public enum UIDeviceFamily
    {
        Unknown = 0,
        Unknow = Unknown,
        iPhone = 1,
        Trad = iPhone,
        iPhoneOrPod = iPhone,
        UIDeviceFamilyPhone = iPhone,
        iPad = 2,
        Pad = iPad,
        UIDeviceFamilyPad = iPad,
        UIDeviceFamilyiPad = iPad,
        iPhoneAndiPad = 3,
        Universal = iPhoneAndiPad
    }
}
