/*
 * Holds a section body as raw bytes: the span between the end of its header and the section size
 * the header records. The owning SectionHeader creates it and supplies both sizes, so Read must
 * run after that header has been read. Write emits the bytes unchanged.
 */
using System.IO;
using SharePodLib;

namespace PayloadSections {
    internal class PayloadSection:SharePodLib.Parsers.BaseDatabaseElement {
        private PodHeaders.SectionHeader header;
        private byte[] data;

        internal PayloadSection(PodHeaders.SectionHeader header) {
            this.header=header;
        }

        /// <summary>A section body made in code, e.g. an empty list of a new database.</summary>
        internal PayloadSection(PodHeaders.SectionHeader header,byte[] data) {
            this.header=header;
            this.data=data;
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Read(IPod ipod,BinaryReader reader) {
            int length;
            base.Read(ipod,reader);
            // The body is whatever the header's sizes leave over. For example, a section size of
            // 0xBC with a header size of 0x60 reads 0x5C bytes.
            length=header.GetSectionSize()-header.GetHeaderSize();
            data=reader.ReadBytes(length);
        }
        /// <summary>The section's bytes; setting them sets the section's size too.</summary>
        internal byte[] Data {
            get { return data; }
            // This keeps _sectionSize equal to the header plus the new bytes, so the size written
            // later matches. A null value throws here when Length is read.
            set { data=value; header._sectionSize=header.GetHeaderSize()+value.Length; }
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Write(BinaryWriter writer) {
            writer.Write(data);
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override int GetPayloadSize() {
            // This is the whole section size taken from the header, header bytes included, not
            // just the length of data.
            return header.GetSectionSize();
        }
    }
}
