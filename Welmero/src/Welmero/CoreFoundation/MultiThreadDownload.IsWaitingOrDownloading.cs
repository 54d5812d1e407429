using System;

namespace Welmero.CoreFoundation
{
    public partial class MultiThreadDownload
    {
        /// <summary>
        /// Whether an application's download (by store item id, else by identifier) downloads or
        /// waits to; <paramref name="isWaiting"/> tells whether one of them waits or downloads
        /// (quameVik frmUpdate.RowStatus shows such rows as waiting).
        /// </summary>
        public bool IsWaitingOrDownloading(string itemId, string identifier, ref bool isWaiting)
        {
            bool found = false;
            lock (mLock)
            {
                foreach (MultiThreadDownloadItem item in mItems)
                {
                    MultiThreadDownloadItemInfo info = item.ItemInfo;
                    bool same = !string.IsNullOrEmpty(itemId) && itemId != "0"
                        ? string.Equals(info.ItemId, itemId, StringComparison.OrdinalIgnoreCase)
                        : !string.IsNullOrEmpty(identifier) && string.Equals(info.Identifier, identifier, StringComparison.OrdinalIgnoreCase);
                    if (same && (info.Status == TaskState.Waiting || info.Status == TaskState.Downloading))
                    {
                        found = true;
                        break;
                    }
                }
            }
            isWaiting = found;
            return found;
        }
    }
}
