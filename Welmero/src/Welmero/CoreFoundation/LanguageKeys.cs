namespace Welmero.CoreFoundation
{
    /// <summary>Keys of the language file for the texts of the music import; each key is the name of its constant.</summary>
    public static class Language
    {
        public const string ResacnFolderTitle = "ResacnFolderTitle";
        public const string NoFolder = "NoFolder";
    }

    /// <summary>Marks in the notes of a music folder scan telling why nothing was found.</summary>
    public static class tbNotificationInfo
    {
        public const string NoMusicFolder = "NoMusicFolder";
        public const string NoMusic = "NoMusic";
    }
}
