/*
 * Holds the common header of a database section: an identifier, then header size, section size,
 * version, flags and options as 32-bit values. Read lets the base class read first, then reads
 * these fields and checks them with ValidateHeader; Write recomputes the section size before
 * writing.
 */
using System;

namespace PodSections
{
    class SectionHeader : SharePodLib.Parsers.BaseDatabaseElement
    {
        protected int Version;
        protected int Flags;
        protected int Options;

        internal int GetHeaderSize()
        {
            return _headerSize;
        }

        internal int GetSectionSize()
        {
            return _sectionSize;
        }

        internal int GetFlags()
        {
            return Flags;
        }

        internal int GetOptions()
        {
            return Options;
        }

        public int GetVersion()
        {
            return Version;
        }

        public void SetVersion(int version)
        {
            Version = version;
        }

        internal override void Read(SharePodLib.IPod iPod, System.IO.BinaryReader binaryReader)
        {
            base.Read(iPod, binaryReader);
            _identifier = binaryReader.ReadChars(4);
            _headerSize = binaryReader.ReadInt32();
            ValidateHeader(
                AppResources.StringTable.OGo3BI1tc(
                    210160));
            _sectionSize = binaryReader.ReadInt32();
            Version = binaryReader.ReadInt32();
            Flags = binaryReader.ReadInt32();
            Options = binaryReader.ReadInt32();
        }

        internal override void Write(System.IO.BinaryWriter binaryWriter)
        {
            // The section size always comes from CalculateSize, so a size read earlier is
            // overwritten.
            _sectionSize = CalculateSize();
            binaryWriter.Write(_identifier);
            binaryWriter.Write(_headerSize);
            binaryWriter.Write(_sectionSize);
            binaryWriter.Write(Version);
            binaryWriter.Write(Flags);
            binaryWriter.Write(Options);
        }

        /// <summary>
        /// Takes over a header read on its own (identifier, sizes, version, flags, options), so a
        /// typed record can read its body after it.
        /// </summary>
        internal void AdoptHeader(SectionHeader header)
        {
            _identifier = header._identifier;
            _iPod = header._iPod;
            CopyFrom(header);
        }

        /// <summary>
        /// Copies only the sizes, flags, options and version; the identifier and iPod stay as they
        /// are, which is why AdoptHeader sets them itself.
        /// </summary>
        internal void CopyFrom(SectionHeader source)
        {
            _headerSize = source.GetHeaderSize();
            _sectionSize = source.GetSectionSize();
            Flags = source.GetFlags();
            Options = source.GetOptions();
            Version = source.GetVersion();
        }
    }
}
