using System;
using System.IO;
using System.Text;
using System.Runtime.CompilerServices;
using App.Chunks.Base;
using ResourceStrings;
using SharePodLib;

namespace SharePodSections
{
    internal class PodHeaderSection : DataChunk
    {
        private byte _unknownByte;
        private byte _paddingLength;
        private int _unknownValue1;
        private SharePodLib.Parsers.EncodingKind _encodingKind;
        private int _unknownValue2;
        private string _text;
        private int _textLength;

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Read(IPod pod, BinaryReader reader)
        {
            // The identifier and header size are read first because the header check needs both of
            // them.
            _identifier = reader.ReadChars(4);
            _headerSize = reader.ReadInt32();
            ValidateHeader(StringLookup.p18xvyBBA(339156));

            _sectionSize = reader.ReadInt32();
            ChunkId = ReadUInt16(reader);
            _unknownByte = ReadByte(reader);
            _paddingLength = ReadByte(reader);
            Flags = reader.ReadInt32();
            _unknownValue1 = reader.ReadInt32();
            // This skips any header bytes beyond the fields read above, so longer headers still
            // parse.
            ReadToHeaderEnd(reader);

            _textLength = reader.ReadInt32();
            _encodingKind = (SharePodLib.Parsers.EncodingKind)ReadInt32(reader);
            _unknownValue2 = ReadInt32(reader);
            byte[] textBytes = reader.ReadBytes(_textLength);
            // Trailing NUL characters are trimmed, so text that really ends in NUL does not
            // survive a round trip; the length counts the trimmed text that Write emits.
            _text = GetEncoding().GetString(textBytes).TrimEnd(Convert.ToChar(0));
            _textLength = ((Array)(EncodeText(GetEncoding(), _text))).Length;

            // The padding is skipped without being read, which leaves the stream at the start of
            // the next record.
            reader.BaseStream.Seek(_paddingLength, SeekOrigin.Current);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override void Write(BinaryWriter writer)
        {
            // The size comes from the stored text length and padding, not from the bytes encoded
            // below. These values must therefore match the current text before writing.
            _sectionSize = GetSize();
            byte[] textBytes = (byte[])EncodeText(GetEncoding(), _text);

            writer.Write(_identifier);
            writer.Write(_headerSize);
            writer.Write(_sectionSize);
            writer.Write((ushort)ChunkId);
            WriteByte(writer, _unknownByte);
            writer.Write(_paddingLength);
            writer.Write(Flags);
            writer.Write(_unknownValue1);
            writer.Write(_unusedHeader);
            WriteInt32(writer, textBytes.Length);
            writer.Write((int)_encodingKind);
            writer.Write(_unknownValue2);
            WriteByteArray(writer, textBytes);
            // This seeks past the padding without writing it. The padding bytes therefore hold
            // whatever the stream already had there, or get extended by the stream on its next
            // write.
            writer.BaseStream.Seek(_paddingLength, SeekOrigin.Current);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal override int GetSize()
        {
            // Twelve covers the three 4-byte fields after the header: the text length, the
            // encoding kind and the second unknown value. With a 24-byte header, 10 text bytes and
            // 2 padding bytes the size is 24 + 12 + 10 + 2 = 48.
            return _headerSize + 12 + _textLength + _paddingLength;
        }

        public override string Data
        {
            [MethodImpl(MethodImplOptions.NoInlining)]
            get => _text;
            [MethodImpl(MethodImplOptions.NoInlining)]
            set
            {
                // Text that lacks the required prefix has it added in front, so the stored text
                // always starts with it.
                if (StartsWithText(value, StringLookup.p18xvyBBA(339168)))
                {
                    _text = value;
                }
                else
                {
                    _text = StringLookup.p18xvyBBA(339174) + value;
                }

                // Only the length is updated here; the padding keeps its old value.
                _textLength = ((Array)(EncodeText(GetEncoding(), _text))).Length;
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal void SetText(string text)
        {
            _text = text;
            // Null or empty text sets the length and padding to zero.
            if (string.IsNullOrEmpty(_text))
            {
                _textLength = 0;
                _paddingLength = 0;
                return;
            }

            byte[] textBytes = GetEncoding().GetBytes(_text);
            _textLength = textBytes.Length;
            // Padding rounds the text up to a multiple of four bytes. For example, 10 bytes give 4
            // - 2 = 2, and 8 bytes give 4, which the next check turns into 0.
            _paddingLength = Convert.ToByte(4 - textBytes.Length % 4);
            if (_paddingLength == 4)
            {
                _paddingLength = 0;
            }
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal void InitializeHeader(string text)
        {
            // This assumes _headerSize was set to at least _requiredHeaderSize. Otherwise the
            // array allocation throws.
            _unusedHeader = new byte[_headerSize - _requiredHeaderSize];
            Data = text;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        public void Initialize(
            IPod pod,
            string text,
            int chunkId,
            SharePodLib.Parsers.EncodingKind encodingKind)
        {
            _iPod = pod;
            _identifier = StringLookup.p18xvyBBA(339180).ToCharArray();
            // The header size is fixed at 24 bytes for new records; any space beyond the required
            // fields is written as zero bytes.
            _headerSize = 24;
            _unusedHeader = new byte[_headerSize - _requiredHeaderSize];
            ChunkId = chunkId;
            _encodingKind = encodingKind;
            SetText(text);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        [SpecialName]
        private Encoding GetEncoding()
        {
            // Kind 2 maps to UTF-16 little-endian and kind 0 maps to ASCII. Every other value
            // falls back to UTF-8.
            if (_encodingKind == SharePodLib.Parsers.EncodingKind.UTF16)
            {
                return Encoding.Unicode;
            }

            if (_encodingKind == SharePodLib.Parsers.EncodingKind.ASCII)
            {
                return (Encoding)GetAsciiEncoding();
            }

            return (Encoding)GetUtf8Encoding();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object ConvertToCharArray(object text)
        {
            return ((string)text).ToCharArray();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static int ReadInt32(object reader)
        {
            return ((BinaryReader)reader).ReadInt32();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static ushort ReadUInt16(object reader)
        {
            return ((BinaryReader)reader).ReadUInt16();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static byte ReadByte(object reader)
        {
            return ((BinaryReader)reader).ReadByte();
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object EncodeText(object encoding, object text)
        {
            return ((Encoding)encoding).GetBytes((string)text);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void WriteByte(object writer, byte value)
        {
            ((BinaryWriter)writer).Write(value);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void WriteInt32(object writer, int value)
        {
            ((BinaryWriter)writer).Write(value);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static void WriteByteArray(object writer, object bytes)
        {
            ((BinaryWriter)writer).Write((byte[])bytes);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static bool StartsWithText(object text, object prefix)
        {
            return ((string)text).StartsWith((string)prefix);
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetAsciiEncoding()
        {
            return Encoding.ASCII;
        }

        [MethodImpl(MethodImplOptions.NoInlining)]
        internal static object GetUtf8Encoding()
        {
            return Encoding.UTF8;
        }
    }
}
