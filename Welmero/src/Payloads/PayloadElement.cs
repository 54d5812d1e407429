/*
 * Holds a section body as raw bytes, so that kinds without a dedicated parser can be read and
 * written back unchanged. Both sizes come from the owning SectionHeader, which must have read its
 * fields first.
 */
namespace Payloads
{
    using SharePodLib.Parsers;
    using System;
    using System.IO;
    using System.Runtime.CompilerServices;
    using Headers;

    class PayloadElement : BaseDatabaseElement
    {
        private SectionHeader header;
        private byte[] data;

        internal PayloadElement(SectionHeader header)
        {
            this.header = header;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Read(SharePodLib.IPod a, BinaryReader r)
        {
            base.Read(a, r);
            // The body length is the section size less the header size, e.g. 120 - 20 = 100 bytes.
            int length = header.SectionSize() - header.HeaderSize();
            if (length < 0)
            {
                throw new InvalidDataException("Section size is smaller than its header size.");
            }
            Stream stream = r.BaseStream;
            // On a seekable stream the length is capped by the bytes left, so a request for 100
            // bytes with only 40 remaining reads 40.
            if (stream.CanSeek)
            {
                long remaining = Math.Max(0L, stream.Length - stream.Position);
                if (length > remaining)
                {
                    length = (int)remaining;
                }
            }
            data = r.ReadBytes(length);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Write(BinaryWriter a)
        {
            a.Write(data);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override int GetSize()
        {
            return header.SectionSize();
        }
    }
}
