using System.IO;
using IPodArtworkSync;
using SharePodLib;

namespace PodHeaders
{
    /// <summary>
    /// Content of the artwork database's file section: the list of picture files (one entry per
    /// picture format), read right after the section's header.
    /// </summary>
    internal class LinkedSection : SharePodLib.Parsers.BaseDatabaseElement
    {
        private readonly SectionHeader header;
        private ArtworkList files;

        internal LinkedSection(SectionHeader header)
        {
            this.header = header;
            this.files = new ArtworkList();
        }

        internal override void Read(IPod ipod, BinaryReader reader)
        {
            base.Read(ipod, reader);
            files = new ArtworkList();
            files.Read(ipod, reader);
        }

        internal override void Write(BinaryWriter writer)
        {
            files.Write(writer);
        }

        internal override int GetElementSize()
        {
            return header.GetHeaderSize() + files.CalculateSize();
        }

        internal ArtworkList GetFiles()
        {
            return files;
        }
    }
}
