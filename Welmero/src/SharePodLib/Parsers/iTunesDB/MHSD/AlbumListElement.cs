/*
 * Holds one album list section of the database. Read runs the base element read and then parses a
 * fresh album list bound to the given iPod. Write hands off to that list, and the size comes from
 * the header chunk.
 */
namespace SharePodLib.Parsers.iTunesDB.MHSD {
    using System.IO;
    using App.Chunks;
    using SharePodLib;
    using SharePodLib.Parsers.iTunesDB;

    internal class AlbumListElement : SharePodLib.Parsers.BaseDatabaseElement {
        private ChunkElement headerChunk;
        private AlbumList albums;
        internal AlbumListElement(ChunkElement header) {
            this.headerChunk = header;
            // Starts with an album list bound to no iPod, so GetAlbums returns an object even
            // before Read.
            this.albums = new AlbumList(null);
        }
        internal override void Read(IPod ipod, BinaryReader reader) {
            base.Read(ipod, reader);
            this.albums = new AlbumList(ipod);
            this.albums.Read(ipod, reader);
        }
        internal override void Write(BinaryWriter writer) {
            this.albums.Write(writer);
        }
        internal override int ComputeSize() {
            // The size comes from the header chunk given at construction, not from the album list.
            return this.headerChunk.GetTotalSize();
        }
        internal AlbumList GetAlbums() {
            return this.albums;
        }
    }
}
