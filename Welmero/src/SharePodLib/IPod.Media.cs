using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using SharePodLib.Parsers.iTunesDB;
using Welmero.Device;

namespace SharePodLib
{
    /// <summary>
    /// A property list of the device that names media files beside the track database: the
    /// ringtones (iTunes_Control/iTunes/Ringtones.plist: a dict of file name to its name, total
    /// time and id) and the books (Books/Books.plist: an array of dicts with name, artist and
    /// path). It is read from the device when first asked for; changes go back with the
    /// database (IPod.DicUploadPlists).
    /// </summary>
    public class MediaPlist
    {
        private readonly IPod _iPod;
        private readonly string _pathOnPhone;
        private readonly string _rootKey;
        private readonly bool _isArray;
        private readonly List<Dictionary<string, object>> _entries = new List<Dictionary<string, object>>();
        private bool _changed;

        internal MediaPlist(IPod iPod, string pathOnPhone, string rootKey, bool isArray)
        {
            _iPod = iPod;
            _pathOnPhone = pathOnPhone;
            _rootKey = rootKey;
            _isArray = isArray;
            string local = iPod.CreateTempPath();
            if (!iPod.Device.Exists(iPod.MobileAfcHandle, pathOnPhone) || !iPod.Device.DownFromPhone(iPod.MobileAfcHandle, pathOnPhone, local)) return;
            IDictionary root = Welmero.Device.CoreFoundation.ReadPlist_managed(local) as IDictionary;
            object list = root == null ? null : root[rootKey];
            if (list is IDictionary)
            {
                foreach (DictionaryEntry file in (IDictionary)list)
                {
                    Dictionary<string, object> entry = ToEntry(file.Value as IDictionary);
                    entry["Path"] = Convert.ToString(file.Key);
                    _entries.Add(entry);
                }
            }
            else if (list is IList)
            {
                foreach (object item in (IList)list) _entries.Add(ToEntry(item as IDictionary));
            }
        }

        private static Dictionary<string, object> ToEntry(IDictionary values)
        {
            Dictionary<string, object> entry = new Dictionary<string, object>();
            if (values != null)
            {
                foreach (DictionaryEntry value in values) entry[Convert.ToString(value.Key)] = value.Value;
            }
            return entry;
        }

        public string PathOnPhone
        {
            get { return _pathOnPhone; }
        }

        public int Count
        {
            get { return _entries.Count; }
        }

        /// <summary>The file names the list holds.</summary>
        public List<string> FileNames
        {
            get { return _entries.ConvertAll(e => Path.GetFileName(Text(e, "Path"))); }
        }

        /// <summary>The files as tracks: name, artist, album and the file's path on the device.</summary>
        public List<Track> Tracks
        {
            get
            {
                List<Track> tracks = new List<Track>();
                string folder = _pathOnPhone.Substring(0, _pathOnPhone.LastIndexOf('/') + 1);
                foreach (Dictionary<string, object> entry in _entries)
                {
                    Track track = new Track();
                    track._iPod = _iPod;
                    track.Title = Text(entry, "Name");
                    track.Artist = Text(entry, "Artist");
                    track.Album = Text(entry, "Album");
                    string path = Text(entry, "Path");
                    track.FilePath = path.StartsWith("/") ? path : folder + path;
                    track.MediaType = _isArray ? MediaType.Books : MediaType.Ringtone;
                    object time;
                    if (entry.TryGetValue("Total Time", out time)) track.Length = new SharePodLib.DataTypes.IPodTrackLength(Convert.ToInt32(time));
                    tracks.Add(track);
                }
                return tracks;
            }
        }

        /// <summary>Names a track's file in the list (its file name, name, artist and length).</summary>
        public void Add(Track track)
        {
            string fileName = Path.GetFileName(track.FilePath);
            Remove(fileName);
            Dictionary<string, object> entry = new Dictionary<string, object>();
            entry["Name"] = track.Title ?? fileName;
            if (!string.IsNullOrEmpty(track.Artist)) entry["Artist"] = track.Artist;
            entry["Total Time"] = track.Length.MilliSeconds;
            entry["PID"] = track.DBId;
            entry["Path"] = fileName;
            _entries.Add(entry);
            _changed = true;
        }

