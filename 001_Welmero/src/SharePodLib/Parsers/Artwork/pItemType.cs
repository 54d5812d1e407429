namespace SharePodLib.Parsers.Artwork
{
    /// <summary>
    /// Unknown is 0, so default(pItemType) reads as Unknown.
    /// </summary>
    public enum pItemType
    {
        Unknown,
        JPG,
        PNG,
        GIF,
        MOV,
        M4V,
        MP4,
    }
}
