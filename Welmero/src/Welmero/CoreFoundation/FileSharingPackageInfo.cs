using System;
using System.Drawing;

namespace Welmero.CoreFoundation
{
    /// <summary>
    /// An application installed on the phone, with its space there, its documents connection
    /// and its icons.
    /// </summary>
    public partial class FileSharingPackageInfo : PackageInfo
    {
        private string mContainerPath;

        internal bool HasItunesMetadata { get; set; }

        /// <summary>
        /// Where the application's data lie on the phone; stored as text.
        /// </summary>
        public object ContainerPath
        {
            get { return mContainerPath; }
            set { mContainerPath = (string)value; }
        }

        /// <summary>
        /// A file service connection to the application's documents; only stored here.
        /// </summary>
        public IntPtr Handle { get; set; }

        public IntPtr HAfc { get { return Handle; } set { Handle = value; } }

        public Image FileSharingAppIcon { get; set; }

        public Image FileSharingAppIconOriginal { get; set; }

        public string AppIdentifier { get { return Identifier; } }

        public string AppID { get { return ItemId; } }

        public string AppPath { get { return ApplicationPath; } }

        public string DeviceAppFolder { get; set; } = string.Empty;

        public string IconName { get; set; } = string.Empty;

        public string IconPath { get { return ApplicationPath.TrimEnd('/') + "/" + IconName; } }

        public bool IsRemovable { get; set; } = true;

        public string UniqueName { get { return Identifier + "_" + Version; } }

        public PackageType Type { get { return PackageType; } }

        public string KindDisplay { get { return PackageType.ToString(); } }

        public string AppDiskUsageDisplay { get { return AppDiskUsage > 0 ? FormatSize(AppDiskUsage) : string.Empty; } }

        public string AppDocomentDiskUsageDisplay { get { return AppDocomentDiskUsage > 0 ? FormatSize(AppDocomentDiskUsage) : string.Empty; } }

        public string AppDocomentDiskDsiplay { get { return AppDocomentDiskUsageDisplay; } }

        /// <summary>
        /// Sets the icon; with original the image is also kept as the original.
        /// </summary>
        public void InitImage(Image image, bool original)
        {
            if (image == null)
            {
                return;
            }
            AppIcon = new Bitmap(image, AppLocalIconSize);
            FileSharingAppIcon = AppIcon;
            if (original)
            {
                AppIconOriginal = image;
                FileSharingAppIconOriginal = image;
            }
        }
    }
}
