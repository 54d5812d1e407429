/*
 * Reads and writes the header of one artwork database section and owns the element that holds that
 * section's body. Read takes the identifier, header size, section size and kind, then calls
 * ReadToHeaderEnd. It then picks a body element by kind and has it read from the same reader, so
 * the body starts where the header ends. Write recomputes the section size from the body before
 * writing the header fields and then the body. Create builds a section in memory without a stream.
 */
using System.IO;
using SharePodLib;

namespace PodHeaders {
    internal class SectionHeader:SharePodLib.Parsers.BaseDatabaseElement {
        protected SectionKind sectionKind;
        protected SharePodLib.Parsers.BaseDatabaseElement content;

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal int GetHeaderSize() {
            return _headerSize;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal int GetSectionSize() {
            return _sectionSize;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal SectionKind GetKind() {
            return sectionKind;
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Read(IPod ipod,BinaryReader reader) {
            // When this check returns false, Read returns before consuming any bytes, leaving
            // every field unset and content null.
            if (!AppResources.StringTable.hCPoKFKsC(1548)) {
            return;
            }
            base.Read(ipod,reader);
            _identifier=reader.ReadChars(4);
            _headerSize=reader.ReadInt32();
            // Validation runs once the identifier and header size are known, before the section
            // size and kind are read.
            ValidateHeader(AppResources.StringTable.OGo3BI1tc(213298));
            _sectionSize=reader.ReadInt32();
            sectionKind=(SectionKind)reader.ReadInt32();
            ReadToHeaderEnd(reader);
            // Unknown and every kind not listed both fall back to PayloadSection, which keeps the
            // body as raw bytes.
            switch (sectionKind) {
            case SectionKind.Artwork: content=new App.Sync.Artwork.ArtworkElement(this);
            break;
            case SectionKind.Unknown: content=new PayloadSections.PayloadSection(this);
            break;
            case SectionKind.Linked: content=new LinkedSection(this);
            break;
            default: content=new PayloadSections.PayloadSection(this);
            break;
            }
            // The body element reads from the reader's current position, which is immediately
            // after the header.
            content.Read(ipod,reader);
        }

        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override void Write(BinaryWriter writer) {
            // The size is refreshed from the body first, so the header written matches the body
            // actually emitted after it.
            _sectionSize=GetContentSize();
            writer.Write(_identifier);
            writer.Write(_headerSize);
            writer.Write(_sectionSize);
            writer.Write((int)sectionKind);
            writer.Write(_unusedHeader);
            content.Write(writer);
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        internal override int GetContentSize() {
            return content.GetContentSize();
        }
        [System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)]
        public SharePodLib.Parsers.BaseDatabaseElement GetContent() {
            return content;
        }

        /// <summary>
        /// A new section of the artwork database: the picture list, the (empty) album list or
        /// the list of picture files.
        /// </summary>
        internal static SectionHeader Create(IPod ipod,SectionKind kind) {
            SectionHeader section=new SectionHeader();
            section._iPod=ipod;
            section.InitializeHeader(AppResources.StringTable.OGo3BI1tc(213298),0x60,16);
            section.sectionKind=kind;
            switch (kind) {
            case SectionKind.Artwork: section.content=new App.Sync.Artwork.ArtworkElement(section);
            break;
            case SectionKind.Linked: section.content=new LinkedSection(section);
            break;
            default:
                // An album list with no albums: identifier, header size, count, rest of header.
                byte[] albums=new byte[0x5C];
                System.Text.Encoding.ASCII.GetBytes("mhla").CopyTo(albums,0);
                // The stored header size equals the buffer length, 0x5C, so the body is this
                // header alone.
                System.BitConverter.GetBytes(0x5C).CopyTo(albums,4);
                section.content=new PayloadSections.PayloadSection(section,albums);
                // 0x60 + 0x5C = 0xBC, which is the same value the Data setter would compute for
                // these bytes.
                section._sectionSize=0x60+albums.Length;
                break;
            }
            // The body is given the same IPod as the section that owns it.
            section.content._iPod=ipod;
            return section;
        }
    }
}
