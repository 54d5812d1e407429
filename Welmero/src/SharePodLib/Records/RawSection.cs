using System.IO;
using SharePodLib;

namespace RawSections
{
    /// <summary>
    /// A record of a kind this code does not read: its header and its body as raw bytes, written
    /// back unchanged.
    /// </summary>
    internal class RawSection : PodSections.SectionHeader
    {
        private byte[] body = new byte[0];

        internal override void Read(IPod iPod, BinaryReader reader)
        {
            body = reader.ReadBytes(_sectionSize - _headerSize);
        }

        internal override void Write(BinaryWriter writer)
        {
            base.Write(writer);
            writer.Write(body);
        }

        internal override int CalculateSize()
        {
            return _headerSize + body.Length;
        }
    }
}
