/*
 * Keeps a track section's body as raw bytes. After the base read, Read takes the section size
 * minus the header size. Write echoes those bytes unchanged, and the reported size is the full
 * section size.
 */
using System.IO;
using SharePodLib;
using SharePodLib.Parsers;
using Database.Elements;

namespace App.Sync.Tracks
{
    internal class TrackHeaderElement : BaseDatabaseElement
    {
        private DatabaseHeaderElement header;
        private byte[] data;

        internal override void Read(IPod ipod, BinaryReader reader)
        {
            base.Read(ipod, reader);
            int length = header.SectionSize() - header.HeaderSize();
            data = reader.ReadBytes(length);
        }

        internal override void Write(BinaryWriter writer)
        {
            writer.Write(data);
        }

        internal override int GetElementSize()
        {
            return header.SectionSize();
        }
    }
}
