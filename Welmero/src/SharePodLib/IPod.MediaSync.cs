using System;
using System.Collections.Generic;
using System.IO;
using System.Threading;
using SharePodLib.DataTypes;
using SharePodLib.Parsers.iTunesCDB;
using SharePodLib.Parsers.iTunesDB;

namespace SharePodLib
{
    /// <summary>
    /// The media sync of the media screens: AddMedia adds files to the database and sends them and
    /// the database to the device on a worker thread, reporting SyncBegin, SyncProcess (per file,
    /// then SaveToDB and Complete with the files that failed), SyncEnd and SyncComplete.
    /// CheckInSync waits for a sync under way before the database is changed.
    /// </summary>
    public partial class IPod
    {
        private readonly object _syncLock = new object();
        private SqliteMediaLibrary _mediaLibrary;

        public event EventHandler SyncBegin;
        public event EventHandler<SyncMediaEventArgs> SyncProcess;
        public event EventHandler SyncEnd;
        public event EventHandler SyncComplete;

        /// <summary>The artwork library of the device, as newer systems keep it.</summary>
        public SqliteMediaLibrary MediaLibrary
        {
            get
            {
                if (_mediaLibrary == null) _mediaLibrary = new SqliteMediaLibrary(this);
                return _mediaLibrary;
            }
        }

        /// <summary>Waits until a sync under way has written the database, so a change is not lost.</summary>
        public void CheckInSync()
        {
            lock (_syncLock)
            {
                if (_iTunesDB == null) Load();
            }
        }

        /// <summary>Adds the files as tracks of the given type and sends them to the device (on a worker thread).</summary>
        public void AddMedia(string[] files, MediaType type)
        {
            List<string> list = new List<string>(files ?? new string[0]);
            Thread worker = new Thread(() => SyncMedia(list, type));
            worker.IsBackground = true;
            worker.Start();
        }

        private void SyncMedia(List<string> files, MediaType type)
        {
            lock (_syncLock)
            {
                List<string> failed = new List<string>();
                try
                {
                    if (_iTunesDB == null) Load();
                    foreach (string file in files)
                    {
                        try
                        {
                            NewTrack newTrack = new NewTrack();
                            newTrack.FilePath = file;
                            newTrack.MediaType = type;
                            newTrack.IsVideo = type == MediaType.Video || type == MediaType.MusicVideo || type == MediaType.TVShow || type == MediaType.VideoPodcast;
                            Tracks.Add(newTrack);
                        }
                        catch (Exception ex)
                        {
                            failed.Add(Path.GetFileName(file));
                            OnSyncError(file, ex);
                        }
                    }
                }
                catch (Exception ex)
                {
                    OnSyncError(null, ex);
                }
                RunSync(failed);
            }
        }

        /// <summary>Raised when a file of a sync can't be added or the database can't be written.</summary>
        public event EventHandler<SyncMediaEventArgs> SyncMedia_Error;

        /// <summary>How many syncs this library has run (each Sync counts one up before it starts).</summary>
        public int CurSyncIndex { get; private set; }

        /// <summary>The books' list of the device (its books plist).</summary>
        public MediaPlist BookManager
        {
            get { return BookPlist; }
        }

        /// <summary>The ringtones' list of the device (its ringtones plist).</summary>
        public MediaPlist RingtoneDatabase
        {
            get { return RingtonePlist; }
        }

        /// <summary>Whether the device keeps the track database this library reads and writes.</summary>
        public bool iPodClassicSupportDatabase
        {
            get
            {
                string path = DatabasePath;
                if (path == null) return false;
                bool exists = false;
                DeviceHasFile(path, ref exists);
                return exists || (_iTunesDB != null && Tracks != null);
            }
        }

        /// <summary>Takes the device's sync lock, so the phone waits while the library is written.</summary>
        public bool StartSync()
        {
            if (_device == null) return false;
            _deviceSyncStarted = _device.StartSync();
            return _deviceSyncStarted;
        }

        /// <summary>Starts a change of the library: waits for a sync under way.</summary>
        public void Begin()
        {
            CheckInSync();
        }

        /// <summary>Deletes a file of the device.</summary>
        public void DeleteFile(string pathOnPhone)
        {
            if (!string.IsNullOrEmpty(pathOnPhone)) DeviceDelete(pathOnPhone);
        }

        /// <summary>The device path of a track location (the database's ":" form or a path).</summary>
        public string GetPathFromIPod(string location)
        {
            return location == null ? null : ToDevicePath(location);
        }

        /// <summary>
        /// Writes the library's changes to the device now, reporting each track added and removed,
        /// SaveToDB and Complete; gives the device's sync lock back if StartSync took it.
        /// </summary>
        public bool Sync()
        {
            lock (_syncLock)
            {
                return RunSync(new List<string>());
            }
        }

        private bool _deviceSyncStarted;