        /// <summary>Takes out the entry of the file with this name; false when there is none.</summary>
        public bool Remove(string fileName)
        {
            int removed = _entries.RemoveAll(e => string.Equals(Path.GetFileName(Text(e, "Path")), fileName, StringComparison.OrdinalIgnoreCase));
            _changed |= removed > 0;
            return removed > 0;
        }

        private static string Text(Dictionary<string, object> entry, string key)
        {
            object value;
            return entry.TryGetValue(key, out value) && value != null ? Convert.ToString(value) : string.Empty;
        }

        /// <summary>Writes the list to a local file when it changed; null when it did not.</summary>
        internal string Save()
        {
            if (!_changed) return null;
            object list;
            if (_isArray)
            {
                list = _entries.ConvertAll(e => (object)e);
            }
            else
            {
                Dictionary<string, object> files = new Dictionary<string, object>();
                foreach (Dictionary<string, object> entry in _entries)
                {
                    Dictionary<string, object> values = new Dictionary<string, object>(entry);
                    values.Remove("Path");
                    files[Text(entry, "Path")] = values;
                }
                list = files;
            }
            Dictionary<string, object> root = new Dictionary<string, object>();
            root[_rootKey] = list;
            string local = _iPod.CreateTempPath();
            Welmero.Device.CoreFoundation.WritePlist(root, local);
            _changed = false;
            return local;
        }
    }

    /// <summary>What the screens ask of the device behind a library.</summary>
    public class IPodDeviceInfo
    {
        private readonly iPhoneDevice _device;

        internal IPodDeviceInfo(iPhoneDevice device)
        {
            _device = device;
        }

        /// <summary>
        /// The device family: 11 a phone, 12 an iPod touch, 13 a tablet, 14 a device without the
        /// phone's ringtones and voice memos (as iPod touch before its microphone, "iPod1"/"iPod2"),
        /// 15 one without voice memos ("iPod3").
        /// </summary>
        public int DeviceType
        {
            get
            {
                string product = _device.ProductType ?? string.Empty;
                if (product.StartsWith("iPod1,") || product.StartsWith("iPod2,")) return 14;
                if (product.StartsWith("iPod3,")) return 15;
                if (product.StartsWith("iPod")) return 12;
                if (product.StartsWith("iPad")) return 13;
                return 11;
            }
        }
    }

    public partial class IPod
    {
        private MediaPlist _bookPlist;
        private MediaPlist _ringtonePlist;
        private readonly Dictionary<string, string> _uploadPlists = new Dictionary<string, string>();
        private readonly List<AlbumListItem> _modAlbumListItems = new List<AlbumListItem>();
        private readonly List<ArtistListItem> _modArtistListItems = new List<ArtistListItem>();
        private bool _moveiTunesToMobileSuc = true;

        /// <summary>The device's list of books (Books/Books.plist).</summary>
        public MediaPlist BookPlist
        {
            get
            {
                if (_bookPlist == null) _bookPlist = new MediaPlist(this, _device.iPath.BooksFolder + "Books.plist", "Books", true);
                return _bookPlist;
            }
        }

        /// <summary>The device's list of ringtones (iTunes_Control/iTunes/Ringtones.plist).</summary>
        public MediaPlist RingtonePlist
        {
            get
            {
                if (_ringtonePlist == null) _ringtonePlist = new MediaPlist(this, _device.iPath.iTunesControlFolder + "Ringtones.plist", "Ringtones", false);
                return _ringtonePlist;
            }
        }

        public MediaPlist Ringtones
        {
            get { return RingtonePlist; }
        }

        /// <summary>The property lists SaveChanges wrote: device path to local file.</summary>
        public Dictionary<string, string> DicUploadPlists
        {
            get { return _uploadPlists; }
        }

