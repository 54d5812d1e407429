namespace SharePodLib.Parsers.Artwork
{
    /// <summary>
    /// Values are explicit and non-contiguous (1 is unused; 0x100 is 256). Keep them fixed when
    /// adding members.
    /// </summary>
    public enum pAssetType
    {
        Wallpaper=0,
        PhotoStreamsData=2,
        DCIM=3,
        PhotoData=0x100,
        SMS=0x101,
        // Camera roll pictures live under DCIM, synced ones under PhotoData.
        CameraRoll=DCIM,
        Photo=PhotoData,
    }
}
