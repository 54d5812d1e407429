/*
 * Parses a record list section tagged "mhlt". It reads the identifier, header size, a format value
 * and a record count, skips the rest of the header, then reads that many timestamped records. The
 * records come back through GetRecords and the count through RecordCount.
 */
namespace SharePodLib.Parsers.iTunesDB.MHSD {
    using System;
    using System.Collections.Generic;
    using System.IO;
    using TimestampRecords;

    internal class TrackRecordList : SharePodLib.Parsers.BaseDatabaseElement {
        private int recordFormat;
        private int recordCount;
        private List<TimestampedRecord> records;
        internal override void Read(SharePodLib.IPod ipod, BinaryReader reader) {
            base.Read(ipod, reader);
            this._identifier = reader.ReadChars(4);
            this._headerSize = reader.ReadInt32();
            this.ValidateHeader("mhlt");
            // Every record constructor gets this format value, so all records in the list share
            // one layout.
            this.recordFormat = reader.ReadInt32();
            this.recordCount = reader.ReadInt32();
            // Skip to header end
            this.ReadToHeaderEnd(reader);
            for (int i = 0; i < this.recordCount; i++) {
                TimestampedRecord record = new TimestampedRecord(this.recordFormat);
                record.Read(ipod, reader);
                this.records.Add(record);
            }
        }
        internal override void Write(BinaryWriter writer) {
            throw (new Exception("Not Implemented"));
        }
        internal override int ComputeSize() {
            throw (new Exception("Not Implemented"));
        }
        /// <summary>
        /// Yields the records one at a time instead of handing out the list itself.
        /// </summary>
        public IEnumerable<TimestampedRecord> GetRecords() {
            foreach (TimestampedRecord record in this.records) {
                yield return record;
            }
        }
        #region "Properties"
        public int RecordCount() {
            return this.recordCount;
        }
        #endregion
    }
}
