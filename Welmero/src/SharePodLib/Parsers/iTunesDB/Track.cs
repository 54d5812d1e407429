using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using ItemReaders;
using PodSections;
using SharePodLib.DataTypes;
using SharePodLib.Records;

namespace SharePodLib.Parsers.iTunesDB
{
    /// <summary>
    /// One track of the track list: a fixed header of numbered fields (kept whole, so fields this
    /// class does not name are written back as read) followed by its records: the texts (title,
    /// location, album, ...) and any other record kind, each read by ElementReader.
    /// </summary>
    public partial class Track : BaseDatabaseElement
    {
        internal const string Identifier = "mhit";
        internal const int NewHeaderSize = 0x184;

        // Text record kinds.
        internal const int TitleKind = 1, LocationKind = 2, AlbumKind = 3, ArtistKind = 4, GenreKind = 5,
            FileTypeKind = 6, CommentKind = 8, ComposerKind = 12, AlbumArtistKind = 22, SortArtistKind = 23;

        private byte[] _fields;
        private readonly List<SectionHeader> _records = new List<SectionHeader>();
        private bool _isDirty;
        private string _filePathOnPC;

        public Track()
        {
            InitializeHeader(Identifier, NewHeaderSize, 12);
            _fields = new byte[NewHeaderSize - 12];
            Visible = 1;
            SetByte(164, 2); // no artwork yet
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
            int count = GetInt(12);
            for (int i = 0; i < count; i++)
            {
                _records.Add(ElementReader.ReadElement(iPod, reader));
            }
        }

