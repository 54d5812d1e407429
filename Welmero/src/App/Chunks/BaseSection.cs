/*
 * Reads and writes a chunk header made of a four-character identifier followed by header size,
 * section size, chunk id, offset and flags, in that order on both paths. Read fills these fields
 * after the base element's own read, and Write emits them in the same sequence, so a written
 * header reads back field for field. The static helpers take plain objects and cast them, so
 * passing any other type throws InvalidCastException.
 */
using System;
using System.IO;

namespace App.Chunks
{
    class ChunkHeader : SharePodLib.Parsers.BaseDatabaseElement
    {
        protected int ChunkId;

        protected int Offset;
        protected int Flags;

        public int GetChunkId()
        {
            return ChunkId;
        }

        public void SetChunkId(int value)
        {
            ChunkId = value;
        }

        internal int GetHeaderSize()
        {
            return _headerSize;
        }

        internal int GetSectionSize()
        {
            return _sectionSize;
        }

        internal int GetOffset()
        {
            return Offset;
        }

        internal int GetFlags()
        {
            return Flags;
        }

        internal override void Read(SharePodLib.IPod pod, System.IO.BinaryReader stream)
        {
            base.Read(pod, stream);

            _identifier = stream.ReadChars(4);
            _headerSize = stream.ReadInt32();
            // The identifier and header size have already been consumed when this check runs, and
            // the remaining four fields are read only if ValidateHeader returns without throwing.
            ValidateHeader(ResourceStrings.StringLookup.p18xvyBBA(339132));

            _sectionSize = stream.ReadInt32();
            ChunkId = stream.ReadInt32();
            Offset = stream.ReadInt32();
            Flags = stream.ReadInt32();
        }

        internal override void Write(System.IO.BinaryWriter stream)
        {
            // The section size is recomputed here from the element's GetSize, so the value stored
            // by Read or CopyFrom is replaced before writing.
            _sectionSize = ComputeSectionSize(this);

            WriteIdentifier(stream, _identifier);
            stream.Write(_headerSize);
            stream.Write(_sectionSize);
            stream.Write(ChunkId);
            stream.Write(Offset);
            WriteFlags(stream, Flags);
        }

        internal void CopyFrom(ChunkHeader source)
        {
            _headerSize = source.GetHeaderSize();
            _sectionSize = source.GetSectionSize();
            Offset = GetOffsetOf(source);
            Flags = GetFlagsOf(source);
            ChunkId = source.GetChunkId();
        }

        internal static int ComputeSectionSize(System.Object element)
        {
            return ((SharePodLib.Parsers.BaseDatabaseElement) element).GetSize();
        }

        internal static void WriteIdentifier(System.Object writer, System.Object identifier)
        {
            ((System.IO.BinaryWriter) writer).Write((char[]) identifier);
        }

        internal static void WriteFlags(System.Object writer, int flags)
        {
            ((System.IO.BinaryWriter) writer).Write(flags);
        }

        internal static int GetOffsetOf(System.Object header)
        {
            return ((ChunkHeader) header).GetOffset();
        }

        internal static int GetFlagsOf(System.Object header)
        {
            return ((ChunkHeader) header).GetFlags();
        }
    }
}
