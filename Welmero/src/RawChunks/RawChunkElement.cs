/*
 * Holds a chunk's body as raw bytes. Read takes the chunk's total size minus its header size from
 * the reader, and Write emits those bytes unchanged. GetSize reports the full chunk size,
 * including the header.
 */
using System.IO;
using RawChunks;
using App.Chunks;

namespace RawChunks {
    class RawChunkElement : SharePodLib.Parsers.BaseDatabaseElement {
        ChunkElement chunk;

        byte[] data;

        internal RawChunkElement(ChunkElement chunk) {
            this.chunk = chunk;
        }

        internal override void Read(SharePodLib.IPod iPod, BinaryReader reader) {
            base.Read(iPod, reader);

            int length = chunk.GetTotalSize() - chunk.HeaderSize();

            data = reader.ReadBytes(length);
        }

        internal override void Write(BinaryWriter writer) {
            writer.Write(data);
        }

        internal override int GetSize() {
            return chunk.GetTotalSize();
        }
    }
}
