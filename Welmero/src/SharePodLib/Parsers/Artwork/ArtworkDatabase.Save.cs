namespace SharePodLib.Parsers.Artwork
{
    public partial class ArtworkDatabase
    {
        /// <summary>Writes the artwork database and its thumbnail files to the device now.</summary>
        public void Save()
        {
            if (_iPod != null) _iPod.SaveArtworkNow();
        }
    }
}
