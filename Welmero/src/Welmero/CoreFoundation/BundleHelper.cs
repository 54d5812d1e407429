namespace Welmero.CoreFoundation
{
    /// <summary>What to show of an app bundle.</summary>
    public static class BundleHelper
    {
        /// <summary>The version users see (the short version string), else the build version.</summary>
        public static string PickBundleVersion(PackageInfo info)
        {
            if (info == null)
                return string.Empty;
            return string.IsNullOrEmpty(info.ShortVersion) ? (info.Version ?? string.Empty) : info.ShortVersion;
        }

        /// <summary>The file name of the app's icon in its bundle.</summary>
        public static string PickBundleIcon(PackageInfo info)
        {
            FileSharingPackageInfo f = info as FileSharingPackageInfo;
            if (f != null && !string.IsNullOrEmpty(f.IconName))
                return f.IconName;
            return "Icon.png";
        }
    }
}
