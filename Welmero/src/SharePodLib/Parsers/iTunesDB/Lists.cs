using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using SharePodLib.DataTypes;
using SharePodLib.Exceptions;

namespace SharePodLib.Parsers.iTunesDB
{
    /// <summary>
    /// A list section of the track database: identifier, header size, the number of entries, the
    /// rest of the header, then the entries one after another.
    /// </summary>
    public abstract class DatabaseList<T> : BaseDatabaseElement, IEnumerable<T> where T : BaseDatabaseElement
    {
        public readonly List<T> Items = new List<T>();

        protected DatabaseList(string identifier)
        {
            InitializeHeader(identifier, 0x5C, 12);
        }

        protected abstract string ListIdentifier { get; }

        protected abstract T NewItem();

        internal override void Read(IPod iPod, BinaryReader reader)
        {
            base.Read(iPod, reader);
            _identifier = reader.ReadChars(4);
            _headerSize = reader.ReadInt32();
            ValidateHeader(ListIdentifier);
            int count = reader.ReadInt32();
            ReadToHeaderEnd(reader);
            Items.Clear();
            for (int i = 0; i < count; i++)
            {
                T item = NewItem();
                item.Read(iPod, reader);
                Items.Add(item);
            }
        }

        internal override void Write(BinaryWriter writer)
        {
            writer.Write(_identifier);
            writer.Write(_headerSize);
            writer.Write(Items.Count);
            writer.Write(_unusedHeader);
            foreach (T item in Items)
            {
                item.Write(writer);
            }
        }

        internal override int GetSize()
        {
            int size = _headerSize;
            foreach (T item in Items)
            {
                size += item.GetSize();
            }
            return size;
        }

        public int Count
        {
            get { return Items.Count; }
        }

        public T this[int index]
        {
            get { return Items[index]; }
        }

        public int IndexOf(T item)
        {
            return Items.IndexOf(item);
        }

        public bool Contains(T item)
        {
            return Items.Contains(item);
        }

        public IEnumerator<T> GetEnumerator()
        {
            return Items.GetEnumerator();
        }

        IEnumerator IEnumerable.GetEnumerator()
        {
            return Items.GetEnumerator();
        }
    }

    /// <summary>Every track of the device.</summary>
    public class TrackList : DatabaseList<Track>
    {
        public TrackList() : base("mhlt") { }

        protected override string ListIdentifier { get { return "mhlt"; } }

        protected override Track NewItem() { return new Track(); }

        internal void Add(Track track)
        {
            track._iPod = _iPod;
            Items.Add(track);
        }

