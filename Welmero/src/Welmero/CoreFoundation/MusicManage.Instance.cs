namespace Welmero.CoreFoundation
{
    public partial class MusicManage
    {
        private static MusicManage sShared;
        private static readonly object SharedLock = new object();

        /// <summary>The music library manager of the tray host (made at first use).</summary>
        public static MusicManage Instance()
        {
            lock (SharedLock)
            {
                if (sShared == null)
                    sShared = new MusicManage();
                return sShared;
            }
        }

        /// <summary>Takes the folder's song list (a download finished into it) into the library.</summary>
        public void UpdateFolderInfo(FolderInfo folder)
        {
            AddMusicFolder(folder);
        }
    }
}
