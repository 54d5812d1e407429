namespace Welmero.CoreFoundation
{
    public partial class MultiThreadDownloadItemInfo
    {
        /// <summary>Whether the package is installed on the device once it is downloaded.</summary>
        public bool AutoInstall { get; set; }

        /// <summary>The serial number the site gave the download.</summary>
        public string SN { get; set; }

        /// <summary>The page the download was started from.</summary>
        public string Link { get; set; }
    }
}
