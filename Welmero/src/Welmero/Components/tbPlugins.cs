using Welmero.CoreFoundation;

namespace Welmero.Components
{
    /// <summary>
    /// The plugins the screens reach by name: the download manager, the package reader and the
    /// player. The host that loads the plugins sets them; until another is set the download
    /// manager is the shared one.
    /// </summary>
    public static class tbPlugins
    {
        private static MultiThreadDownload sDownloadManager;

        public static MultiThreadDownload DownloadManager
        {
            get { return sDownloadManager ?? MultiThreadDownload.Instance(); }
            set { sDownloadManager = value; }
        }

        public static IApplePackageReader PackageReader { get; set; }

        public static IPluginPlayer Player { get; set; }
    }
}
