using System;
using System.IO;
using System.Text;

namespace SharePodLib.Parsers.iTunesDB
{
    /// <summary>The track as the device screens see it: its files on the device and on this computer.</summary>
    public partial class Track
    {
        private string _artworkOnPC = string.Empty;

        private bool _markedMissing;

        /// <summary>
        /// Whether the track's file is there: on the device, or on this computer for a track not
        /// yet sent. A screen that found the file missing sets it false.
        /// </summary>
        public bool IsExist
        {
            set { _markedMissing = !value; }
            get
            {
                if (_markedMissing) return false;
                if (_iPod != null && _iPod.AddTracks.Contains(this))
                {
                    return !string.IsNullOrEmpty(FilePathOnPC) && (File.Exists(FilePathOnPC) || Directory.Exists(FilePathOnPC));
                }
                return _iPod != null && !string.IsNullOrEmpty(FilePath) && _iPod.Device.Exists(_iPod.MobileAfcHandle, FilePath);
            }
        }

        /// <summary>A picture file on this computer waiting to become the track's artwork; empty when none.</summary>
        public string ArworkOnPC
        {
            get { return _artworkOnPC; }
            set { _artworkOnPC = value ?? string.Empty; }
        }

        /// <summary>
        /// Gives the track the picture in a file: systems from 5 on take it through the Airlock
        /// (ArworkOnPC, sent with the sync); older ones keep it in the artwork database.
        /// </summary>
        public void SetArtwork(string pictureFile)
        {
            if (string.IsNullOrEmpty(pictureFile) || !File.Exists(pictureFile)) return;
            if (_iPod != null && _iPod.Device != null && _iPod.Device.VersionNumber >= 500)
            {
                ArworkOnPC = pictureFile;
                return;
            }
            using (System.Drawing.Image picture = System.Drawing.Image.FromFile(pictureFile))
            {
                SetArtwork(picture);
            }
        }

        /// <summary>Where a new track's file waits on the device for the device to file it (newer systems).</summary>
        public string FilePathOnAirlock
        {
            get { return _iPod.Device.iPath.AirlockMedia + Path.GetFileName(FilePath); }
        }

        /// <summary>Where the track's waiting artwork goes on the device, named by the track's database id.</summary>
        public string ArworkOnAirlock
        {
            get { return _iPod.Device.iPath.AirlockMediaArtwork + DBId.ToString("X16") + Path.GetExtension(_artworkOnPC); }
        }

        /// <summary>The lyrics file kept beside the track's file on the device.</summary>
        public string VirtualLyricsLocation
        {
            get { return FilePath == null ? null : Path.ChangeExtension(FilePath, ".lrc"); }
        }

        /// <summary>One line a field: title, artist, album, length, size and file type.</summary>
        public string Details
        {
            get
            {
                StringBuilder text = new StringBuilder();
                text.AppendLine(Title);
                if (!string.IsNullOrEmpty(Artist)) text.AppendLine(Artist);
                if (!string.IsNullOrEmpty(Album)) text.AppendLine(Album);
                text.AppendLine(TimeSpan.FromMilliseconds(Length.MilliSeconds).ToString(@"m\:ss"));
                text.AppendLine(FileSize.ByteCount + " bytes");
                if (!string.IsNullOrEmpty(FileTypeDescription)) text.AppendLine(FileTypeDescription);
                return text.ToString().TrimEnd();
            }
        }

        /// <summary>
        /// Mends a location written without its leading separator, so that it names the file from
        /// the device's root; with save the track is marked changed.
        /// </summary>
        public void FixLocation(bool save)
        {
            string location = GetText(LocationKind);
            if (string.IsNullOrEmpty(location) || location.StartsWith(":")) return;
            SetText(LocationKind, ":" + location.TrimStart('/'));
            if (save && _iPod != null && !_iPod.ModTracks.Contains(this) && !_iPod.AddTracks.Contains(this)) _iPod.ModTracks.Add(this);
        }

        public bool IsVideo
        {
            get { return MediaType == MediaType.Video || MediaType == MediaType.MusicVideo || MediaType == MediaType.TVShow || MediaType == MediaType.VideoPodcast; }
        }

        public bool HasLyric
        {
            get { return HasLyrics; }
            set { HasLyrics = value; }
        }

        public bool IsModify
        {
            get { return IsDirty; }
            set { IsDirty = value; }
        }

        public MediaType MediaKind
        {
            get { return MediaType; }
            set { MediaType = value; }
        }
    }
}
