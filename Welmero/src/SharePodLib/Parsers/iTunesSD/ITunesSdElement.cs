/*
 * Builds one fixed-layout iTunesSD track record from an iTunesDB track and writes it through a
 * BinaryWriter. The constructor copies the track's path, volume adjustment, shuffle and bookmark
 * settings into fields, and Write emits them in a fixed order. It converts integers with
 * Helpers.IntToITunesSDFormat, derives a file type code from the name's last three characters and
 * packs the path as UTF-16 into a 522-byte slot. Read and GetSerializedSize throw, so the element
 * can only be written. The static helpers at the end are thin casts around string, array, encoding
 * and writer calls, most of which the instance methods call.
 */
namespace SharePodLib.Parsers.iTunesSD
{
    using System;
    using System.IO;
    using System.Runtime.CompilerServices;
    using System.Text;
    using SharePodLib;
    using SharePodLib.Parsers;

    internal class ITunesSdElement : BaseDatabaseElement
    {
        private int _entryLength;
        private int _unknown1;
        private byte[] _unknownBlock;
        private int _volume;
        private int _unknown2;
        private string _fileName;
        private bool _includeInShuffle;
        private bool _bookmarkable;
        private byte _unknownFlag;

        /// <summary>
        /// The iTunesSD entry of a track: 558 bytes, its location, volume and shuffle flags.
        /// </summary>
        internal ITunesSdElement(SharePodLib.Parsers.iTunesDB.Track track)
        {
            _entryLength = 0x22E;
            _unknown1 = 0x5AA501;
            _unknownBlock = new byte[18];
            // Integer arithmetic truncates toward zero, so an adjustment of 0 gives 100, 255 gives
            // 200, -255 gives 0 and 128 gives 100 + 12800/255 = 150.
            _volume = 0x64 + track.VolumeAdjustment * 100 / 255;
            _unknown2 = 0x200;
            // A null path becomes empty, so the later string calls do not receive null.
            _fileName = track.FilePath ?? string.Empty;
            // The record stores inclusion, the inverse of the track's skip setting.
            _includeInShuffle = !track.SkipWhenShuffling;
            _bookmarkable = track.RememberPlaybackPosition;
            _unknownFlag = 0;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Read(IPod iPod, BinaryReader reader)
        {
            // Every call throws, so this element cannot be parsed back from a stream.
            throw new Exception(ResourceStrings.StringLookup.p18xvyBBA(343664));
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Write(BinaryWriter writer)
        {
            WriteBytes(writer, Helpers.IntToITunesSDFormat(_entryLength));
            writer.Write(Helpers.IntToITunesSDFormat(_unknown1));
            writer.Write(_unknownBlock);
            writer.Write(Helpers.IntToITunesSDFormat(_volume));
            // GetFileType runs before GetFileNameBytes, so the type is taken from the name before
            // the text replacement below is applied.
            writer.Write((byte[]) ToITunesSdFormat(GetFileType()));
            writer.Write(Helpers.IntToITunesSDFormat(_unknown2));
            writer.Write(GetFileNameBytes());
            writer.Write(_includeInShuffle);
            writer.Write(_bookmarkable);
            writer.Write(_unknownFlag);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override int GetSerializedSize()
        {
            // Every call throws, so callers cannot size this element in advance.
            throw new Exception(ResourceStrings.StringLookup.p18xvyBBA(343754));
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private byte[] GetFileNameBytes()
        {
            // The replacement is stored back into _fileName, so each later Write applies it again
            // to the already replaced name.
            _fileName = (string) ReplaceText(_fileName, ResourceStrings.StringLookup.p18xvyBBA(343844),
                                             ResourceStrings.StringLookup.p18xvyBBA(343850));
            // 522 bytes hold 261 UTF-16 code units; shorter names leave zero bytes as padding, and
            // a longer encoding makes CopyArray throw.
            byte[] buffer = new byte[522];
            // Encoding.Unicode is UTF-16 little-endian, two bytes per code unit and no byte order
            // mark.
            byte[] encoded = (byte[]) EncodeString(Encoding.Unicode, _fileName);
            CopyArray(encoded, buffer, 0);
            return buffer;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        private int GetFileType()
        {
            string extension = null;
            // Names of three characters or fewer leave extension null. A name like "song.abc"
            // (length 8) yields the substring from index 5, its last three characters.
            if (GetStringLength(_fileName) > 3)
            {
                extension = (string) SubstringFrom(_fileName.ToLower(), GetStringLength(_fileName) - 3);
            }
            if (extension == ResourceStrings.StringLookup.p18xvyBBA(343856))
            {
                return 1;
            }
            if (extension == ResourceStrings.StringLookup.p18xvyBBA(343866))
            {
                return 2;
            }
            // Two distinct extensions both map to code 2.
            if (StringEquals(extension, ResourceStrings.StringLookup.p18xvyBBA(343876)))
            {
                return 2;
            }
            if (extension == ResourceStrings.StringLookup.p18xvyBBA(343886))
            {
                return 4;
            }
            // Unmatched and short names get code 0.
            return 0;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ConcatStrings(object first, object second)
        {
            return (string) first + (string) second;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void WriteBytes(object writer, object bytes)
        {
            ((BinaryWriter) writer).Write((byte[]) bytes);
        }

        /// <summary>
        /// Returns the helper's byte array boxed as object; Write casts it back before writing.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ToITunesSdFormat(int value)
        {
            return Helpers.IntToITunesSDFormat(value);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ReplaceText(object text, object oldValue, object newValue)
        {
            return ((string) text).Replace((string) oldValue, (string) newValue);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object EncodeString(object encoding, object text)
        {
            return ((Encoding) encoding).GetBytes((string) text);
        }

        /// <summary>
        /// Copies the whole source starting at index and throws if it does not fit.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void CopyArray(object source, object destination, int index)
        {
            ((Array) source).CopyTo((Array) destination, index);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int GetStringLength(object text)
        {
            return ((string) text).Length;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object SubstringFrom(object text, int startIndex)
        {
            return ((string) text).Substring(startIndex);
        }

        /// <summary>
        /// Uses string equality, which compares values and treats two nulls as equal.
        /// </summary>
        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool StringEquals(object left, object right)
        {
            return (string) left == (string) right;
        }
    }
}