        /// <summary>
        /// Makes a track of a file on this computer, adds it to the device's list and master
        /// playlist, and queues the file for the device. The file goes to a numbered music folder
        /// under a new name; a file whose title, artist, album and length a track already has is
        /// refused with TrackAlreadyExistsException.
        /// </summary>
        public Track Add(NewTrack newTrack)
        {
            foreach (Track existing in Items)
            {
                if (existing.Title == newTrack.Title && existing.Artist == (string.IsNullOrEmpty(newTrack.Artist) ? null : newTrack.Artist)
                    && existing.Album == (string.IsNullOrEmpty(newTrack.Album) ? null : newTrack.Album) && existing.Length.MilliSeconds == newTrack.Length)
                {
                    throw new TrackAlreadyExistsException(newTrack.FilePath);
                }
            }
            Track track = new Track();
            track._iPod = _iPod;
            track.Id = _iPod.NextTrackId();
            track.DBId = _iPod.NewDBId();
            track.Title = string.IsNullOrEmpty(newTrack.Title) ? Path.GetFileNameWithoutExtension(newTrack.FilePath) : newTrack.Title;
            track.Artist = newTrack.Artist;
            track.AlbumArtist = newTrack.AlbumArtist;
            track.Album = newTrack.Album;
            track.Composer = newTrack.Composer;
            track.Comment = newTrack.Comments;
            track.Genre = newTrack.Genre;
            track.Year = newTrack.Year;
            track.TrackNumber = newTrack.TrackNumber;
            track.TrackCount = newTrack.AlbumTrackCount;
            track.DiscNumber = newTrack.DiscNumber;
            track.DiscCount = newTrack.TotalDiscCount;
            track.Bitrate = newTrack.Bitrate;
            track.SampleRate = newTrack.SampleRate;
            track.Length = new IPodTrackLength(newTrack.Length);
            track.MediaType = newTrack.MediaType;
            track.HasLyrics = newTrack.HasLyrics;
            string extension = Path.GetExtension(newTrack.FilePath);
            track.SetFileType(extension);
            track.FileTypeDescription = FileTypeDescriptionOf(extension);
            track.FilePathOnPC = newTrack.FilePath;
            if (File.Exists(newTrack.FilePath))
            {
                FileInfo info = new FileInfo(newTrack.FilePath);
                track.FileSize = new IPodTrackSize(info.Length);
                track.DateLastModified = new IPodDateTime(info.LastWriteTime);
            }
            track.DateAdded = new IPodDateTime(DateTime.Now);
            track.FilePath = _iPod.NewTrackLocation(extension);
            Add(track);
            _iPod.AddTracks.Add(track);
            _iPod.QueueUpload(track);
            if (_iPod.Playlists != null && _iPod.Playlists.MasterPlaylist != null)
            {
                _iPod.Playlists.MasterPlaylist.AddTrack(track);
            }
            if (track.IsPodcast)
            {
                _iPod.PodcastPlaylist.AddTrack(track);
            }
            return track;
        }

        /// <summary>Takes a track off the device: out of the list, every playlist and the upload queue.</summary>
        public bool Remove(Track track)
        {
            if (!Items.Remove(track))
            {
                return false;
            }
            if (_iPod != null)
            {
                if (_iPod.Playlists != null)
                {
                    foreach (Playlist playlist in _iPod.Playlists)
                    {
                        playlist.RemoveTrack(track);
                    }
                }
                _iPod.TrackRemoved(track);
            }
            return true;
        }

        public Track FindByDBId(long dbId)
        {
            foreach (Track track in Items)
            {
                if (track.DBId == dbId) return track;
            }
            return null;
        }

        private static string FileTypeDescriptionOf(string extension)
        {
            string ext = (extension ?? string.Empty).TrimStart('.').ToUpperInvariant();
            return ext.Length == 0 ? null : ext + " file";
        }

        public Track FindById(int id)
        {
            foreach (Track track in Items)
            {
                if (track.Id == id) return track;
            }
            return null;
        }
    }

    /// <summary>The playlists of the device; the first is the master playlist.</summary>
    public class PlaylistList : DatabaseList<Playlist>
    {
        public PlaylistList() : base("mhlp") { }

        protected override string ListIdentifier { get { return "mhlp"; } }

        protected override Playlist NewItem() { return new Playlist(); }

        internal void Add(Playlist playlist)
        {
            playlist._iPod = _iPod;
            Items.Add(playlist);
        }

        internal bool Remove(Playlist playlist)
        {
            return !playlist.IsMaster && Items.Remove(playlist);
        }

        /// <summary>Makes a new, empty playlist at the end of the list.</summary>
        public Playlist Add(string name)
        {
            Playlist playlist = new Playlist(name);
            Add(playlist);
            if (_iPod != null)
            {
                _iPod.AddPlaylists.Add(playlist);
            }
            return playlist;
        }

        /// <summary>Removes a playlist (never the master one); with deleteTracks its tracks leave the device too.</summary>
        public void RemovePlaylist(Playlist playlist, bool deleteTracks)
        {
            if (!Remove(playlist))
            {
                return;
            }
            if (_iPod != null)
            {
                _iPod.AddPlaylists.Remove(playlist);
                _iPod.ModPlaylists.Remove(playlist);
                if (deleteTracks && _iPod.Tracks != null)
                {
                    foreach (Track track in new List<Track>(playlist.Tracks))
                    {
                        _iPod.Tracks.Remove(track);
                    }
                }
            }
        }

