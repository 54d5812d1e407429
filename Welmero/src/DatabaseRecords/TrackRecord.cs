/*
 * Serializes one track entry into a fixed-layout database record. Only writing is supported:
 * reading and length computation both throw. Write emits the fields in a fixed order, converting
 * the integers through a shared helper. It also derives a file type code and a padded file name
 * from the stored path.
 */
using System;
using System.IO;
using System.Text;
using System.Collections.Generic;
using SharePodLib.Parsers;
using SharePodLib;
using SharePodLib.Parsers.iTunesDB;
namespace DatabaseRecords
{
    class TrackRecord : BaseDatabaseElement
    {
        int recordLength;
        int unknown1;
        byte[] unknownBlock;
        int volume;
        int unknown2;
        string filePath;
        bool shuffleFlag;
        bool bookmarkFlag;
        byte unknownFlag;

        internal override void Read(IPod ipod, BinaryReader reader)
        {
            throw new Exception(AppResources.StringTable.OGo3BI1tc(213806));
        }

        internal override void Write(BinaryWriter writer)
        {
            writer.Write(Helpers.IntToITunesSDFormat(recordLength));
            writer.Write(Helpers.IntToITunesSDFormat(unknown1));
            writer.Write(unknownBlock);
            writer.Write(Helpers.IntToITunesSDFormat(volume));
            // The file type is computed before GetFileNameBytes runs, so it sees the path as it
            // was before that method's character replacement.
            writer.Write(Helpers.IntToITunesSDFormat(GetFileType()));
            writer.Write(Helpers.IntToITunesSDFormat(unknown2));
            writer.Write(GetFileNameBytes());
            writer.Write(shuffleFlag);
            writer.Write(bookmarkFlag);
            writer.Write(unknownFlag);
        }

        internal override int ComputeLength()
        {
            throw new Exception(AppResources.StringTable.OGo3BI1tc(213896));
        }

        byte[] GetFileNameBytes()
        {
            byte[] buffer;
            // This overwrites the stored path field, so the replacement persists after the call.
            filePath = filePath.Replace(AppResources.StringTable.OGo3BI1tc(213986), AppResources.StringTable.OGo3BI1tc(213992));
            byte[] encoded = (byte[])Encoding.Unicode.GetBytes(filePath);
            // The name field is a fixed 522 bytes. A 10-character path encodes to 20 UTF-16 bytes
            // and leaves 502 zero bytes. A path over 261 characters makes CopyTo throw.
            buffer = new byte[522];
            encoded.CopyTo(buffer, 0);
            return buffer;
        }

        int GetFileType()
        {
            string extension = null;
            if (filePath.Length > 3)
            {
                // Only the last three characters are compared, after lowercasing. Paths of three
                // characters or fewer skip these three checks.
                extension = filePath.ToLower().Substring(filePath.Length - 3);
                if (extension == AppResources.StringTable.OGo3BI1tc(213998))
                    return 1;
                if (extension == AppResources.StringTable.OGo3BI1tc(214008))
                    return 2;
                if (extension == AppResources.StringTable.OGo3BI1tc(214018))
                    return 2;
            }
            if (extension == AppResources.StringTable.OGo3BI1tc(214028))
                return 4;
            return 0;
        }
    }
}
