using System;
using System.IO;

namespace SharePodLib.Parsers
{
    /// <summary>
    /// Conversions the database files share: Mac time stamps (seconds since 1904-01-01, local
    /// time), the three-byte big-endian integers of the iTunesSD file, and the codes of the media
    /// file types.
    /// </summary>
    public static class Helpers
    {
        private static readonly DateTime MacEpoch = new DateTime(1904, 1, 1, 0, 0, 0, DateTimeKind.Local);

        public static DateTime GetDateTimeFromTimeStamp(uint timeStamp)
        {
            return MacEpoch.AddSeconds(timeStamp);
        }

        public static uint GetTimeStampFromDate(DateTime date)
        {
            if (date <= MacEpoch) return 0;
            double seconds = (date - MacEpoch).TotalSeconds;
            return seconds >= uint.MaxValue ? uint.MaxValue : (uint)seconds;
        }

        /// <summary>The iTunesSD file stores its integers in three bytes, most significant first.</summary>
        public static byte[] IntToITunesSDFormat(int value)
        {
            return new byte[] { (byte)(value >> 16), (byte)(value >> 8), (byte)value };
        }

        /// <summary>Audio format code of a file extension (".mp3" and the like) for the library database.</summary>
        public static int GetAudioFormatCode(string extension)
        {
            switch (Normalize(extension))
            {
                case "mp3": return 301;
                case "m4a":
                case "m4b":
                case "m4p":
                case "m4r":
                case "aac": return 502;
                case "wav": return 101;
                case "aif":
                case "aiff": return 102;
                case "mp4":
                case "m4v":
                case "mov": return 4;
                default: return 0;
            }
        }

        /// <summary>Four-character file type code of an extension, as the media header stores it ("MP3 ").</summary>
        public static long GetFileTypeCode(string extension)
        {
            string ext = Normalize(extension);
            string code;
            switch (ext)
            {
                case "mp3": code = "MP3 "; break;
                case "m4a": code = "M4A "; break;
                case "m4b": code = "M4B "; break;
                case "m4p": code = "M4P "; break;
                case "m4r": code = "M4R "; break;
                case "m4v": code = "M4V "; break;
                case "mp4": code = "MP4 "; break;
                case "wav": code = "WAV "; break;
                case "aif":
                case "aiff": code = "AIFF"; break;
                default: code = (ext.ToUpperInvariant() + "    ").Substring(0, 4); break;
            }
            return ((long)code[0] << 24) | ((long)code[1] << 16) | ((long)code[2] << 8) | code[3];
        }

        private static string Normalize(string extension)
        {
            return (extension ?? string.Empty).TrimStart('.').ToLowerInvariant();
        }
    }
}
