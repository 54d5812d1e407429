namespace SharePodLib.Parsers
{
    /// <summary>Kind of a section of the track database (the number after its sizes).</summary>
    public enum ChunkKind
    {
        Tracks = 1,
        Playlists = 2,
        Podcasts = 3,
        Albums = 4,
        Artists = 8,
    }
}

namespace SharePodLib
{
    /// <summary>Kind of a section of the artwork database.</summary>
    public enum SectionKind
    {
        Artwork = 1,
        Unknown = 2,
        Linked = 3,
    }
}

namespace SharePodLib.Parsers
{
    /// <summary>Text encoding of an encoded text section.</summary>
    public enum EncodingKind
    {
        ASCII = 0,
        UTF8 = 1,
        UTF16 = 2,
    }
}

namespace SharePodLib.Parsers.iTunesDB
{
    /// <summary>Media type of a track, as the track header stores it.</summary>
    public enum MediaType
    {
        Audio = 1,
        Music = 1,
        Video = 2,
        Podcast = 4,
        VideoPodcast = 6,
        AudioBook = 8,
        Book = 8,
        MusicVideo = 0x20,
        TVShow = 0x40,
        Ringtone = 0x4000,
        iPhoneRingtone = 0x4000,
        iTunesU = 0x10000,
        eBook = 0x200000,
        PDFBook = 0x400000,
        /// <summary>An e-book (the name the book screens use).</summary>
        Books = eBook,
        /// <summary>Not a track's type: a playlist node of the media tree.</summary>
        Playlist = 0x1000000,
        // The names the media page gives kinds and its tree's categories.
        Movie = Video,
        PDFBooks = PDFBook,
        MusicTVShow = MusicVideo | TVShow,
        iTunesUVideo = eBook | Video,
        /// <summary>A voice memo (not part of the database: read from the recordings).</summary>
        VoiceMemo = 0x100001,
        /// <summary>The playlists' category: songs of any list.</summary>
        Playlists = Playlist,
        AllAudio = Playlist,
        /// <summary>Categories of files the page lists apart from the database's kinds.</summary>
        Applications = 0x2000000,
        StallMusic = 0x4000000,
        StallAudioBook = 0x8000000,
        /// <summary>A home video (the database's kind for a user's own film).</summary>
        HomeVideo = 0x2000,
        // The names the other version's media screens give the kinds above.
        Undefined = 0,
        None = Undefined,
        MediaNone = Undefined,
        Application = Applications,
        PDF = PDFBook,
        Podcasts = Podcast,
        PodcastAudio = Podcast,
        PodcastVideo = VideoPodcast,
        PodcastsVideo = VideoPodcast,
        MusicVideoTVShow = MusicTVShow,
        Generic_iTunesU = iTunesU,
        VoiceMemos = VoiceMemo,
        MediaVoiceMemos = VoiceMemo,
        MediaAudio = Audio,
        MediaBook = Book,
        MediaRingtone = Ringtone,
        MediaPodcast = Podcast,
        MediaVideoPodcast = VideoPodcast,
        MediaAudiobook = AudioBook,
        MediaMusicVideo = MusicVideo,
        MediaTVShow = TVShow,
        MediaITunesUVideo = iTunesUVideo,
        // The other version's media page: Genius mixes are songs, All its node of every kind, Photo its photo node.
        Genius = Audio,
        All = Undefined,
        Photo = 0x10000000,
    }
}

namespace SharePodLib.Parsers.iTunesDB
{
    /// <summary>The media kinds the screens sort tracks by (values of MediaType).</summary>
    public enum MediaKinds
    {
        Audio = MediaType.Audio,
        Movie = MediaType.Video,
        Podcast = MediaType.Podcast,
        Ringtone = MediaType.Ringtone,
    }
}

namespace SharePodLib.Parsers
{
    /// <summary>The media lists of the media screens: on this computer and on the device.</summary>
    public enum MediaKey
    {
        None,
        MusicLocal,
        MusicDevice,
        Video,
        Podcast,
        Ringtone,
        RingtoneLocal,
        EBook,
        Temp,
    }
}

namespace SharePodLib.Parsers.iTunesCDB
{
    /// <summary>Picture sizes of the artwork database by their format ids.</summary>
    public enum FormatID
    {
        /// <summary>The largest album artwork size.</summary>
        AlbumArtwork = 3005,
        Large = AlbumArtwork,
    }
}

namespace SharePodLib
{
    /// <summary>Steps of a media sync that its events report.</summary>
    public enum SyncAction
    {
        Add,
        Delete,
        Convert,
        Copy,
        SaveToDB,
        Process,
        Complete,
        Finish,
    }

    /// <summary>A media sync step, with the file it is at.</summary>
    public partial class SyncMediaEventArgs : System.EventArgs
    {
        public SyncMediaEventArgs(SyncAction action, string fileName)
        {
            Action = action;
            FileName = fileName;
        }

        public SyncAction Action { get; private set; }
        public string FileName { get; private set; }
    }
}
