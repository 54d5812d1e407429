using System;
using System.Collections.Generic;
using System.IO;
using SharePodLib.Parsers;
using SharePodLib.Parsers.Artwork;
using SharePodLib.Parsers.iTunesDB;
using Welmero.Device;

namespace SharePodLib
{
    /// <summary>
    /// The media library of one device: its track database, read from the device when the
    /// object is made, changed in memory, and written back (with the files it needs) by
    /// SaveChanges. Files go to and from the device through the device layer (IPod.Device.cs).
    /// </summary>
    public partial class IPod
    {
        private readonly iPhoneDevice _device;
        private IntPtr _afcHandle;
        private MusicDatabase _iTunesDB;
        private ArtworkDatabase _artworkDB;
        private readonly Dictionary<string, string> _uploadFiles = new Dictionary<string, string>();
        private readonly List<Track> _addTracks = new List<Track>();
        private readonly List<Track> _delTracks = new List<Track>();
        private readonly List<Track> _modTracks = new List<Track>();
        private readonly List<Playlist> _addPlaylists = new List<Playlist>();
        private readonly List<Playlist> _modPlaylists = new List<Playlist>();
        private IdCounter _counter;
        private int _nextTrackId;
        private string _tempFolder;
        private readonly Random _random = new Random();

        private IPod(iPhoneDevice device)
        {
            _device = device;
        }

        #region Device files (the device layer fills these in, IPod.Device.cs)

        partial void DeviceFetch(string devicePath, string localPath, ref bool fetched);
        partial void DevicePut(string localPath, string devicePath, ref bool stored);
        partial void DeviceDelete(string devicePath);
        partial void DeviceHasFile(string devicePath, ref bool exists);
        partial void DeviceDatabasePath(ref string devicePath);
        partial void MergePlayCounts();
        partial void ReadDeviceName(ref string name);

        #endregion

        #region Properties

        public iPhoneDevice FileSystem
        {
            get { return _device; }
        }

        public iPhoneDevice Device
        {
            get { return _device; }
        }

        public IntPtr MobileAfcHandle
        {
            get { return _afcHandle; }
            internal set { _afcHandle = value; }
        }

        public MusicDatabase ITunesDB
        {
            get { return _iTunesDB; }
        }

        /// <summary>The artwork database, read from the device the first time it is asked for.</summary>
        public ArtworkDatabase ArtworkDB
        {
            get
            {
                if (_artworkDB == null)
                {
                    LoadArtwork();
                }
                return _artworkDB;
            }
        }

        public TrackList Tracks
        {
            get { return _iTunesDB == null ? null : _iTunesDB.Tracks; }
        }

        public PlaylistList Playlists
        {
            get { return _iTunesDB == null ? null : _iTunesDB.Playlists; }
        }

        public AlbumList AlbumList
        {
            get { return _iTunesDB == null ? null : _iTunesDB.Albums; }
        }

        public ArtistList ArtistList
        {
            get { return _iTunesDB == null ? null : _iTunesDB.Artists; }
        }

        /// <summary>Files SaveChanges sends to the device: device path to local file.</summary>
        public Dictionary<string, string> DicUploadFiles
        {
            get { return _uploadFiles; }
        }

        public List<Track> AddTracks { get { return _addTracks; } }
        public List<Track> DelTracks { get { return _delTracks; } }
        public List<Track> ModTracks { get { return _modTracks; } }
        public List<Playlist> AddPlaylists { get { return _addPlaylists; } }
        public List<Playlist> ModPlaylists { get { return _modPlaylists; } }

        internal string DeviceName
        {
            get
            {
                string name = null;
                ReadDeviceName(ref name);
                return string.IsNullOrEmpty(name) ? "iPhone" : name;
            }
        }

        #endregion

        #region Reading and writing

        /// <summary>Reads the track database from the device, or starts an empty one when it has none.</summary>
        internal void Load()
        {
            _iTunesDB = new MusicDatabase(this);
            string devicePath = DatabasePath;
            string local = CreateTempPath();
            bool fetched = false;
            if (devicePath != null)
            {
                DeviceFetch(devicePath, local, ref fetched);
            }
            if (fetched)
            {
                _iTunesDB.Read(local);
            }
            else
            {
                _iTunesDB.CreateNew();
            }
            _artworkDB = null;
            _bookPlist = null;
            _ringtonePlist = null;
            MergePlayCounts();
            StartCounters();
        }

        /// <summary>Device folder of the artwork database and its picture files.</summary>
        private string ArtworkFolder
        {
            get
            {
                string db = DatabasePath;
                if (db == null) return null;
                string iTunesFolder = db.Substring(0, db.LastIndexOf('/'));
                return iTunesFolder.Substring(0, iTunesFolder.LastIndexOf('/') + 1) + "Artwork";
            }
        }

