using System;
using System.Drawing;
using System.IO;

namespace Welmero.CoreFoundation
{
    /// <summary>
    /// A song (or ringtone, or video) of the library: its file and its tags. Made from a file it
    /// reads the file's tags; the library database stores and gives back these records.
    /// </summary>
    /// <summary>A song file and its main tags (the part of a song the player and the lists need).</summary>
    public partial class Mp3Info
    {
        public string FilePath { get; set; }
        public string Title { get; set; }
        public string Artist { get; set; }
        public string Album { get; set; }
        public string Genre { get; set; }

        /// <summary>Length in seconds.</summary>
        public int Duration { get; set; }
    }

    public partial class MusicInfo : Mp3Info
    {
        public MusicInfo()
        {
            MusicID = -1;
            MusicCategory = string.Empty;
            MusicFolder = string.Empty;
            Title = string.Empty;
            Artist = string.Empty;
            Album = string.Empty;
            Genre = string.Empty;
            Year = string.Empty;
            LrcPath = string.Empty;
            Lyrics = string.Empty;
            Mp3DNA = string.Empty;
            FileHash = string.Empty;
            Wave = string.Empty;
            MediaKind = Media_Kind.Music;
        }

        /// <summary>The song of the file, with the tags the file holds (title from the file name when it has none).</summary>
        public MusicInfo(string filePath) : this()
        {
            FilePath = filePath ?? string.Empty;
            Reload();
        }

        public int MusicID { get; set; }
        public long GoogleMusicID { get; set; }


        /// <summary>Other names of <see cref="FilePath"/>.</summary>
        public string Path
        {
            get { return FilePath; }
            set { FilePath = value; }
        }
        public string Url
        {
            get { return FilePath; }
            set { FilePath = value; }
        }

        public string FolderPath
        {
            get { return string.IsNullOrEmpty(FilePath) ? string.Empty : System.IO.Path.GetDirectoryName(FilePath); }
        }

        /// <summary>The watched music folder the song was found in.</summary>
        public string MusicFolder { get; set; }

        /// <summary>The category of that folder.</summary>
        public string MusicCategory { get; set; }

        /// <summary>The file's extension, lower case with the dot.</summary>
        public string Ext
        {
            get { return (System.IO.Path.GetExtension(FilePath ?? string.Empty) ?? string.Empty).ToLowerInvariant(); }
        }

        public long FileSize { get; set; }

        /// <summary>Another name of <see cref="FileSize"/>.</summary>
        public long FileLength
        {
            get { return FileSize; }
            set { FileSize = value; }
        }

        private bool? mFileExist;

        /// <summary>Whether the song's file is there: read from the disk unless a list that just found the file set it.</summary>
        public bool FileExist
        {
            get { return mFileExist ?? (!string.IsNullOrEmpty(FilePath) && File.Exists(FilePath)); }
            set { mFileExist = value; }
        }

        public bool FileExistInPlayList { get; set; }
        public DateTime ModifyDate { get; set; }

        public string Year { get; set; }
        public int TrackNumber { get; set; }


        public int VedioWidth { get; set; }
        public int VedioHeight { get; set; }
        public Media_Kind MediaKind { get; set; }

        public bool HasPictures
        {
            get { return AlbumImage.Count > 0; }
        }

        public string LrcPath { get; set; }
        public string Lyrics { get; set; }

        /// <summary>Another name of <see cref="Lyrics"/>.</summary>
        public string Lyric
        {
            get { return Lyrics; }
            set { Lyrics = value; }
        }

        public int PlayCount { get; set; }

        /// <summary>Acoustic fingerprint of the song, for lyric and match look-ups.</summary>
        public string Mp3DNA { get; set; }
        public string FileHash { get; set; }

        /// <summary>Wave outline of the song (uploaded once for the fingerprint service).</summary>
        public string Wave { get; set; }

        public int SerialNumberIndex { get; set; }

        /// <summary>True when a song of a watched folder (not one added by hand).</summary>
        public bool IsMonitorFile { get; set; }

        /// <summary>True when the tags were changed and not yet saved to the file.</summary>
        public bool TagChanged { get; set; }

        private FileSystemWatcher mWatcher;

        /// <summary>The title, or the file's name when the song has none.</summary>
        public string GetTitle()
        {
            if (!string.IsNullOrEmpty(Title))
                return Title;
            return System.IO.Path.GetFileNameWithoutExtension(FilePath ?? string.Empty);
        }

        /// <summary>The genre as the tags hold it.</summary>
        public string GetTagGenere()
        {
            return Genre ?? string.Empty;
        }

        /// <summary>Reads the file's size, date and tags again.</summary>
        public void Reload()
        {
            if (!FileExist)
                return;
            FileInfo fi = new FileInfo(FilePath);
            FileSize = fi.Length;
            ModifyDate = fi.LastWriteTime;
            ReadTags();
            if (string.IsNullOrEmpty(Title))
                Title = System.IO.Path.GetFileNameWithoutExtension(FilePath);
            TagChanged = false;
        }

        /// <summary>Watches the song's file: a change reads the tags again, a removal clears FileExistInPlayList.</summary>
        public void StartMonitor()
        {
            if (mWatcher != null || !FileExist)
                return;
            try
            {
                mWatcher = new FileSystemWatcher(System.IO.Path.GetDirectoryName(FilePath), System.IO.Path.GetFileName(FilePath));
                mWatcher.Changed += (s, e) => Reload();
                mWatcher.Deleted += (s, e) => FileExistInPlayList = false;
                mWatcher.EnableRaisingEvents = true;
            }
            catch (Exception ex)
            {
                Common.Log("MusicInfo.StartMonitor " + FilePath + ": " + ex.Message);
                mWatcher = null;
            }
        }

        /// <summary>Reads the tags of the file (see MusicInfo.Tags.cs).</summary>
        partial void ReadTags();

        public override string ToString()
        {
            return GetTitle();
        }
    }
}
