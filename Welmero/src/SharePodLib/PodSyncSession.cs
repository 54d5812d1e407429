using SharePodLib;

namespace IPodSync
{
    /// <summary>
    /// Sync of a device on firmware 5 and later: the written database and the files queued with
    /// it go to the device as they are, without the library databases older firmware rebuilds.
    /// </summary>
    internal class PodSyncSession
    {
        private readonly IPod _iPod;

        internal PodSyncSession(IPod iPod)
        {
            _iPod = iPod;
        }

        internal void UploadDatabase()
        {
            _iPod.UploadFiles();
        }
    }
}
