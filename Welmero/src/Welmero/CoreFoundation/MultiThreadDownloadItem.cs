using System.Collections.Generic;
using System.Threading;
using Downloader;
using Downloader.Threading;

namespace Welmero.CoreFoundation
{
    /// <summary>A download task of <see cref="MultiThreadDownload"/>: its record and its running state.</summary>
    public class MultiThreadDownloadItem
    {
        public MultiThreadDownloadItem(MultiThreadDownloadItemInfo info)
        {
            ItemInfo = info;
        }

        public MultiThreadDownloadItemInfo ItemInfo { get; private set; }

        /// <summary>Another name of <see cref="ItemInfo"/>.</summary>
        public MultiThreadDownloadItemInfo DownloadInfo
        {
            get { return ItemInfo; }
        }

        /// <summary>The resolved addresses of a net-disk task (address, name).</summary>
        public List<KeyValuePair<string, string>> DownloadUrls { get; internal set; }

        /// <summary>The parts of the file and how far each got; kept so a stopped task goes on where it stopped.</summary>
        internal readonly DownloadThreadTracker Tracker = new DownloadThreadTracker();

        /// <summary>The connections of the run going on now.</summary>
        internal DownloadCoordinator Running;

        internal Thread Worker;
        internal volatile bool StopRequested;

        public override string ToString()
        {
            return ItemInfo.ToString();
        }
    }
}
