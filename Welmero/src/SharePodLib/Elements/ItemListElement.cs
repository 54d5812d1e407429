/*
 * Reads and writes a list section made of a header (identifier, header size and child count)
 * followed by that many SectionHeaderElement children. Read fills the list from a BinaryReader,
 * AddImageFormat appends children built from image formats, GetSectionSize adds the header to the
 * children's sizes, and Write emits the header fields and then each child in list order.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.IO;
using App.Artwork;
using SharePodLib.Parsers;
using SharePodLib.Parsers.Artwork;

namespace SharePodLib.Elements
{
    internal class ItemListElement : BaseDatabaseElement
    {
        List<SectionHeaderElement> _elements;

        internal override void Read(SharePodLib.IPod iPod, BinaryReader reader)
        {
            int imagesCount;
            int index;
            SectionHeaderElement image;

            base.Read(iPod, reader);

            _identifier = reader.ReadChars(4);
            _headerSize = reader.ReadInt32();

            ValidateHeader(AppResources.StringTable.OGo3BI1tc(253832));

            // The child count is read from the header before ReadToHeaderEnd is called. A count of
            // zero leaves the list as it was.
            imagesCount = reader.ReadInt32();

            ReadToHeaderEnd(reader);

            for (index = 0; index < imagesCount; index++)
            {
                image = new SectionHeaderElement();
                image.Read(iPod, reader);
                _elements.Add(image);
            }
        } // Read() 

        internal override void Write(BinaryWriter writer)
        {
            int index;
            _sectionSize = GetSectionSize();
            // Fields go out in the order Read consumes them, so the count written is the current
            // list size, including images added with AddImageFormat.
            writer.Write(_identifier);
            writer.Write(_headerSize);
            writer.Write(_elements.Count);
            writer.Write(_unusedHeader);
            for (index = 0; index < _elements.Count; index += 1)
                _elements[index].Write(writer);
        } // Write()

        internal override int GetSectionSize()
        {
            int headerSize;
            int index;
            // The total is the header plus every child's section size. For example, a 92-byte
            // header with two 40-byte children gives 172.
            headerSize = _headerSize;
            index = 0;
            while (index < _elements.Count)
            {
                headerSize += _elements[index].GetSectionSize();
                index += 1;
            }
            return headerSize;
        }

        internal void AddImageFormat(IPodImageFormat imageData)
        {
            SectionHeaderElement image;
            image = new SectionHeaderElement();
            image.SetHeaderValues(imageData.ImageSize, imageData.FormatId);
            _elements.Add(image);
        }

        public IEnumerable<SectionHeaderElement> GetElements()
        {
            foreach (SectionHeaderElement element in _elements)
            {
                yield return element;
            }
        }
    }
}
