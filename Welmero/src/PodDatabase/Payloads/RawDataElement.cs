/*
 * Keeps a section's body as opaque bytes: Read fills the base fields and then takes the bytes
 * after the header, and Write emits them unchanged.
 */
using SharePodLib.Parsers;
using System.IO;
using Database.Elements;

namespace PodDatabase.Payloads
{
    class RawDataElement : BaseDatabaseElement
    {
        private DatabaseHeaderElement _header;
        private byte[] _data;
        internal override void Read(SharePodLib.IPod iPod, BinaryReader reader)
        {
            base.Read(iPod, reader);
            // The body runs from the header's end to the section's end: a 100-byte section with a
            // 12-byte header leaves 88 bytes.
            int length = _header.SectionSize() - _header.HeaderSize();
            _data = reader.ReadBytes(length);
        }

        internal override void Write(BinaryWriter writer)
        {
            writer.Write(_data);
        }

        internal override int ComputeSize()
        {
            return _header.SectionSize();
        }

    }
}