        private void LoadArtwork()
        {
            ArtworkDatabase artwork = new ArtworkDatabase();
            string folder = ArtworkFolder;
            string local = CreateTempPath();
            bool fetched = false;
            if (folder != null)
            {
                DeviceFetch(folder + "/ArtworkDB", local, ref fetched);
            }
            if (fetched)
            {
                using (BinaryReader reader = new BinaryReader(File.OpenRead(local)))
                {
                    artwork.Read(this, reader);
                }
            }
            else
            {
                artwork.CreateNew(this);
            }
            _artworkDB = artwork;
        }

        private void SaveArtwork()
        {
            if (_artworkDB != null && ArtworkFolder != null) SaveArtworkTo(_artworkDB, ArtworkFolder, "ArtworkDB");
        }

        /// <summary>
        /// Appends the pixels of pictures made in this session to their .ithmb files (fetched from
        /// the device first) and queues those files and the artwork database for the device.
        /// </summary>
        internal void SaveArtworkTo(ArtworkDatabase artworkDB, string folder, string databaseName)
        {
            Dictionary<string, string> ithmbFiles = new Dictionary<string, string>();
            bool changed = false;
            foreach (IPodImage image in artworkDB.Images.Images)
            {
                foreach (IPodImageFormat format in image.Formats)
                {
                    if (format.PendingPixels == null) continue;
                    string devicePath = folder + "/" + format.FileName.TrimStart(':').Replace(':', '/');
                    string local;
                    if (!ithmbFiles.TryGetValue(devicePath, out local))
                    {
                        local = CreateTempPath();
                        bool fetched = false;
                        DeviceFetch(devicePath, local, ref fetched);
                        if (!fetched) File.WriteAllBytes(local, new byte[0]);
                        ithmbFiles[devicePath] = local;
                    }
                    using (FileStream stream = new FileStream(local, FileMode.Append))
                    {
                        format.Offset = (uint)stream.Position;
                        stream.Write(format.PendingPixels, 0, format.PendingPixels.Length);
                    }
                    format.PendingPixels = null;
                    changed = true;
                }
            }
            if (!changed && !_isPhotoLibrary) return;
            foreach (KeyValuePair<string, string> file in ithmbFiles)
            {
                _uploadFiles[file.Key] = file.Value;
                _localCopies[file.Key] = file.Value;
            }
            string dbLocal = CreateTempPath();
            using (BinaryWriter writer = new BinaryWriter(File.Create(dbLocal)))
            {
                artworkDB.Write(writer);
            }
            _uploadFiles[folder + "/" + databaseName] = dbLocal;
        }

        /// <summary>Reads the database from the device again, dropping changes not saved.</summary>
        public void Refresh()
        {
            _uploadFiles.Clear();
            _addTracks.Clear();
            _delTracks.Clear();
            _modTracks.Clear();
            _addPlaylists.Clear();
            _modPlaylists.Clear();
            Load();
        }

        /// <summary>
        /// Writes the database, lets its listeners add what goes with it (DatabaseWritten), and
        /// sends the database and every queued file to the device.
        /// </summary>
        public void SaveChanges()
        {
            SyncPodcastGroups();
            SaveArtwork();
            SavePlists();
            string local = CreateTempPath();
            _iTunesDB.Write(local);
            string devicePath = DatabasePath;
            if (devicePath != null)
            {
                _uploadFiles[devicePath] = local;
            }
            if (devicePath != null)
            {
                // A device that keeps a shuffle database (iTunesSD) beside it gets that one
                // rewritten too.
                string sdPath = devicePath.Substring(0, devicePath.LastIndexOf('/') + 1) + "iTunesSD";
                bool hasSD = false;
                DeviceHasFile(sdPath, ref hasSD);
                if (hasSD)
                {
                    string sdLocal = CreateTempPath();
                    WriteITunesSD(sdLocal);
                    _uploadFiles[sdPath] = sdLocal;
                }
            }
            _iTunesDB.OnDatabaseWritten();
            UploadFiles();
            foreach (Track track in _delTracks)
            {
                if (!string.IsNullOrEmpty(track.FilePath))
                {
                    DeviceDelete(ToDevicePath(track.FilePath));
                }
            }
            _addTracks.Clear();
            _delTracks.Clear();
            _modTracks.Clear();
            _addPlaylists.Clear();
            _modPlaylists.Clear();
        }

        /// <summary>Writes the shuffle database (iTunesSD): a head, then one entry per track.</summary>
        internal void WriteITunesSD(string localPath)
        {
            using (BinaryWriter writer = new BinaryWriter(File.Create(localPath)))
            {
                new App.TrackLists.TrackListElement(this).Write(writer);
            }
        }

        /// <summary>The podcast playlist of the device, made when the first podcast comes.</summary>
        internal Playlist PodcastPlaylist
        {
            get
            {
                foreach (Playlist playlist in Playlists)
                {
                    if (playlist.IsPodcastPlaylist) return playlist;
                }
                Playlist podcasts = Playlists.Add("Podcasts");
                podcasts.IsPodcastPlaylist = true;
                return podcasts;
            }
        }

