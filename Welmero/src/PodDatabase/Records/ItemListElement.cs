/*
 * Parses a "hohmlist" section that is read-only here, since writing and size calculation throw. It
 * reads the identifier and header size, checks them, reads the list type and item count, and then
 * reads that many TimestampedRecords.
 */
using AppResources;
using SharePodLib;
using SharePodLib.Entries;
using SharePodLib.Parsers;
using System;
using System.Collections.Generic;
using System.IO;

namespace PodDatabase.Records
{
    class ItemListElement : BaseDatabaseElement
    {
        private int _listType;
        private int _itemCount;
        private List<TimestampedRecord> _items = new List<TimestampedRecord>();
        internal override void Read(IPod iPod, BinaryReader reader)
        {
            // When this StringTable check returns false, nothing is read and the item list stays
            // empty.
            if (StringTable.hCPoKFKsC(1752))
            {
                base.Read(iPod, reader);
                _identifier = reader.ReadChars(4);
                _headerSize = reader.ReadInt32();
                ValidateHeader("hohmlist");
                _listType = reader.ReadInt32();
                _itemCount = reader.ReadInt32();
                ReadToHeaderEnd(reader);
                // Reads exactly _itemCount records, so a count of zero or less reads none.
                for (int i = 0; i < _itemCount; i++)
                {
                    // Every record is built with the list's type read from the header.
                    TimestampedRecord item = new TimestampedRecord(_listType);
                    item.Read(iPod, reader);
                    _items.Add(item);
                }
            }
        }

        internal override void Write(BinaryWriter writer)
        {
            throw new Exception(@"Writing not implemented yet");
        }

        internal override int ComputeSize()
        {
            throw new Exception(@"Length calculation not implemented yet");
        }

        public int ItemCount()
        {
            // This is the count from the header, not the number of records held in _items.
            return _itemCount;
        }

        public IEnumerable<TimestampedRecord> GetItems()
        {
            foreach (TimestampedRecord item in _items)
            {
                yield return item;
            }
        }
    }
}
