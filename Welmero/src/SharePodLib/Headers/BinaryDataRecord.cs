/*
 * Reads and writes a section body made of a 4-byte index followed by a key that fills the rest of
 * the section. Read takes the key length from the section size minus the header size and the
 * index. Write and CalculateSize emit and count the same layout, so a record written with a key
 * reads back with a key of the same length. CreateEmptyKey supplies a zeroed key for a new record.
 */
using System.Runtime.CompilerServices;
using SharePodLib;
using SharePodLib.Parsers;
using System.IO;
using PodSections;

namespace SharePodLib.Headers
{
    class BinaryDataRecord : SectionHeader
    {
        private byte[] key;
        protected int index;

        [MethodImpl(MethodImplOptions.NoInlining)]
        public int GetHeaderSize()
        {
            // Returns the index field that Read and SetIndex fill, not the header size.
            return this.index;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SetIndex(int value)
        {
            this.index = value;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Read(IPod pod, BinaryReader br)
        {
            // A section no larger than its header has no body, so index and key keep their current
            // values, which are 0 and null on a fresh object.
            if (this._sectionSize == this._headerSize)
            {
                return;
            }

            this.index = ReadIndex(br);
            // For a 40-byte section with a 20-byte header, 40 - (20 + 4) gives a 16-byte key.
            this.key = (byte[])ReadKey(br, this._sectionSize - (this._headerSize + 4));
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void CreateEmptyKey()
        {
            // Sixteen zero bytes, which makes CalculateSize report header + 20.
            this.key = new byte[16];
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int ReadIndex(object reader)
        {
            return ((BinaryReader)reader).ReadInt32();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ReadKey(object reader, int count)
        {
            return ((BinaryReader)reader).ReadBytes((int)count);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static long GetStreamPosition(object stream)
        {
            return ((Stream)stream).Position;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void WriteIndex(object writer, int value)
        {
            ((BinaryWriter)writer).Write((int)value);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void WriteKey(object writer, object bytes)
        {
            ((BinaryWriter)writer).Write((byte[])bytes);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Write(BinaryWriter writer)
        {
            // The base header goes first, and the index and key follow in the order Read expects.
            base.Write(writer);

            WriteIndex(writer, this.index);
            // With a null key only the index is written, and a later Read then finds a zero-length
            // key.
            if (this.key != null)
            {
                WriteKey(writer, key);
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override int CalculateSize()
        {
            // The 4 is the index, which is always written even when there is no key.
            int size = this._headerSize + 4;
            if (this.key != null)
            {
                size = size + this.key.Length;
            }
            return size;
        }
    }
}