        /// <summary>
        /// The podcast section of the database keeps each podcast playlist with its episodes filed
        /// under one group per show (album); PodcastGroupSynchronizer brings it in step.
        /// </summary>
        private void SyncPodcastGroups()
        {
            PlaylistList grouped = _iTunesDB.PodcastPlaylists;
            if (grouped == null) return;
            foreach (Playlist source in Playlists)
            {
                if (!source.IsPodcastPlaylist) continue;
                Playlist target = grouped.GetPlaylistByName(source.Name);
                if (target == null)
                {
                    target = new Playlist(source.Name);
                    grouped.Add(target);
                }
                new PlaylistSync.PodcastGroupSynchronizer(this, target).SyncPlaylistTracks(source);
            }
        }

        /// <summary>Sends the queued files to the device; those sent leave the queue.</summary>
        internal void UploadFiles()
        {
            foreach (KeyValuePair<string, string> file in new List<KeyValuePair<string, string>>(_uploadFiles))
            {
                bool stored = false;
                DevicePut(file.Value, file.Key, ref stored);
                if (stored)
                {
                    _uploadFiles.Remove(file.Key);
                }
            }
        }

        public void ClearUploadFiles()
        {
            _uploadFiles.Clear();
        }

        internal string DatabasePathOnPhone
        {
            get { return DatabasePath; }
        }

        private string DatabasePath
        {
            get
            {
                string path = null;
                DeviceDatabasePath(ref path);
                return path;
            }
        }

        /// <summary>A new file name in this library's temporary folder.</summary>
        public string CreateTempPath()
        {
            if (_tempFolder == null)
            {
                _tempFolder = Path.Combine(Path.GetTempPath(), "SharePod", Guid.NewGuid().ToString("N"));
                Directory.CreateDirectory(_tempFolder);
            }
            return Path.Combine(_tempFolder, Guid.NewGuid().ToString("N") + ".tmp");
        }

        #endregion

        #region Tracks

        /// <summary>
        /// Where a new track's file goes on the device, in the database's form: one of the
        /// numbered music folders and a random four-letter name.
        /// </summary>
        internal string NewTrackLocation(string extension)
        {
            const string letters = "ABCDEFGHIJKLMNOPQRSTUVWXYZ";
            string name;
            do
            {
                name = string.Empty;
                for (int i = 0; i < 4; i++) name += letters[_random.Next(letters.Length)];
                name = string.Format(":iTunes_Control:Music:F{0:00}:{1}{2}", _random.Next(50), name, (extension ?? string.Empty).ToLowerInvariant());
            }
            while (LocationTaken(name));
            return name;
        }

        private bool LocationTaken(string location)
        {
            foreach (Track track in Tracks)
            {
                if (string.Equals(track.FilePath, ToDevicePath(location), StringComparison.OrdinalIgnoreCase)) return true;
            }
            return false;
        }

        /// <summary>Device path of a location in the database's ":"-separated form.</summary>
        internal static string ToDevicePath(string location)
        {
            return location.Replace(':', '/');
        }

        /// <summary>Queues a new track's file for the device.</summary>
        internal void QueueUpload(Track track)
        {
            if (!string.IsNullOrEmpty(track.FilePathOnPC) && !string.IsNullOrEmpty(track.FilePath))
            {
                _uploadFiles[ToDevicePath(track.FilePath)] = track.FilePathOnPC;
            }
        }

        internal void TrackRemoved(Track track)
        {
            if (_addTracks.Remove(track))
            {
                if (!string.IsNullOrEmpty(track.FilePath))
                {
                    _uploadFiles.Remove(ToDevicePath(track.FilePath));
                }
            }
            else
            {
                _delTracks.Add(track);
            }
            _modTracks.Remove(track);
        }

        internal int NextTrackId()
        {
            return _nextTrackId++;
        }

        internal long NewDBId()
        {
            long id;
            do
            {
                id = BitConverter.ToInt64(Guid.NewGuid().ToByteArray(), 0);
            }
            while (id == 0 || Tracks.FindByDBId(id) != null);
            return id;
        }

        private void StartCounters()
        {
            int highest = 0;
            int highestTrack = 0;
            foreach (Track track in Tracks)
            {
                highestTrack = Math.Max(highestTrack, track.Id);
                highest = Math.Max(highest, (int)Math.Min(int.MaxValue, track.ArtworkIdLink));
            }
            foreach (PlaylistList list in new[] { Playlists, _iTunesDB.PodcastPlaylists })
            {
                if (list == null) continue;
                foreach (Playlist playlist in list)
                {
                    foreach (PlaylistItem item in playlist.GetItems())
                    {
                        highest = Math.Max(highest, item.GroupId);
                    }
                }
            }
            _nextTrackId = highestTrack + 1;
            _counter = new IdCounter(Math.Max(highest, highestTrack) + 1);
        }

        /// <summary>The id counter that podcast groups and artwork draw from.</summary>
        internal IdCounter GetIdCounter()
        {
            return _counter;
        }

        #endregion
    }

    /// <summary>Hands out ids no entry of the database uses yet.</summary>
    internal class IdCounter
    {
        private int _next;

        internal IdCounter(int first)
        {
            _next = first;
        }

        public int NextArtworkId()
        {
            return _next++;
        }
    }
}
