using System.Collections.Generic;
using System.Drawing;
using SharePodLib.Parsers.iTunesDB;

namespace SharePodLib.Parsers.Artwork
{
    public partial class ArtworkDatabase
    {
        /// <summary>Drops the pictures no track of the library links to any more (their tracks are gone).</summary>
        public void CheckExist()
        {
            if (Images == null || _iPod == null || _iPod.Tracks == null) return;
            HashSet<uint> linked = new HashSet<uint>();
            foreach (Track track in _iPod.Tracks)
            {
                if (track.ArtworkIdLink != 0) linked.Add(track.ArtworkIdLink);
            }
            Images.Images.RemoveAll(image => !linked.Contains((uint)image.CorrelationID));
        }

        /// <summary>The picture of an artwork (by its id) in one of its sizes; the largest size it has when it lacks that one.</summary>
        public Image GetArtwork(int correlationId, SharePodLib.Parsers.iTunesCDB.FormatID formatId)
        {
            IPodImage image = FindImage(correlationId);
            if (image == null) return null;
            foreach (IPodImageFormat format in image.Formats)
            {
                if (format.FormatId == (uint)formatId) return format.GetBitmap();
            }
            IPodImageFormat largest = image.GetLargestFormat();
            return largest == null ? null : largest.GetBitmap();
        }
    }
}
