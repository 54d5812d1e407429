using Welmero.CoreFoundation;

namespace Welmero.Device
{
    /// <summary>Reads the values of an application package (.ipa) on the PC.</summary>
    public static partial class PackageInfoReader
    {
        /// <summary>The package's values with its icon; null when the file is no package.</summary>
        public static PackageInfo GetPackageInfo(string packagePath)
        {
            return GetPackageInfo(packagePath, true);
        }

        /// <summary>The package's values; readIcon false leaves its icon out. Null when the file is no package.</summary>
        public static PackageInfo GetPackageInfo(string packagePath, bool readIcon)
        {
            PackageInfo package = PackageInfo.Create(packagePath);
            if (package != null && !readIcon)
            {
                package.AppIcon?.Dispose();
                package.AppIconOriginal?.Dispose();
                package.AppIcon = null;
                package.AppIconOriginal = null;
            }
            return package;
        }
    }
}
