/*
 * Holds an artwork section as an ImageList. Read lets the base class consume its part, then parses
 * the list from the same reader. Write emits only the list, while the reported size adds the
 * section header's size to the list's size.
 */
using System.IO;
using SharePodLib;
using SharePodLib.Parsers;
using PodHeaders;

namespace App.Sync.Artwork
{
    internal class ArtworkElement : BaseDatabaseElement
    {
        private SectionHeader header;
        private SharePodLib.Parsers.Artwork.ImageList imageList;

        /// <summary>
        /// Starts with an empty list so GetArtwork and GetElementSize work before any Read.
        /// </summary>
        internal ArtworkElement(SectionHeader header)
        {
            this.header = header;
            this.imageList = new SharePodLib.Parsers.Artwork.ImageList();
        }

        internal override void Read(IPod ipod, BinaryReader reader)
        {
            base.Read(ipod, reader);
            imageList = new SharePodLib.Parsers.Artwork.ImageList();
            imageList.Read(ipod, reader);
        }

        internal override void Write(BinaryWriter writer)
        {
            imageList.Write(writer);
        }

        internal override int GetElementSize()
        {
            return this.header.GetHeaderSize() + imageList.GetElementSize();
        }

        internal SharePodLib.Parsers.Artwork.ImageList GetArtwork()
        {
            return imageList;
        }
    }
}