        public Playlist MasterPlaylist
        {
            get { return GetMasterPlaylist(); }
        }

        /// <summary>The master playlist.</summary>
        internal Playlist GetMasterPlaylist()
        {
            foreach (Playlist playlist in Items)
            {
                if (playlist.IsMaster) return playlist;
            }
            return Items.Count > 0 ? Items[0] : null;
        }

        /// <summary>The playlist of that name (null when there is none).</summary>
        public Playlist this[string name]
        {
            get { return GetPlaylistByName(name); }
        }

        public Playlist GetPlaylistByName(string name)
        {
            foreach (Playlist playlist in Items)
            {
                if (playlist.Name == name) return playlist;
            }
            return null;
        }
    }

    /// <summary>
    /// An entry of the album or artist list: its header (entry id, the database id of a track of
    /// it) and its text records (names), which stay as read unless changed.
    /// </summary>
    public class ListItem : BaseDatabaseElement
    {
        private readonly string _expected;
        private byte[] _fields;
        private readonly List<PodSections.SectionHeader> _records = new List<PodSections.SectionHeader>();

        internal ListItem(string expected, int headerSize)
        {
            _expected = expected;
            InitializeHeader(expected, headerSize, 12);
            _fields = new byte[headerSize - 12];
        }

        internal override void Read(IPod iPod, BinaryReader reader)
        {
            base.Read(iPod, reader);
            _identifier = reader.ReadChars(4);
            _headerSize = reader.ReadInt32();
            ValidateHeader(_expected);
            _sectionSize = reader.ReadInt32();
            _fields = reader.ReadBytes(_headerSize - 12);
            int count = BitConverter.ToInt32(_fields, 0);
            for (int i = 0; i < count; i++)
            {
                PodSections.SectionHeader header = new PodSections.SectionHeader();
                header.Read(iPod, reader);
                int kind = header.GetVersion();
                PodSections.SectionHeader record = kind >= 200 && kind <= 399
                    ? (PodSections.SectionHeader)new SharePodLib.Records.UnicodeDataRecord()
                    : new RawSections.RawSection();
                record.AdoptHeader(header);
                record.Read(iPod, reader);
                _records.Add(record);
            }
        }

        internal override void Write(BinaryWriter writer)
        {
            BitConverter.GetBytes(_records.Count).CopyTo(_fields, 0);
            writer.Write(_identifier);
            writer.Write(_headerSize);
            writer.Write(GetSize());
            writer.Write(_fields);
            foreach (PodSections.SectionHeader record in _records) record.Write(writer);
        }

        internal override int GetSize()
        {
            int size = _headerSize;
            foreach (PodSections.SectionHeader record in _records) size += record.CalculateSize();
            return size;
        }

        /// <summary>Id of the entry, the one the tracks link to.</summary>
        public int Id
        {
            get { return BitConverter.ToInt32(_fields, 16 - 12); }
            internal set { BitConverter.GetBytes(value).CopyTo(_fields, 16 - 12); }
        }

        /// <summary>Database id of a track of the entry (the one whose artwork stands for it).</summary>
        public long DefaultTrackPid
        {
            get { return BitConverter.ToInt64(_fields, 20 - 12); }
            set { BitConverter.GetBytes(value).CopyTo(_fields, 20 - 12); }
        }

        internal string GetText(int kind)
        {
            foreach (PodSections.SectionHeader record in _records)
            {
                SharePodLib.Records.UnicodeDataRecord text = record as SharePodLib.Records.UnicodeDataRecord;
                if (text != null && text.GetVersion() == kind) return text.Data;
            }
            return null;
        }

        internal void SetText(int kind, string value)
        {
            foreach (PodSections.SectionHeader record in _records)
            {
                SharePodLib.Records.UnicodeDataRecord text = record as SharePodLib.Records.UnicodeDataRecord;
                if (text != null && text.GetVersion() == kind)
                {
                    if (string.IsNullOrEmpty(value)) _records.Remove(text); else text.Data = value;
                    return;
                }
            }
            if (!string.IsNullOrEmpty(value)) _records.Add(Track.NewTextRecord(kind, value));
        }
    }

