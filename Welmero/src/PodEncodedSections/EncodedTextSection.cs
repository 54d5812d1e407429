/*
 * Reads, edits and writes a section that holds one text string, its byte length, an encoding code
 * and padding that brings the text to a four-byte boundary. Read and Write use their own header
 * layout, with a 16-bit version followed by two single bytes, instead of the 32-bit version and
 * Flags layout of the base header, so Flags is neither read nor written here. Configure or Read
 * fills the object, and Data, SetText or InitializeData change the text afterwards. _dataLength
 * and _paddingLength must describe the current text, because CalculateSize builds the section size
 * from them and Write stores that size.
 */
using System.Linq;
using System.IO;
using PodSections;
using SharePodLib;
using SharePodLib.Parsers;
using System;
using System.Text;
using System.Security.Cryptography;
using ICSharpCode.SharpZipLib.Zip;
using System.Diagnostics.CodeAnalysis;
using PodDefaultSections;

namespace PodEncodedSections
{
    [SuppressMessage(
    "Microsoft.Maintainability",
    "CA1502:AvoidExcessiveComplexity",
    Justification = "-")]
    [SuppressMessage(
    "Microsoft.Maintainability",
    "CA1506:AvoidExcessiveClassCoupling",
    Justification = "-")]
    [SuppressMessage(
    "Microsoft.Naming",
    "CA1720:IdentifiersShouldNotContainTypeNames",
    MessageId = "string",
    Justification = "-")]
    class EncodedTextSection : PodTextSections.TextSectionBase
    {
        /// <summary>
        /// The unnamed byte and the two unnamed ints are only carried along, so Write emits the
        /// values Read took in.
        /// </summary>
        private byte _unknownByte;
        /// <summary>
        /// Count of bytes that follow the text; SetText keeps it between 0 and 3, while Read takes
        /// whatever byte the file holds.
        /// </summary>
        private byte _paddingLength;
        private int _unknown1;
        private EncodingKind _textEncoding;
        private int _unknown2;
        private string _data;
        /// <summary>
        /// Byte count of _data in the current encoding, not its character count.
        /// </summary>
        private int _dataLength;

        public EncodedTextSection()
        {
            // Identifier, sizes, 16-bit version, two bytes, options and one more int.
            _requiredHeaderSize = 24;
        }

        #region Read & Write

        internal override void Read(IPod iPod, BinaryReader binaryReader)
        {
            byte[] textBytes = null;
            _identifier = binaryReader.ReadChars(4);
            _headerSize = binaryReader.ReadInt32();
            ValidateHeader(AppResources.StringTable.OGo3BI1tc(210184));
            _sectionSize = binaryReader.ReadInt32();
            Version = binaryReader.ReadUInt16();
            _unknownByte = binaryReader.ReadByte();
            _paddingLength = binaryReader.ReadByte();
            Options = binaryReader.ReadInt32();
            _unknown1 = binaryReader.ReadInt32();
            // Write emits _unusedHeader at this point, so the bytes handled here and that array
            // must cover the same part of the header.
            ReadToHeaderEnd(binaryReader);
            _dataLength = binaryReader.ReadInt32();
            _textEncoding = (EncodingKind)binaryReader.ReadInt32();
            _unknown2 = binaryReader.ReadInt32();
            // At this point _dataLength is the stored byte count, which can still include trailing
            // NUL bytes.
            textBytes = binaryReader.ReadBytes(_dataLength);
            // Trailing NUL characters are dropped from the decoded text; the length counts the
            // trimmed text that Write emits.
            _data = GetTextEncoding().GetString(
                        textBytes).TrimEnd(
                            Convert.ToChar(0));
            _dataLength = GetTextEncoding().GetBytes(_data).Length;
            // The padding is skipped rather than read, and _paddingLength keeps the stored value
            // even when trimming made the text shorter.
            binaryReader.BaseStream.Seek(
                _paddingLength, SeekOrigin.Current);
        }

