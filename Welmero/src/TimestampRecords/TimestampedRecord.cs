/*
 * Reads a database element that carries a record type, a timestamp converted from an unsigned
 * 32-bit value, a reserved integer and the size of the data that follows. These come after the
 * base element's own fields. Score is derived from that stored size.
 */
using System;
using System.Runtime.CompilerServices;
using System.Runtime.ExceptionServices;
using System.Security;

using SharePodLib;
using SharePodLib.Parsers;
using SharePodLib.Exceptions;
using System.IO;
using ResourceStrings;

namespace TimestampRecords
{
    internal class TimestampedRecord : BaseDatabaseElement
    {
        private int recordType;

        private DateTime timestamp;

        /// <summary>
        /// Всякие заглушки
        /// </summary>
        private int reserved;

        /// <summary>
        /// Размер всевозможных оставшихся данных
        /// </summary>
        private int remainingSize;

        override internal void Read(IPod iPod, BinaryReader reader)
        {
            base.Read(iPod, reader);
            // The four fields are read in this fixed order straight after the base element's data.
            recordType = reader.ReadInt32();
            // The stored value is an unsigned 32-bit count handed to Helpers for conversion to
            // DateTime.
            timestamp = Helpers.GetDateTimeFromTimeStamp(reader.ReadUInt32());
            reserved = reader.ReadInt32();
            remainingSize = reader.ReadInt32();
            ReadToHeaderEnd(reader);
        }

        override internal void Write(BinaryWriter writer)
        {
            throw new Exception(StringLookup.p18xvyBBA(343478));
        }

        override internal int GetSize()
        {
            throw new Exception(StringLookup.p18xvyBBA(343568));
        }

        /// <summary>
        /// Выдает тип.
        /// </summary>
        internal int RecordType
        {
            get { return recordType; }
        }

        internal DateTime Timestamp
        {
            get { return timestamp; }
        }

        /// <summary>
        /// Посчитывает количество треков виджета
        /// </summary>
        internal int Score
        {
            get
            {
                // Integer division by 20 drops any remainder: a stored size of 100 gives 5, and 39
                // gives 1.
                int i = remainingSize / 20;
                return i;
            }
        }
    }
}