        public List<AlbumListItem> ModAlbumListItems { get { return _modAlbumListItems; } }
        public List<ArtistListItem> ModArtistListItems { get { return _modArtistListItems; } }

        /// <summary>Whether the last ParseiTunesDb got every file to the device.</summary>
        public bool MoveiTunesToMobileSuc
        {
            get { return _moveiTunesToMobileSuc; }
        }

        public bool IsConnected
        {
            get { return _device.IsConnected; }
        }

        /// <summary>Whether the library can be written: the device is there and its database folder can be made.</summary>
        public bool IsWritable
        {
            get { return _device.IsConnected && _device.CheckFolder(_device.iPath.iTunesControlFolder.TrimEnd('/'), _afcHandle); }
        }

        public IPodDeviceInfo DeviceInfo
        {
            get { return new IPodDeviceInfo(_device); }
        }

        /// <summary>This library's temporary folder.</summary>
        public string TempFolder
        {
            get
            {
                string file = CreateTempPath();
                return Path.GetDirectoryName(file);
            }
        }

        /// <summary>Writes the changed plists to local files and queues them (DicUploadPlists).</summary>
        private void SavePlists()
        {
            foreach (MediaPlist plist in new[] { _bookPlist, _ringtonePlist })
            {
                if (plist == null) continue;
                string local = plist.Save();
                if (local != null) _uploadPlists[plist.PathOnPhone] = local;
            }
        }

        /// <summary>
        /// Writes the database with its plists and sends everything to the device (the way of
        /// the older systems, which read the database as it lies); MoveiTunesToMobileSuc tells
        /// whether every file got there.
        /// </summary>
        public void ParseiTunesDb()
        {
            SaveChanges();
            bool ok = _uploadFiles.Count == 0;
            foreach (KeyValuePair<string, string> plist in _uploadPlists)
            {
                bool stored = false;
                DevicePut(plist.Value, plist.Key, ref stored);
                ok &= stored;
            }
            _uploadPlists.Clear();
            _moveiTunesToMobileSuc = ok;
        }

        /// <summary>Writes the database; with upload its files go to the device at once, else they wait in DicUploadFiles.</summary>
        public void WriteToDB(bool upload)
        {
            if (upload)
            {
                ParseiTunesDb();
                return;
            }
            string local = CreateTempPath();
            _iTunesDB.Write(local);
            if (DatabasePath != null) _uploadFiles[DatabasePath] = local;
        }

        /// <summary>Forgets this session's changes lists once they are on the device.</summary>
        public void Clear()
        {
            _addTracks.Clear();
            _delTracks.Clear();
            _modTracks.Clear();
            _addPlaylists.Clear();
            _modPlaylists.Clear();
            _modAlbumListItems.Clear();
            _modArtistListItems.Clear();
            _uploadFiles.Clear();
            _uploadPlists.Clear();
        }

        /// <summary>
        /// A track for a voice memo of the device (not part of the database): its path, the date
        /// it was recorded ("yyyy-MM-dd HH:mm:ss", its title), its size and length in milliseconds.
        /// </summary>
        public Track CreateVoiceMemoTrack(string pathOnPhone, string date, uint size, int duration)
        {
            Track track = new Track();
            track._iPod = this;
            track.Title = date;
            track.FilePath = pathOnPhone;
            track.FileSize = new SharePodLib.DataTypes.IPodTrackSize(size);
            track.Length = new SharePodLib.DataTypes.IPodTrackLength(duration);
            DateTime recorded;
            if (DateTime.TryParse(date, out recorded)) track.DateAdded = new SharePodLib.DataTypes.IPodDateTime(recorded);
            track.SetFileType(Path.GetExtension(pathOnPhone));
            return track;
        }

        /// <summary>Sends a file to the device now; false when it did not get there.</summary>
        public bool SaveFileToPhoneByAFC(string pathOnPhone, string pathOnPC)
        {
            bool stored = false;
            DevicePut(pathOnPC, pathOnPhone, ref stored);
            return stored;
        }
    }
}
