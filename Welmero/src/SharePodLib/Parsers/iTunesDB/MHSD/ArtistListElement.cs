/*
 * Holds one artist list section of the database. Read runs the base element read and then parses a
 * fresh artist list bound to the given iPod. Write hands off to that list, and the size comes from
 * the header chunk.
 */
namespace SharePodLib.Parsers.iTunesDB.MHSD {
    using System.IO;
    using App.Chunks;
    using SharePodLib;
    using SharePodLib.Parsers.iTunesDB;

    internal class ArtistListElement : SharePodLib.Parsers.BaseDatabaseElement {
        private ChunkElement headerChunk;
        private ArtistList artists;
        internal ArtistListElement(ChunkElement header) {
            this.headerChunk = header;
            // Starts with an artist list bound to no iPod, so GetArtists returns an object even
            // before Read.
            this.artists = new ArtistList(null);
        }
        internal override void Read(IPod ipod, BinaryReader reader) {
            base.Read(ipod, reader);
            this.artists = new ArtistList(ipod);
            this.artists.Read(ipod, reader);
        }

        internal override void Write(BinaryWriter writer) {
            this.artists.Write(writer);
        }
        /// <summary>
        /// The size comes from the header chunk given at construction, not from the artist list.
        /// </summary>
        internal override int ComputeSize() {
            return this.headerChunk.GetTotalSize();
        }
        internal ArtistList GetArtists() {
            return this.artists;
        }
    }
}
