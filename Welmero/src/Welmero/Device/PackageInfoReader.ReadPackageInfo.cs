using Welmero.CoreFoundation;

namespace Welmero.Device
{
    public static partial class PackageInfoReader
    {
        /// <summary>
        /// Fills a package's values (name, versions, identifier, family, store values, icon) from
        /// the package file; false when the file is no package (info is then left as it was).
        /// </summary>
        public static bool ReadPackageInfo(PackageInfo info, string packagePath)
        {
            PackageInfo read = PackageInfo.Create(packagePath);
            if (read == null)
            {
                return false;
            }
            info.Identifier = read.Identifier;
            info.Version = read.Version;
            info.ShortVersion = read.ShortVersion;
            info.Name = read.Name;
            info.DisplayName = read.DisplayName;
            info.BundleDisplayName = read.BundleDisplayName;
            info.MinimumOSVersion = read.MinimumOSVersion;
            info.UIDeviceFamily = read.UIDeviceFamily;
            info.UIFileSharingEnabled = read.UIFileSharingEnabled;
            info.ItemId = read.ItemId;
            info.AppleId = read.AppleId;
            info.ArtistName = read.ArtistName;
            info.Genre = read.Genre;
            info.GenreId = read.GenreId;
            info.PackagePath = packagePath;
            info.FileSize = read.FileSize;
            info.LastModifyDate = read.LastModifyDate;
            info.AppIcon = read.AppIcon;
            info.AppIconOriginal = read.AppIconOriginal;
            return true;
        }
    }
}
