namespace SharePodLib.Parsers.iTunesDB.MHSD {
    using System.IO;
    using App.Chunks;
    using SharePodLib;
    using SharePodLib.Parsers.iTunesDB;

    /// <summary>
    /// Content of the tracks section: the track list, read right after the section's header.
    /// </summary>
    internal class HeaderElement : SharePodLib.Parsers.BaseDatabaseElement {
        private ChunkElement headerChunk;
        private TrackList tracks;

        internal HeaderElement(ChunkElement header) {
            this.headerChunk = header;
            this.tracks = new TrackList();
        }

        internal override void Read(IPod ipod, BinaryReader reader) {
            base.Read(ipod, reader);
            this.tracks = new TrackList();
            this.tracks.Read(ipod, reader);
        }

        internal override void Write(BinaryWriter writer) {
            this.tracks.Write(writer);
        }

        internal override int ComputeSize() {
            return this.headerChunk.HeaderSize() + this.tracks.GetSize();
        }

        internal TrackList GetTracks() {
            return this.tracks;
        }
    }
}
