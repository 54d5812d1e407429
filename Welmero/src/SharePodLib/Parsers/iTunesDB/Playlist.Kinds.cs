using System;
using System.IO;

namespace SharePodLib.Parsers.iTunesDB
{
    /// <summary>The lists the device keeps itself (movies, ringtones, books ...); None is a user's playlist.</summary>
    public enum DistinguishedKind
    {
        None = 0,
        Movies = 2,
        TVShows = 3,
        Music = 4,
        Audiobooks = 5,
        Ringtones = 6,
        Podcasts = 10,
        VoiceMemos = 14,
        Books = 19,
    }

    public partial class Playlist
    {
        private const int DistinguishedKindOffset = 0x50;

        /// <summary>Id of the playlist as the screens key it.</summary>
        public long Id
        {
            get { return GetId(); }
        }

        /// <summary>Which list of the device's own this is (kept in the header of newer databases).</summary>
        public DistinguishedKind DistinguishedKind
        {
            get { return _headerSize >= DistinguishedKindOffset + 4 ? (DistinguishedKind)BitConverter.ToInt32(_fields, DistinguishedKindOffset - 12) : DistinguishedKind.None; }
            set
            {
                if (_headerSize < DistinguishedKindOffset + 4) return;
                BitConverter.GetBytes((int)value).CopyTo(_fields, DistinguishedKindOffset - 12);
                _isDirty = true;
            }
        }

        public DistinguishedKind Kind
        {
            get { return DistinguishedKind; }
            set { DistinguishedKind = value; }
        }

        public bool IsPodcast
        {
            get { return IsPodcastPlaylist; }
        }

        /// <summary>A playlist the device does not show (the flag after the master flag).</summary>
        public bool IsHide
        {
            get { return _fields[21 - 12] != 0; }
            set { _fields[21 - 12] = (byte)(value ? 1 : 0); _isDirty = true; }
        }

        /// <summary>Takes out the entry of the track whose file has this name; false when none has.</summary>
        public bool Remove(string fileName)
        {
            foreach (Track track in Tracks)
            {
                if (track.FilePath != null && string.Equals(Path.GetFileName(track.FilePath), fileName, StringComparison.OrdinalIgnoreCase))
                {
                    RemoveTrack(track);
                    return true;
                }
            }
            return false;
        }
    }
}
