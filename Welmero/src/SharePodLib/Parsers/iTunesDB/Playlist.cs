using System;
using System.Collections.Generic;
using System.IO;
using ItemReaders;
using PodSections;
using SharePodLib.Records;

namespace SharePodLib.Parsers.iTunesDB
{
    /// <summary>
    /// One entry of a playlist: a track (named by its id), or, in a podcast playlist, a group
    /// that its tracks point to through PodcastGroupParentId.
    /// </summary>
    public class PlaylistItem : BaseDatabaseElement
    {
        internal const string Identifier = "mhip";
        private const int GroupFlag = 0x100;

        private byte[] _fields;
        private readonly List<SectionHeader> _records = new List<SectionHeader>();
        private Track _track;

        public PlaylistItem()
        {
            InitializeHeader(Identifier, 0x4C, 12);
            _fields = new byte[0x4C - 12];
        }

        internal override void Read(IPod iPod, BinaryReader reader)
        {
            base.Read(iPod, reader);
            _identifier = reader.ReadChars(4);
            _headerSize = reader.ReadInt32();
            ValidateHeader(Identifier);
            _sectionSize = reader.ReadInt32();
            _fields = reader.ReadBytes(_headerSize - 12);
            int count = GetInt(12);
            for (int i = 0; i < count; i++)
            {
                _records.Add(ElementReader.ReadElement(iPod, reader));
            }
        }

        internal override void Write(BinaryWriter writer)
        {
            if (_track != null)
            {
                SetInt(24, _track.Id);
            }
            SetInt(12, _records.Count);
            _sectionSize = GetSize();
            writer.Write(_identifier);
            writer.Write(_headerSize);
            writer.Write(_sectionSize);
            writer.Write(_fields);
            foreach (SectionHeader record in _records)
            {
                record.Write(writer);
            }
        }

        internal override int GetSize()
        {
            int size = _headerSize;
            foreach (SectionHeader record in _records)
            {
                size += record.CalculateSize();
            }
            return size;
        }

        private int GetInt(int offset) { return BitConverter.ToInt32(_fields, offset - 12); }
        private void SetInt(int offset, int value) { BitConverter.GetBytes(value).CopyTo(_fields, offset - 12); }

        internal int TrackId
        {
            get { return _track != null ? _track.Id : GetInt(24); }
        }

        /// <summary>The track of this entry, found by id in the device's track list; null for a group.</summary>
        public Track Track
        {
            get
            {
                if (_track == null && !IsPodcastGroup && _iPod != null && _iPod.Tracks != null)
                {
                    _track = _iPod.Tracks.FindById(GetInt(24));
                }
                return _track;
            }
            set
            {
                _track = value;
                SetInt(24, value == null ? 0 : value.Id);
            }
        }

        public bool IsPodcastGroup
        {
            get { return (GetInt(16) & GroupFlag) != 0; }
            set { SetInt(16, value ? GetInt(16) | GroupFlag : GetInt(16) & ~GroupFlag); }
        }

        public int GroupId
        {
            get { return GetInt(20); }
            set { SetInt(20, value); }
        }

        public int PodcastGroupParentId
        {
            get { return GetInt(32); }
            set { SetInt(32, value); }
        }

        /// <summary>Title of a podcast group (the album its episodes share).</summary>
        public string PodcastGroupTitle
        {
            get
            {
                UnicodeDataRecord text = FindTitle();
                return text == null ? null : text.Data;
            }
            set
            {
                UnicodeDataRecord text = FindTitle();
                if (text != null)
                {
                    _records.Remove(text);
                }
                if (value != null)
                {
                    _records.Add(Track.NewTextRecord(Track.TitleKind, value));
                }
            }
        }

        private UnicodeDataRecord FindTitle()
        {
            foreach (SectionHeader record in _records)
            {
                UnicodeDataRecord text = record as UnicodeDataRecord;
                if (text != null && text.GetVersion() == Track.TitleKind)
                {
                    return text;
                }
            }
            return null;
        }
    }

    /// <summary>
    /// A playlist: its header (master flag, podcast flag, id), its records (the name and any
    /// other kind, kept as read) and its entries.
    /// </summary>
    public partial class Playlist : BaseDatabaseElement
    {
        internal const string Identifier = "mhyp";
        private const int NewHeaderSize = 0x6C;

        private byte[] _fields;
        private readonly List<SectionHeader> _records = new List<SectionHeader>();
        private readonly List<PlaylistItem> _items = new List<PlaylistItem>();
        private bool _isDirty;

        public Playlist()
        {
            InitializeHeader(Identifier, NewHeaderSize, 12);
            _fields = new byte[NewHeaderSize - 12];
            SetId(NewId());
            _isDirty = true;
        }

        public Playlist(string name) : this()
        {
            Name = name;
        }

        #region Read and write

        internal override void Read(IPod iPod, BinaryReader reader)
        {
            base.Read(iPod, reader);
            _identifier = reader.ReadChars(4);
            _headerSize = reader.ReadInt32();
            ValidateHeader(Identifier);
            _sectionSize = reader.ReadInt32();
            _fields = reader.ReadBytes(_headerSize - 12);
            int recordCount = GetInt(12);
            int itemCount = GetInt(16);
            for (int i = 0; i < recordCount; i++)
            {
                _records.Add(ElementReader.ReadElement(iPod, reader));
            }
            for (int i = 0; i < itemCount; i++)
            {
                PlaylistItem item = new PlaylistItem();
                item.Read(iPod, reader);
                _items.Add(item);
            }
            _isDirty = false;
        }