    /// <summary>An album of the album list: its name, artist and album artist.</summary>
    public class AlbumListItem : ListItem
    {
        internal const int AlbumKind = 200, ArtistKind = 201, AlbumArtistKind = 202;

        public AlbumListItem() : base("mhia", 0x58) { }

        public string AlbumName { get { return GetText(AlbumKind); } set { SetText(AlbumKind, value); } }
        public string ArtistName { get { return GetText(ArtistKind); } set { SetText(ArtistKind, value); } }
        public string AlbumArtistName { get { return GetText(AlbumArtistKind); } set { SetText(AlbumArtistKind, value); } }

        public string Name
        {
            get { return AlbumName; }
            set { AlbumName = value; }
        }
    }

    /// <summary>An artist of the artist list.</summary>
    public class ArtistListItem : ListItem
    {
        internal const int ArtistKind = 300;

        public ArtistListItem() : base("mhii", 0x50) { }

        public string ArtistName { get { return GetText(ArtistKind); } set { SetText(ArtistKind, value); } }

        public string Name
        {
            get { return ArtistName; }
            set { ArtistName = value; }
        }
    }

    /// <summary>The album list of the track database: one entry per album name and artist.</summary>
    public class AlbumList : DatabaseList<AlbumListItem>
    {
        public AlbumList(IPod iPod) : base("mhla")
        {
            _iPod = iPod;
        }

        protected override string ListIdentifier { get { return "mhla"; } }

        protected override AlbumListItem NewItem() { return new AlbumListItem(); }

        /// <summary>The entry of the track's album (by album name and artist), or null.</summary>
        public AlbumListItem GetAlbum(Track track)
        {
            foreach (AlbumListItem item in Items)
            {
                if (item.AlbumName == track.Album && item.ArtistName == track.Artist) return item;
            }
            return null;
        }

        /// <summary>Gives the track's album an entry when it has none yet; returns the entry.</summary>
        public AlbumListItem Add(Track track)
        {
            AlbumListItem item = GetAlbum(track);
            if (item != null) return item;
            item = new AlbumListItem();
            int id = 0;
            foreach (AlbumListItem other in Items) id = Math.Max(id, other.Id);
            item.Id = id + 1;
            item.DefaultTrackPid = track.DBId;
            item.AlbumName = track.Album;
            item.ArtistName = track.Artist;
            item.AlbumArtistName = track.AlbumArtist;
            Items.Add(item);
            return item;
        }

        public bool Remove(AlbumListItem item)
        {
            return Items.Remove(item);
        }
    }

    /// <summary>The artist list of the track database.</summary>
    public class ArtistList : DatabaseList<ArtistListItem>
    {
        public ArtistList(IPod iPod) : base("mhli")
        {
            _iPod = iPod;
        }

        protected override string ListIdentifier { get { return "mhli"; } }

        protected override ArtistListItem NewItem() { return new ArtistListItem(); }

        public ArtistListItem GetArtist(Track track)
        {
            foreach (ArtistListItem item in Items)
            {
                if (item.ArtistName == track.Artist) return item;
            }
            return null;
        }

        /// <summary>Gives the track's artist an entry when it has none yet; returns the entry.</summary>
        public ArtistListItem Add(Track track)
        {
            ArtistListItem item = GetArtist(track);
            if (item != null) return item;
            item = new ArtistListItem();
            int id = 0;
            foreach (ArtistListItem other in Items) id = Math.Max(id, other.Id);
            item.Id = id + 1;
            item.DefaultTrackPid = track.DBId;
            item.ArtistName = track.Artist;
            Items.Add(item);
            return item;
        }

        public bool Remove(ArtistListItem item)
        {
            return Items.Remove(item);
        }
    }
}
