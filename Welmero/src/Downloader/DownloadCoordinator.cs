/*
 * Plain data holder that pairs a thread count with a list of sub-thread info objects.
 */
namespace Downloader
{
    internal class DownloadCoordinator
    {
        public int ThreadCount;
        public System.Collections.Generic.List<Welmero.CoreFoundation.MultiThreadDownloadSubThreadInfo> SubThreads;
    }
}
