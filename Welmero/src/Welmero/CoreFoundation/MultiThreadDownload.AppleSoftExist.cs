using System;

namespace Welmero.CoreFoundation
{
    public partial class MultiThreadDownload
    {
        /// <summary>
        /// The task the store download helper already has for the same app and version (the
        /// newest such), or null; the caller may go on with it instead of asking the store again.
        /// </summary>
        public MultiThreadDownloadItemInfo AppleSoftExist(MultiThreadDownloadItemInfo info)
        {
            if (info == null || string.IsNullOrEmpty(info.Identifier))
                return null;
            MultiThreadDownloadItemInfo found = null;
            lock (mLock)
            {
                foreach (MultiThreadDownloadItem item in mItems)
                {
                    MultiThreadDownloadItemInfo other = item.ItemInfo;
                    if (other == null || other == info || other.Source != TaskSource.AppleDownload)
                        continue;
                    if (!string.Equals(other.Identifier, info.Identifier, StringComparison.OrdinalIgnoreCase)
                        || !string.Equals(other.Version ?? string.Empty, info.Version ?? string.Empty, StringComparison.OrdinalIgnoreCase))
                        continue;
                    if (found == null || other.CreateTime > found.CreateTime)
                        found = other;
                }
            }
            return found;
        }
    }
}
