/*
 * Models an artwork list section that holds a header and an ordered run of child section records.
 * Read parses the header fields, then reads as many children as the stored count says. Write
 * refreshes the section size, then writes the header and each child in list order. AddImageEntry
 * appends a child built from an image format, and Write counts it because it writes the live list
 * count.
 */
using System.Collections.Generic;
using System.Runtime.CompilerServices;
using SharePodLib;
using SharePodLib.Parsers;
using SharePodLib.Parsers.Artwork;
using DatabaseSections;

namespace IPodArtworkSync
{
    internal class ArtworkList : BaseDatabaseElement
    {
        private List<SectionHeader> _entries = new List<SectionHeader>();

        public ArtworkList()
        {
            InitializeHeader(ResourceStrings.StringLookup.p18xvyBBA(389884), 0x5C, 12);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Read(IPod ipod, System.IO.BinaryReader reader)
        {
            base.Read(ipod, reader);
            _identifier = reader.ReadChars(4);
            _headerSize = reader.ReadInt32();
            ValidateHeader(ResourceStrings.StringLookup.p18xvyBBA(389884));

            // The count is read before ReadToHeaderEnd skips the rest of the header, so the first
            // child is read from the end of the header.
            int entryCount = reader.ReadInt32();
            ReadToHeaderEnd(reader);

            for (int i = 0; i < entryCount; i++)
            {
                SectionHeader entry = new SectionHeader();
                entry.Read(ipod, reader);
                _entries.Add(entry);
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Write(System.IO.BinaryWriter bw)
        {
            // The size is recomputed here so that it includes entries added since Read.
            _sectionSize = CalculateSize();

            bw.Write(_identifier);
            bw.Write(_headerSize);
            bw.Write(_entries.Count);
            bw.Write(_unusedHeader);

            for (int i = 0; i < _entries.Count; i++)
            {
                _entries[i].Write(bw);
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override int CalculateSize()
        {
            // The header size is added to each child's section size, so a header of 100 with
            // children of 20 and 30 gives 150.
            int size = _headerSize;
            for (int i = 0; i < _entries.Count; i++)
            {
                size += _entries[i].GetSectionSize();
            }
            return size;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public IEnumerable<SectionHeader> EnumerateEntries()
        {
            // The list is enumerated lazily, so adding entries while a caller is still enumerating
            // throws InvalidOperationException.
            foreach (SectionHeader entry in _entries)
            {
                yield return entry;
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal void AddImageEntry(IPodImageFormat format)
        {
            SectionHeader entry = new SectionHeader();
            entry.SetOffsets(format.ImageSize, format.FormatId);
            _entries.Add(entry);
        }
    }
}