        internal override void Write(BinaryWriter writer)
        {
            SetInt(12, _records.Count);
            SetInt(16, _items.Count);
            _sectionSize = GetSize();
            writer.Write(_identifier);
            writer.Write(_headerSize);
            writer.Write(_sectionSize);
            writer.Write(_fields);
            foreach (SectionHeader record in _records)
            {
                record.Write(writer);
            }
            foreach (PlaylistItem item in _items)
            {
                item.Write(writer);
            }
            _isDirty = false;
        }

        internal override int GetSize()
        {
            int size = _headerSize;
            foreach (SectionHeader record in _records)
            {
                size += record.CalculateSize();
            }
            foreach (PlaylistItem item in _items)
            {
                size += item.GetSize();
            }
            return size;
        }

        #endregion

        private int GetInt(int offset) { return BitConverter.ToInt32(_fields, offset - 12); }
        private void SetInt(int offset, int value) { BitConverter.GetBytes(value).CopyTo(_fields, offset - 12); }

        private static long NewId()
        {
            byte[] b = Guid.NewGuid().ToByteArray();
            return BitConverter.ToInt64(b, 0);
        }

        private void SetId(long id)
        {
            BitConverter.GetBytes(id).CopyTo(_fields, 28 - 12);
        }

        #region Properties

        public string Name
        {
            get
            {
                UnicodeDataRecord text = FindName();
                return text == null ? null : text.Data;
            }
            set
            {
                UnicodeDataRecord text = FindName();
                if (text == null)
                {
                    _records.Insert(0, Track.NewTextRecord(Track.TitleKind, value ?? string.Empty));
                }
                else
                {
                    text.Data = value ?? string.Empty;
                }
                _isDirty = true;
            }
        }

        private UnicodeDataRecord FindName()
        {
            foreach (SectionHeader record in _records)
            {
                UnicodeDataRecord text = record as UnicodeDataRecord;
                if (text != null && text.GetVersion() == Track.TitleKind)
                {
                    return text;
                }
            }
            return null;
        }

        /// <summary>The master playlist holds every track of the device.</summary>
        public bool IsMaster
        {
            get { return _fields[20 - 12] == 1; }
            set { _fields[20 - 12] = (byte)(value ? 1 : 0); _isDirty = true; }
        }

        public bool IsPodcastPlaylist
        {
            get { return BitConverter.ToInt16(_fields, 42 - 12) == 1; }
            set { BitConverter.GetBytes((short)(value ? 1 : 0)).CopyTo(_fields, 42 - 12); _isDirty = true; }
        }

        /// <summary>A smart playlist carries rule records (kinds 50 and 51).</summary>
        public bool IsSmartPlaylist
        {
            get
            {
                foreach (SectionHeader record in _records)
                {
                    if (record.GetVersion() == 50 || record.GetVersion() == 51) return true;
                }
                return false;
            }
        }

        /// <summary>The tracks of the playlist's entries, in order (groups are skipped), in a new list.</summary>
        public List<Track> Tracks
        {
            get
            {
                List<Track> tracks = new List<Track>();
                foreach (PlaylistItem item in _items)
                {
                    if (!item.IsPodcastGroup && item.Track != null)
                    {
                        tracks.Add(item.Track);
                    }
                }
                return tracks;
            }
        }

        /// <summary>Track of the entry at index (null for a group entry).</summary>
        public Track this[int index]
        {
            get { return _items[index].Track; }
        }

        public int TrackCount
        {
            get
            {
                int count = 0;
                foreach (Track track in Tracks) count++;
                return count;
            }
        }

        #endregion

        #region Entries

        public bool ContainsTrack(Track track)
        {
            if (track == null) return false;
            foreach (PlaylistItem item in _items)
            {
                if (!item.IsPodcastGroup && item.Track == track) return true;
            }
            return false;
        }

        public void AddTrack(Track track)
        {
            if (track == null || ContainsTrack(track)) return;
            PlaylistItem item = new PlaylistItem();
            item._iPod = _iPod;
            item.Track = track;
            InsertItem(item, -1);
        }

        public void RemoveTrack(Track track)
        {
            for (int i = _items.Count - 1; i >= 0; i--)
            {
                if (!_items[i].IsPodcastGroup && _items[i].Track == track)
                {
                    _items.RemoveAt(i);
                    _isDirty = true;
                }
            }
        }

        /// <summary>Whether the playlist changed since it was read or written.</summary>
        internal bool IsDirty()
        {
            return _isDirty;
        }

        /// <summary>Id of the playlist (64 bits).</summary>
        internal long GetId()
        {
            return BitConverter.ToInt64(_fields, 28 - 12);
        }

        /// <summary>The entries, in order.</summary>
        internal IEnumerable<PlaylistItem> GetItems()
        {
            return _items.ToArray();
        }

        /// <summary>Inserts an entry at a position; -1 appends.</summary>
        internal void InsertItem(PlaylistItem item, int position)
        {
            if (item._iPod == null) item._iPod = _iPod;
            if (position < 0 || position > _items.Count)
            {
                _items.Add(item);
            }
            else
            {
                _items.Insert(position, item);
            }
            _isDirty = true;
        }

        /// <summary>Removes an entry.</summary>
        internal void RemoveItem(PlaylistItem item)
        {
            if (_items.Remove(item))
            {
                _isDirty = true;
            }
        }

        /// <summary>Number of entries (groups included).</summary>
        internal int GetItemCount()
        {
            return _items.Count;
        }

        /// <summary>Entry at index.</summary>
        internal PlaylistItem GetItemAt(int index)
        {
            return _items[index];
        }

        #endregion

        public override string ToString()
        {
            return Name;
        }
    }
}
