using System;
using System.Collections.Generic;
using System.IO;

namespace Welmero.CoreFoundation
{
    /// <summary>Which list a song is looked up in.</summary>
    public enum MusicState
    {
        All = 0,
        Normal = 1,
        List = 2,
        Play = 3,
        Music = 4,
        Temp = 5,
        Enabled = 6,
        Unknown = 7
    }

    /// <summary>Whether a song's file is there.</summary>
    public enum FileState
    {
        Normal = 0,
        Exist = 1,
        Exists = Exist,
        NotExist = 2,
        Downloaded = 3
    }

    /// <summary>Whether a song is in the library (its play list) and what else it is.</summary>
    public enum PlaylistState
    {
        All = -1,
        Normal = 0,
        InPlayList = 1,
        Ringtone = 2,
        NoneRingtone = 3,
        tTrace_Delete_Library = 10
    }

    public enum Media_Kind
    {
        All = 0,
        Music = 1,
        Ringtone = 2,
        Video = 3
    }

    /// <summary>Keys of the database's own settings.</summary>
    public enum DBInfoKey
    {
        Version = 0,
        NotShowGuid = 1,
        WeatherCityName = 2
    }

    /// <summary>How a music folder is watched.</summary>
    public enum MonitorState
    {
        NoMonitor = 0,
        Monitor = 1,
        Monitoring = 2,
        Creating = 3,
        Show = 4,
        SearchResult = 5
    }

    public enum WebMatchResultState
    {
        Unmatched = 0,
        Matched = 1
    }

    /// <summary>A music folder of the library and the songs found in it.</summary>
    public class FolderInfo
    {
        public FolderInfo()
        {
            SongList = new List<string>();
            Category = string.Empty;
            MusicFolder = string.Empty;
        }

        public FolderInfo(string musicFolder) : this()
        {
            MusicFolder = musicFolder ?? string.Empty;
        }

        public FolderInfo(string category, string musicFolder) : this(musicFolder)
        {
            Category = category ?? string.Empty;
        }

        /// <summary>A folder that is not watched: the category is the folder's name.</summary>
        public static FolderInfo CreateOtherFolderInfo(string musicFolder)
        {
            FolderInfo info = new FolderInfo(musicFolder);
            info.Category = Path.GetFileName((musicFolder ?? string.Empty).TrimEnd('\\', '/'));
            info.MonitorState = MonitorState.NoMonitor;
            return info;
        }

        public string MusicFolder { get; set; }
        public string Category { get; set; }
        public MonitorState MonitorState { get; set; }
        public List<string> SongList { get; private set; }
        public bool IsMonitorFile { get; set; }

        public override string ToString()
        {
            return MusicFolder;
        }
    }

    /// <summary>One play of a song, for the play statistics.</summary>
    public class PlayNote
    {
        public string DNA { get; set; }
        public string Title { get; set; }
        public string Artist { get; set; }
        public string Album { get; set; }
        public string Genre { get; set; }
        public int Duration { get; set; }
        public int PlayDuration { get; set; }
        public DateTime PlayDate { get; set; }
    }

    /// <summary>What the music site matched a song with.</summary>
    public class WebMatchInfo
    {
        public string FilePath { get; set; }
        public long MusicId { get; set; }
        public long SingerId { get; set; }
        public long AlbumId { get; set; }
        public long AlbumTempId { get; set; }
        public WebMatchResultState WebMatchResultState { get; set; }
        public DateTime UpdateTime { get; set; }
    }
}