        private bool RunSync(List<string> failed)
        {
            CurSyncIndex++;
            bool ok = true;
            if (SyncBegin != null) SyncBegin(this, EventArgs.Empty);
            try
            {
                if (_iTunesDB != null)
                {
                    long done = 0;
                    foreach (Track track in new List<Track>(_addTracks))
                    {
                        MediaInfo info = new MediaInfo(track);
                        OnSyncProcess(new SyncMediaEventArgs(SyncAction.Add, info.FilePath) { Current = info, TranSize = done });
                        done += info.ByteCount;
                    }
                    foreach (Track track in new List<Track>(_delTracks))
                    {
                        MediaInfo info = new MediaInfo(track);
                        OnSyncProcess(new SyncMediaEventArgs(SyncAction.Delete, info.FilePath) { Current = info });
                    }
                    OnSyncProcess(new SyncMediaEventArgs(SyncAction.SaveToDB, null) { TranSize = done, DoneSize = done });
                    SaveChanges();
                }
            }
            catch (Exception ex)
            {
                ok = false;
                foreach (Track track in _addTracks)
                {
                    string name = Path.GetFileName(track.FilePathOnPC ?? track.FilePath ?? string.Empty);
                    if (!failed.Contains(name)) failed.Add(name);
                }
                OnSyncError(null, ex);
            }
            finally
            {
                if (_deviceSyncStarted && _device != null)
                {
                    _device.EndSync();
                    _deviceSyncStarted = false;
                }
            }
            OnSyncProcess(new SyncMediaEventArgs(SyncAction.Complete, null) { FailedList = failed });
            if (SyncEnd != null) SyncEnd(this, EventArgs.Empty);
            if (SyncComplete != null) SyncComplete(this, EventArgs.Empty);
            return ok && failed.Count == 0;
        }

        /// <summary>Writes the artwork database (and its thumbnail files) to the device.</summary>
        internal void SaveArtworkNow()
        {
            string folder = ArtworkFolder;
            if (_artworkDB == null || folder == null) return;
            SaveArtwork();
            foreach (KeyValuePair<string, string> file in new List<KeyValuePair<string, string>>(_uploadFiles))
            {
                if (!file.Key.StartsWith(folder + "/", StringComparison.Ordinal)) continue;
                bool stored = false;
                DevicePut(file.Value, file.Key, ref stored);
                if (stored) _uploadFiles.Remove(file.Key);
            }
        }

        private void OnSyncError(string file, Exception ex)
        {
            if (SyncMedia_Error != null) SyncMedia_Error(this, new SyncMediaEventArgs(SyncAction.Process, file) { Error = ex });
        }

        private void OnSyncProcess(SyncMediaEventArgs e)
        {
            if (SyncProcess != null) SyncProcess(this, e);
        }
    }

    public partial class SyncMediaEventArgs
    {
        private List<string> _failedList = new List<string>();

        /// <summary>The file the sync is at.</summary>
        public MediaInfo Current { get; set; }

        /// <summary>Bytes sent before the current file.</summary>
        public long TranSize { get; set; }

        /// <summary>Bytes of the current file sent so far.</summary>
        public long DoneSize { get; set; }

        /// <summary>What went wrong (SyncMedia_Error).</summary>
        public Exception Error { get; set; }

        /// <summary>Names of the files the sync could not add.</summary>
        public List<string> FailedList
        {
            get { return _failedList; }
            set { _failedList = value ?? new List<string>(); }
        }
    }
}

namespace SharePodLib.DataTypes
{
    /// <summary>The item a sync is at: a file on this computer, or a track of the library.</summary>
    public class MediaInfo
    {
        public MediaInfo(string filePath)
        {
            FilePath = filePath;
            FileName = Path.GetFileName(filePath);
            Title = Path.GetFileNameWithoutExtension(filePath);
            ByteCount = File.Exists(filePath) ? new FileInfo(filePath).Length : 0;
            FileSize = new IPodTrackSize(ByteCount);
            Operation = SharePodLib.Parsers.iTunesDB.OperationType.Add;
        }

        public MediaInfo(SharePodLib.Parsers.iTunesDB.Track track)
        {
            FilePath = string.IsNullOrEmpty(track.FilePathOnPC) ? track.FilePath : track.FilePathOnPC;
            FileName = Path.GetFileName(FilePath ?? string.Empty);
            Title = track.Title;
            DBId = track.DBId;
            FileSize = track.FileSize ?? new IPodTrackSize(0);
            ByteCount = FileSize.ByteCount;
            Operation = track.Operation;
        }

        public string FilePath { get; private set; }
        public string FileName { get; private set; }
        public long ByteCount { get; private set; }
        public string Title { get; private set; }
        public long DBId { get; private set; }
        public IPodTrackSize FileSize { get; private set; }
        public SharePodLib.Parsers.iTunesDB.OperationType Operation { get; private set; }
    }
}

namespace SharePodLib.Parsers.iTunesCDB
{
    /// <summary>The artwork library of the device as the newer systems' media screens read it (over the artwork database).</summary>
    public class SqliteMediaLibrary
    {
        private readonly IPod _iPod;

        public SqliteMediaLibrary(IPod iPod)
        {
            _iPod = iPod;
        }

        /// <summary>The picture of an artwork (by its id) in the given size.</summary>
        public System.Drawing.Image LoadImage(long artworkId, FormatID format)
        {
            if (_iPod.ArtworkDB == null) return null;
            return _iPod.ArtworkDB.GetArtwork((int)artworkId, format);
        }
    }
}
