/*
 * Reads one fixed-size entry of the play count list from a binary reader. The constructor stores
 * the entry size as the header size, so Read can take the known fields and then skip whatever the
 * entry still holds. Getters expose the parsed values, and writing or sizing an entry is not
 * offered.
 */
using System;
using System.Runtime.CompilerServices;
using SharePodLib.Parsers;
using System.IO;

namespace SharePodLib.Entries
{
    class TimestampedRecord : BaseDatabaseElement
    {
        private int id = 0;
        private DateTime timestamp;
        private int unknown;
        private int length;

        /// <summary>
        /// An entry of the play count list; the list's header gives the size of each entry.
        /// </summary>
        internal TimestampedRecord(int entrySize)
        {
            // ReadToHeaderEnd in Read relies on this value to skip trailing bytes, so an entry
            // size smaller than the fields read here leaves nothing to skip.
            _headerSize = entrySize;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Read(SharePodLib.IPod pod, System.IO.BinaryReader reader)
        {
            // The base part is read first, so the stream sits at the first entry field when id is
            // read.
            base.Read(pod, reader);
            id = reader.ReadInt32();
            // The raw value is read unsigned and turned into a DateTime by the shared helper.
            timestamp = SharePodLib.Parsers.Helpers.GetDateTimeFromTimeStamp(reader.ReadUInt32());
            unknown = ReadInt32Value(reader);
            length = ReadInt32Value(reader);
            // Skips the rest of the entry, so the next entry starts at its own boundary whatever
            // the entry size.
            ReadToHeaderEnd(reader);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Write(BinaryWriter writer)
        {
            throw new Exception("Currently not supported");
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override int ComputeSize()
        {
            throw new Exception("Currently not supported");
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal int GetId()
        {
            // Returns the same field as GetPlayCount.
            return id;
        }
        /// <summary>
        /// Plays counted on the device since the last sync (the entry's first field).
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal int GetPlayCount()
        {
            return id;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal DateTime GetTimestamp()
        {
            return timestamp;
        }
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal int GetLengthSeconds()
        {
            // Integer division truncates: a stored 219 gives 10, and 200 gives 10 as well.
            return this.length / 20;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int ReadInt32Value(object reader)
        {
            // Casts the argument to BinaryReader, so any other object throws InvalidCastException.
            return ((BinaryReader)reader).ReadInt32();
        }
    }
}
