namespace Welmero.CoreFoundation
{
    public partial class FileSharingPackageInfo
    {
        public FileSharingPackageInfo()
        {
        }

        /// <summary>A package's values as an application (the update page lists local packages so).</summary>
        public FileSharingPackageInfo(PackageInfo package)
        {
            Identifier = package.Identifier;
            Name = package.Name;
            DisplayName = package.DisplayName;
            BundleDisplayName = package.BundleDisplayName;
            Version = package.Version;
            ShortVersion = package.ShortVersion;
            MinimumOSVersion = package.MinimumOSVersion;
            ItemId = package.ItemId;
            VersionId = package.VersionId;
            StoreId = package.StoreId;
            AppleId = package.AppleId;
            ArtistId = package.ArtistId;
            ArtistName = package.ArtistName;
            Genre = package.Genre;
            GenreId = package.GenreId;
            Price = package.Price;
            PinyinSort = package.PinyinSort;
            AppIconUrl = package.AppIconUrl;
            PackagePath = package.PackagePath;
            FileSize = package.FileSize;
            LastModifyDate = package.LastModifyDate;
            PackageType = package.PackageType;
            ApplicationType = package.ApplicationType;
            UIDeviceFamily = package.UIDeviceFamily;
            UIFileSharingEnabled = package.UIFileSharingEnabled;
            AppIcon = package.AppIcon;
            AppIconOriginal = package.AppIconOriginal;
            CrackedInfo = package.CrackedInfo;
        }
    }
}
