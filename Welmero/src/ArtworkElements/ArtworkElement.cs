/*
 * Wraps an artwork image list as a database element. Read calls the base read and then has a new
 * ImageList parse itself from the same reader. Write, GetSize and Images all use that list, so
 * Read must run before any of them.
 */
using System.IO;
using ArtworkElements;
using Headers;

namespace ArtworkElements {
    class ArtworkElement : SharePodLib.Parsers.BaseDatabaseElement {
        SectionHeader header;
        SharePodLib.Parsers.Artwork.ImageList imageList;

        internal ArtworkElement(SectionHeader header) {
            this.header = header;
        }
        
        internal override void Read(SharePodLib.IPod iPod, BinaryReader reader) {
            base.Read(iPod, reader);

            imageList = new SharePodLib.Parsers.Artwork.ImageList();

            imageList.Read(iPod, reader);
        }

        internal override void Write(BinaryWriter writer) {
            imageList.Write(writer);
        }

        internal override int GetSize() {
            return header.HeaderSize() + imageList.GetSize();
        }
        
        internal SharePodLib.Parsers.Artwork.ImageList Images() {
            return imageList;
        }
    }
}
