using Welmero.CoreFoundation;

namespace Welmero.Components
{
    /// <summary>The download manager as a plugin, with the downloads the plugins start.</summary>
    public interface IPluginDownloadManager : IPlugin, IMultiThreadDownload
    {
        MultiThreadDownloadItemInfo GoogleMusicDownload(string strCode, string strName);
        void VideoPluginDownload();
        void ScreenshotPluginDownload(string strVersion);
    }
}
