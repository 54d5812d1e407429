namespace Welmero.CoreFoundation
{
    /// <summary>Names of the player's own lists: what the resource center plays (songs and single resources).</summary>
    public static class PlaylistName
    {
        public const string MyMusic = "MyMusic";
        public const string MyResource = "MyResource";
    }
}
