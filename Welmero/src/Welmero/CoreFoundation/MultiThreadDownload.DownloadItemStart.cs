namespace Welmero.CoreFoundation
{
    public partial class MultiThreadDownload
    {
        /// <summary>Raised (on the task's worker thread) when a task's item begins to download: the moment TaskStart tells.</summary>
        public event TaskChangedHandler DownloadItemStart
        {
            add { TaskStart += value; }
            remove { TaskStart -= value; }
        }
    }
}
