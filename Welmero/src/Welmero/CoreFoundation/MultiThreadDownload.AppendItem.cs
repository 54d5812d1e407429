namespace Welmero.CoreFoundation
{
    public partial class MultiThreadDownload
    {
        /// <summary>Another name of <see cref="NewTask(MultiThreadDownloadItemInfo)"/>.</summary>
        public MultiThreadDownloadItem AppendItem(MultiThreadDownloadItemInfo info)
        {
            return NewTask(info);
        }
    }
}