        internal override void Write(BinaryWriter binaryWriter)
        {
            byte[] textBytes = null;
            // The section size is recomputed on every write from the header size and the current
            // text and padding lengths.
            _sectionSize = CalculateSize();
            textBytes = GetTextEncoding().GetBytes(_data);
            binaryWriter.Write(_identifier);
            binaryWriter.Write(_headerSize);
            binaryWriter.Write(_sectionSize);
            binaryWriter.Write((ushort)Version);
            binaryWriter.Write(_unknownByte);
            binaryWriter.Write(_paddingLength);
            binaryWriter.Write(Options);
            binaryWriter.Write(_unknown1);
            binaryWriter.Write(_unusedHeader);
            // This writes the length of the bytes just encoded, while the section size counts
            // _dataLength, so the two agree only while _dataLength matches _data.
            binaryWriter.Write(textBytes.Length);
            binaryWriter.Write((int)_textEncoding);
            binaryWriter.Write(_unknown2);
            binaryWriter.Write(textBytes);
            ((Stream)binaryWriter.BaseStream).Seek(
                _paddingLength, SeekOrigin.Current);
        }
        internal override int CalculateSize()
        {
            // Header, then 12 bytes for the length, encoding and second unnamed int, then text and
            // padding: header 24, five UTF-8 bytes and padding 3 give 24 + 12 + 5 + 3 = 44.
            return _headerSize + 0xC
                    + _dataLength
                    + _paddingLength;
        }
        #endregion
        #region Properties
        public override string Data
        {
            get
            {
                return _data;
            }
            set
            {
                // A null value makes StartsWith throw. A value that starts with the first
                // string-table value goes through SetText and gets new padding; any other value
                // gets the second string-table value put in front, and only the length is updated,
                // so _paddingLength keeps its earlier value.
                if (value.StartsWith(AppResources.StringTable.OGo3BI1tc(210196)))
                {
                    SetText(value);
                }
                else
                {
                    _data = string.Concat(AppResources.StringTable.OGo3BI1tc(210202), value);
                    _dataLength = GetTextEncoding().GetBytes(_data).Length;
                }
            }
        }
        #endregion
        #region Methods
        internal void SetText(string text)
        {
            byte[] textBytes = null;
            _data = text;
            // Null or empty text sets the length and padding to zero.
            if (string.IsNullOrEmpty(_data))
            {
                _dataLength = 0;
                _paddingLength = 0;
                return;
            }
            textBytes = GetTextEncoding().GetBytes(_data);
            _dataLength = textBytes.Length;
            // Pads up to the next multiple of four: 5 bytes give 4 - 1 = 3, while 8 bytes give 4,
            // which the check below turns into 0.
            _paddingLength = Convert.ToByte(
                4 - (textBytes.Length % 4));
            if (_paddingLength == 4)
            {
                _paddingLength = 0;
            }
        }
        internal void InitializeData(string text)
        {
            // _headerSize must already be set and be at least _requiredHeaderSize (24); a smaller
            // value gives a negative array length, which throws.
            _unusedHeader = new byte[_headerSize - _requiredHeaderSize];
            Data = text;
        }


        public void Configure(
            IPod iPod, string text, int version, EncodingKind targetTextEncoding)
        {
            _iPod = iPod;
            _identifier = AppResources.StringTable.OGo3BI1tc(210208).ToCharArray();
            _headerSize = 24;
            // With _headerSize fixed at 24, this array is empty.
            _unusedHeader = new byte[_headerSize - _requiredHeaderSize];
            Version = version;
            // The encoding must be set before SetText, because SetText measures the text with
            // GetTextEncoding.
            _textEncoding = targetTextEncoding;
            SetText(text);
        }

        private Encoding GetTextEncoding()
        {
            // UTF16 maps to little-endian UTF-16; any value other than UTF16 or ASCII, including
            // an unknown code read from a file, falls back to UTF-8.
            if (_textEncoding == EncodingKind.UTF16)
            {
                return Encoding.Unicode;
            }
            if (_textEncoding == EncodingKind.ASCII)
            {
                return Encoding.ASCII;
            }
            return Encoding.UTF8;
        }
        #endregion
        #region Member Variables
        #endregion
    }
}
