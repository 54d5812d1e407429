using System.Text;

namespace Welmero.Device
{
    public partial class iPhoneDevice
    {
        private const string SyncLockFile = "/com.apple.itunes.lock_sync";

        /// <summary>Whether this program holds the phone's sync lock (between StartSync and EndSync).</summary>
        public bool IsSyncing { get; private set; }

        /// <summary>Takes the phone's sync lock before the media or photo databases are written.</summary>
        public bool StartSync()
        {
            if (IsSyncing)
                return true;
            using (iPhoneFile file = iPhoneFile.OpenWrite(this, DefaultAfcHandle, SyncLockFile))
            {
                byte[] owner = Encoding.UTF8.GetBytes(System.Environment.MachineName);
                file.Write(owner, 0, owner.Length);
            }
            IsSyncing = true;
            return true;
        }

        /// <summary>Gives the sync lock back once the databases are written.</summary>
        public bool EndSync()
        {
            IsSyncing = false;
            return DeleteFile(DefaultAfcHandle, SyncLockFile);
        }

        /// <summary>Deletes a photo of the photo folder (its path under that folder) from the phone.</summary>
        public bool DeletePhoto(string photoFolder, string photoName)
        {
            return DeleteFile(MobileAfcHandle, photoFolder.TrimEnd('/') + "/" + photoName.TrimStart('/'));
        }
    }
}
