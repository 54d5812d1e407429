/*
 * Parses and rebuilds one database section: a header holding a four-character identifier, header
 * size, section size and kind, followed by a child element chosen by that kind. Read fills the
 * header, moves to its end, then hands the same reader to the child for the body. Write takes the
 * section size from the child and writes the fields in the order Read consumed them, so a child
 * must already exist.
 */
namespace Headers
{
    using SharePodLib.Parsers;
    using System.IO;
    using System.Runtime.CompilerServices;
    using ArtworkElements;
    using Payloads;
    using ResourceStrings;

    internal class SectionHeader : BaseDatabaseElement
    {
        protected SectionKind sectionKind;
        protected BaseDatabaseElement childElement;

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal int HeaderSize()
        {
            return _headerSize;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal int SectionSize()
        {
            return _sectionSize;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal SectionKind Kind()
        {
            return sectionKind;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Read(SharePodLib.IPod a, BinaryReader r)
        {
            if (StringLookup.dnh(3444))
            {
                return;
            }
            base.Read(a, r);
            _identifier = r.ReadChars(4);
            _headerSize = r.ReadInt32();
            ValidateHeader(StringLookup.p18xvyBBA(343162));
            _sectionSize = r.ReadInt32();
            sectionKind = (SectionKind)r.ReadInt32();
            ReadToHeaderEnd(r);
            // Artwork, Table and Footer get their own child types. Any other kind value, including
            // an unknown number cast from the file, falls back to PayloadElement, which keeps the
            // body as raw bytes.
            switch (sectionKind)
            {
                case SectionKind.Artwork:
                    childElement = new ArtworkElement(this);
                    break;

                case SectionKind.Table:
                    childElement = new TableSection(this);
                    break;

                case SectionKind.Footer:
                    childElement = new FooterSection(this);
                    break;

                default:
                    childElement = new PayloadElement(this);
                    break;
            }
            childElement.Read(a, r);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Write(BinaryWriter a)
        {
            // The header takes its size from the child. For a PayloadElement child that size is
            // this header's own section size, so a value that was read is written back unchanged.
            _sectionSize = GetSize();
            a.Write(_identifier);
            a.Write(_headerSize);
            a.Write(_sectionSize);
            a.Write((int)sectionKind);
            a.Write(_unusedHeader);
            childElement.Write(a);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override int GetSize()
        {
            return childElement.GetSize();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public BaseDatabaseElement GetChildElement()
        {
            return childElement;
        }
    }
}
