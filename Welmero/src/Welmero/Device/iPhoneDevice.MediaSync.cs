using System;
using System.Collections.Generic;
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

        /// <summary>The media library of the device (its music database), read again when refresh.</summary>
        public SharePodLib.IPod GetIPod(bool refresh)
        {
            return SharePodLib.IPod.Instance(this, refresh);
        }

        /// <summary>Whether the device is an iPod touch (it has the iPod keyboard rather than a phone's).</summary>
        public bool HasIPodKeyboard
        {
            get { return (ProductType ?? "").StartsWith("iPod", StringComparison.OrdinalIgnoreCase); }
        }

        /// <summary>Whether the device is reached over a file service of its own (a jailbroken device's root service).</summary>
        public bool FtpType
        {
            get { return Jailbreaked; }
        }

        private readonly List<string> mSyncAssets = new List<string>();

        /// <summary>
        /// Asks the device for a media sync (systems from 5 on): the device takes the sync lock;
        /// new files are put into its Airlock folders and filed with AddSyncAsset.
        /// </summary>
        public bool ATHostSendSyncRequest()
        {
            mSyncAssets.Clear();
            return StartSync();
        }

        /// <summary>Files a file waiting in the Airlock (named as the last part of path) at its place in the library.</summary>
        public void AddSyncAsset(string assetId, AssetType kind, string[] path)
        {
            if (path == null || path.Length == 0)
                return;
            string target = "/" + string.Join("/", path).TrimStart('/');
            string name = path[path.Length - 1];
            string waiting = (kind == AssetType.Ringtone ? iPath.AirlockRingtone : iPath.AirlockMedia) + name;
            if (Exists(MobileAfcHandle, waiting))
            {
                CheckFolder(target.Substring(0, target.LastIndexOf('/')), MobileAfcHandle);
                if (Exists(MobileAfcHandle, target))
                    DeleteFile(MobileAfcHandle, target);
                Rename(MobileAfcHandle, waiting, target);
            }
            mSyncAssets.Add(assetId);
        }

        /// <summary>How far the sending of a file got (0 - 1); the device shows it while it syncs.</summary>
        public void ATHostConnectionSendFileProgress(string assetId, object mediaType, double progress, double speed)
        {
            if (progress >= 1 && !mSyncAssets.Contains(assetId))
                mSyncAssets.Add(assetId);
        }

        /// <summary>All the sync's files are filed.</summary>
        public void FinishSyncAssets()
        {
            mSyncAssets.Clear();
        }

        /// <summary>The sync is over: the device gives the sync lock back.</summary>
        public void SendSyncFinished(bool hasNewFiles)
        {
            EndSync();
        }

        /// <summary>The same, after the database was written.</summary>
        public void ATHostSendSyncFinished(bool hasNewFiles)
        {
            SendSyncFinished(hasNewFiles);
        }

        /// <summary>Raised when media files are handed to the device (FuncAddMedia); the device's media page puts them into the library.</summary>
        public event EventHandler<FuncMediaFilesEventArgs> AddMediaFiles;

        /// <summary>Hands media files to the device's library (through its media page); true when they went in.</summary>
        public bool FuncAddMedia(List<string> files, MediaKind kind)
        {
            FuncMediaFilesEventArgs e = new FuncMediaFilesEventArgs(files, kind);
            EventHandler<FuncMediaFilesEventArgs> handler = AddMediaFiles;
            if (handler != null)
                handler(this, e);
            return e.Result;
        }
    }
}
