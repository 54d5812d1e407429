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
        /// <summary>A protected (DRM) item: kept by the phone, shown by its thumbnail.</summary>
        Drm,
        // The names the photo screens give the same kinds.
        Photo = JPG,
        Video = MOV,
    }
}
