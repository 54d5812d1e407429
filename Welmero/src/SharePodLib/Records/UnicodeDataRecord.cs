/*
 * Holds a text section whose body is four 32-bit fields and then UTF-16 little-endian text,
 * followed by any leftover bytes. Read takes the text length from the second field and keeps any
 * bytes left before the section end as padding. Write outputs the same layout, taking the length
 * from the current text instead of the value read. That lets Data be changed before writing, and
 * CalculateSize counts the same parts, so its total matches what Write emits.
 */
using System;
using System.Runtime.CompilerServices;
using System.Text;
using SharePodLib;
using SharePodLib.Parsers;
using System.IO;
using PodTextSections;

namespace SharePodLib.Records
{
    class UnicodeDataRecord : TextSectionBase
    {
        private int dataLength;
        private int unknown1;
        private int unknown2;
        private string data;
        private byte[] padding;
        protected int recordType;

        public override string Data
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get
            {
                // Holds the decoded text, or null if Read has not run and no value has been set.
                return data;
            }
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                data = value;
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public int GetRecordType()
        {
            return this.recordType;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void SetRecordType(int type)
        {
            this.recordType = type;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Read(IPod pod, BinaryReader br)
        {
            // These four Int32 reads make up the 16-byte fixed body that the size sums below
            // include.
            this.recordType = ReadInt32(br);
            this.dataLength = ReadInt32(br);
            this.unknown1 = ReadInt32(br);
            this.unknown2 = ReadInt32(br);

            byte[] bytes = (byte[])ReadBytes(br, this.dataLength);
            // Encoding.Unicode is UTF-16 little-endian, so each ordinary character takes 2 bytes
            // of dataLength.
            this.data = (string)DecodeUnicode(Encoding.Unicode, bytes);

            // For a 100-byte section with a 24-byte header and 40 text bytes, 100 - (40 + 24 + 16)
            // leaves 20 bytes of padding.
            int remaining = this._sectionSize - (this.dataLength + this._headerSize + 16);
            // When nothing is left, padding stays null and Write adds nothing after the text.
            if (remaining > 0)
            {
                this.padding = (byte[])ReadBytes(br, remaining);
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Write(BinaryWriter writer)
        {
            base.Write(writer);

            // A null Data is written as a zero length with no text bytes.
            byte[] bytes = new byte[0];
            if (this.data != null)
            {
                bytes = (byte[])EncodeUnicode(GetUnicodeEncoding(), this.data);
            }

            writer.Write(this.recordType);
            // The length comes from the encoded text, so a changed Data writes its new byte count
            // and not the dataLength read earlier.
            WriteInt32(writer, bytes.Length);
            writer.Write(this.unknown1);
            writer.Write(this.unknown2);
            WriteBytes(writer, bytes);

            // Padding read from the source is written back unchanged, so the section keeps its
            // original trailing bytes.
            if (this.padding != null)
            {
                writer.Write(this.padding);
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override int CalculateSize()
        {
            int size = this._headerSize;
            if (this.data != null)
            {
                // GetByteCount gives the same count as the GetBytes call in Write, so the size
                // matches the bytes written.
                size = size + ((Encoding)GetUnicodeEncoding()).GetByteCount(this.data);
            }
            // Covers the type, length and two unknown fields, which are always written even when
            // Data is null.
            size = size + 16;
            if (this.padding != null)
            {
                // Dimension 0 of a one-dimensional byte array is simply its length.
                size = size + GetArrayLength(this.padding, 0);
            }
            return size;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int ReadInt32(object reader)
        {
            return ((BinaryReader)reader).ReadInt32();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ReadBytes(object reader, int count)
        {
            return ((BinaryReader)reader).ReadBytes((int)count);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object DecodeUnicode(object encoding, object bytes)
        {
            return ((Encoding)encoding).GetString((byte[])bytes);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetUnicodeEncoding()
        {
            return Encoding.Unicode;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object EncodeUnicode(object encoding, object text)
        {
            return ((Encoding)encoding).GetBytes((string)text);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void WriteInt32(object writer, int value)
        {
            ((BinaryWriter)writer).Write((int)value);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void WriteBytes(object writer, object bytes)
        {
            ((BinaryWriter)writer).Write((byte[])bytes);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int GetArrayLength(object array, int dimension)
        {
            // Casts to Array, so any array type works, and a dimension other than 0 throws for the
            // one-dimensional padding array.
            return ((Array)array).GetLength((int)dimension);
        }
    }
}
