using SharePodLib.Parsers.iTunesDB;

namespace SharePodLib
{
    /// <summary>
    /// What is known of a media file before it becomes a track of the device: its path on this
    /// computer and the tags read from it. TrackList.Add turns it into a Track.
    /// </summary>
    public class NewTrack
    {
        /// <summary>The file on this computer.</summary>
        public string FilePath;
        public MediaType MediaType = MediaType.Audio;
        public bool IsVideo;
        public string Title;
        public string Artist;
        public string AlbumArtist;
        public string Album;
        public string Composer;
        public string Comments;
        public string Genre;
        public int Year;
        public int TrackNumber;
        public int AlbumTrackCount;
        public int DiscNumber;
        public int TotalDiscCount;
        public bool HasLyrics;
        public int Bitrate;
        public int SampleRate;
        /// <summary>Length in milliseconds.</summary>
        public int Length;
        /// <summary>Picture size of a video.</summary>
        public int Width;
        public int Height;
        /// <summary>A picture file for the track's artwork, if any.</summary>
        public string ArtworkFile;
        /// <summary>Set by whoever builds the track to skip the file.</summary>
        public bool Cancel;
    }
}