        internal override void Write(BinaryWriter writer)
        {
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
            _isDirty = false;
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

        #endregion

        #region Header fields

        private int GetInt(int offset) { return BitConverter.ToInt32(_fields, offset - 12); }
        private uint GetUInt(int offset) { return BitConverter.ToUInt32(_fields, offset - 12); }
        private void SetInt(int offset, int value) { BitConverter.GetBytes(value).CopyTo(_fields, offset - 12); }
        private void SetUInt(int offset, uint value) { BitConverter.GetBytes(value).CopyTo(_fields, offset - 12); }
        private byte GetByte(int offset) { return _fields[offset - 12]; }
        private void SetByte(int offset, byte value) { _fields[offset - 12] = value; }

        private void Change(int offset, int value)
        {
            SetInt(offset, value);
            _isDirty = true;
        }

        /// <summary>Id the playlists use to name this track.</summary>
        public int Id
        {
            get { return GetInt(16); }
            set { Change(16, value); }
        }

        internal int Visible
        {
            get { return GetInt(20); }
            set { SetInt(20, value); }
        }

        public IPodDateTime DateLastModified
        {
            get { return new IPodDateTime(GetUInt(32)); }
            set { SetUInt(32, value == null ? 0 : value.TimeStamp); _isDirty = true; }
        }

        public IPodTrackSize FileSize
        {
            get { return new IPodTrackSize(GetUInt(36)); }
            set { SetUInt(36, value == null ? 0 : (uint)value.ByteCount); _isDirty = true; }
        }

        public IPodTrackLength Length
        {
            get { return new IPodTrackLength(GetInt(40)); }
            set { Change(40, value == null ? 0 : value.MilliSeconds); }
        }

        public int TrackNumber { get { return GetInt(44); } set { Change(44, value); } }
        public int TrackCount { get { return GetInt(48); } set { Change(48, value); } }
        public int Year { get { return GetInt(52); } set { Change(52, value); } }
        public int Bitrate { get { return GetInt(56); } set { Change(56, value); } }

        /// <summary>Sample rate in Hz; the header keeps it times 65536.</summary>
        public int SampleRate
        {
            get { return (int)(GetUInt(60) >> 16); }
            set { SetUInt(60, (uint)value << 16); _isDirty = true; }
        }

        public int VolumeAdjustment { get { return GetInt(64); } set { Change(64, value); } }

        public int PlayCount
        {
            get { return GetInt(80); }
            set { SetInt(84, value); Change(80, value); }
        }

        public IPodDateTime DateLastPlayed
        {
            get { return new IPodDateTime(GetUInt(88)); }
            set { SetUInt(88, value == null ? 0 : value.TimeStamp); _isDirty = true; }
        }

        public int DiscNumber { get { return GetInt(92); } set { Change(92, value); } }
        public int DiscCount { get { return GetInt(96); } set { Change(96, value); } }

        public IPodDateTime DateAdded
        {
            get { return new IPodDateTime(GetUInt(104)); }
            set { SetUInt(104, value == null ? 0 : value.TimeStamp); _isDirty = true; }
        }

        /// <summary>Database id of the track (64 bits), the key the library databases use.</summary>
        public long DBId
        {
            get { return BitConverter.ToInt64(_fields, 112 - 12); }
            set { BitConverter.GetBytes(value).CopyTo(_fields, 112 - 12); BitConverter.GetBytes(value).CopyTo(_fields, 168 - 12); _isDirty = true; }
        }

        public int BPM
        {
            get { return BitConverter.ToInt16(_fields, 122 - 12); }
            set { BitConverter.GetBytes((short)value).CopyTo(_fields, 122 - 12); _isDirty = true; }
        }

        public IPodRating Rating
        {
            get { return new IPodRating(GetByte(31) / 20); }
            set { SetByte(31, value == null ? (byte)0 : value.StoredValue); _isDirty = true; }
        }

        public bool SkipWhenShuffling
        {
            get { return GetByte(165) != 0; }
            set { SetByte(165, (byte)(value ? 1 : 0)); _isDirty = true; }
        }

        public bool RememberPlaybackPosition
        {
            get { return GetByte(166) != 0; }
            set { SetByte(166, (byte)(value ? 1 : 0)); _isDirty = true; }
        }

        public bool HasLyrics
        {
            get { return GetByte(176) != 0; }
            set { SetByte(176, (byte)(value ? 1 : 0)); _isDirty = true; }
        }

        public bool IsPodcast
        {
            get { return MediaType == MediaType.Podcast || MediaType == MediaType.VideoPodcast; }
        }

        public MediaType MediaType
        {
            get { return (MediaType)GetInt(208); }
            set { Change(208, (int)value); }
        }

        /// <summary>Id of the track's picture in the artwork database, 0 for none.</summary>
        public uint ArtworkIdLink
        {
            get { return GetUInt(352); }
            set
            {
                SetUInt(352, value);
                SetByte(164, (byte)(value != 0 ? 1 : 2));
                _isDirty = true;
            }
        }

        public bool HasArtwork
        {
            get { return GetByte(164) == 1; }
        }

        /// <summary>The track's picture in the artwork database, or null.</summary>
        public SharePodLib.Parsers.Artwork.IPodImage Artwork
        {
            get
            {
                if (ArtworkIdLink == 0 || _iPod == null || _iPod.ArtworkDB == null) return null;
                return _iPod.ArtworkDB.FindImage((int)ArtworkIdLink);
            }
        }

        /// <summary>Gives the track a picture (kept in the artwork database).</summary>
        public void SetArtwork(System.Drawing.Image picture)
        {
            _iPod.ArtworkDB.AddArtwork(this, picture);
        }

        /// <summary>Four-character file type of the header ("MP3 "), set from the file's extension.</summary>
        internal void SetFileType(string extension)
        {
            SetUInt(24, (uint)Helpers.GetFileTypeCode(extension));
        }

        #endregion

        #region Texts

        public string Title { get { return GetText(TitleKind); } set { SetText(TitleKind, value); } }
        public string Album { get { return GetText(AlbumKind); } set { SetText(AlbumKind, value); } }
        public string Artist { get { return GetText(ArtistKind); } set { SetText(ArtistKind, value); } }
        public string Genre { get { return GetText(GenreKind); } set { SetText(GenreKind, value); } }
        public string FileTypeDescription { get { return GetText(FileTypeKind); } set { SetText(FileTypeKind, value); } }
        public string Comment { get { return GetText(CommentKind); } set { SetText(CommentKind, value); } }
        public string Composer { get { return GetText(ComposerKind); } set { SetText(ComposerKind, value); } }
        public string AlbumArtist { get { return GetText(AlbumArtistKind); } set { SetText(AlbumArtistKind, value); } }

        /// <summary>Sort artist: the stored one, else the artist.</summary>
        public string SortArtist
        {
            get { return GetText(SortArtistKind) ?? Artist; }
            set { SetText(SortArtistKind, value); }
        }

        /// <summary>
        /// Path of the file on the device ("/iTunes_Control/Music/F01/ABCD.mp3"); the database
        /// keeps it in its ":"-separated form.
        /// </summary>
        public string FilePath
        {
            get { string location = GetText(LocationKind); return location == null ? null : location.Replace(':', '/'); }
            set { SetText(LocationKind, value == null ? null : value.Replace('/', ':')); }
        }

        /// <summary>The file on this computer a new track is copied from; not kept in the database.</summary>
        public string FilePathOnPC
        {
            get { return _filePathOnPC; }
            set { _filePathOnPC = value; }
        }

        public bool IsDirty
        {
            get { return _isDirty; }
            set { _isDirty = value; }
        }

        private UnicodeDataRecord FindText(int kind)
        {
            foreach (SectionHeader record in _records)
            {
                UnicodeDataRecord text = record as UnicodeDataRecord;
                if (text != null && text.GetVersion() == kind)
                {
                    return text;
                }
            }
            return null;
        }

        private string GetText(int kind)
        {
            UnicodeDataRecord text = FindText(kind);
            return text == null ? null : text.Data;
        }

        private void SetText(int kind, string value)
        {
            UnicodeDataRecord text = FindText(kind);
            if (string.IsNullOrEmpty(value))
            {
                if (text != null) _records.Remove(text);
            }
            else if (text == null)
            {
                _records.Add(NewTextRecord(kind, value));
            }
            else
            {
                text.Data = value;
            }
            _isDirty = true;
        }

        /// <summary>A new UTF-16 text record of the given kind, laid out as ElementReader reads it.</summary>
        internal static UnicodeDataRecord NewTextRecord(int kind, string value)
        {
            UnicodeDataRecord text = new UnicodeDataRecord();
            text.InitializeHeader(AppResources.StringTable.OGo3BI1tc(210160), 24, 24);
            text.SetVersion(kind);
            text.SetRecordType(1);
            text.Data = value;
            return text;
        }

        #endregion

        /// <summary>Position of the track in the device's track list (what the index records hold).</summary>
        internal int GetTrackIndex()
        {
            return _iPod == null || _iPod.Tracks == null ? -1 : _iPod.Tracks.IndexOf(this);
        }

        public override string ToString()
        {
            return Artist + " - " + Title;
        }
    }
}
