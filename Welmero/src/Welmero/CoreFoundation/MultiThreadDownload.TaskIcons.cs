using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Threading;

namespace Welmero.CoreFoundation
{
    public partial class MultiThreadDownload
    {
        private TaskChangedHandler mIconDownloaded;
        private readonly object mIconLock = new object();

        /// <summary>
        /// Raised (on a worker thread) once the icon of a task added meanwhile (its IconUrl) has
        /// been fetched into its IconPath. While anyone listens, each task added gets its icon
        /// fetched.
        /// </summary>
        public event TaskChangedHandler IconDownloadedEvent
        {
            add
            {
                lock (mIconLock)
                {
                    if (mIconDownloaded == null)
                        TaskAdd += FetchTaskIcon;
                    mIconDownloaded += value;
                }
            }
            remove
            {
                lock (mIconLock)
                {
                    mIconDownloaded -= value;
                    if (mIconDownloaded == null)
                        TaskAdd -= FetchTaskIcon;
                }
            }
        }

        private void FetchTaskIcon(MultiThreadDownloadItem item)
        {
            MultiThreadDownloadItemInfo info = item == null ? null : item.ItemInfo;
            if (info == null || string.IsNullOrEmpty(info.IconUrl))
                return;
            ThreadPool.QueueUserWorkItem(delegate
            {
                try
                {
                    string path = info.IconPath;
                    if (string.IsNullOrEmpty(path))
                    {
                        string folder = Path.Combine(Folder.CacheFolder, "Icons");
                        Folder.CheckFolder(folder);
                        path = Path.Combine(folder, Utility.BytesToHexStr(Utility.MD5(info.IconUrl)) + ".png");
                    }
                    if (!File.Exists(path))
                    {
                        using (Image icon = Common.DownloadImage(info.IconUrl))
                        {
                            if (icon == null)
                                return;
                            icon.Save(path, ImageFormat.Png);
                        }
                    }
                    info.IconPath = path;
                    TaskChangedHandler handler = mIconDownloaded;
                    if (handler != null)
                        handler(item);
                }
                catch (Exception ex)
                {
                    Common.LogException(ex.ToString(), "FetchTaskIcon");
                }
            });
        }
    }
}
