using System;
using System.IO;
using SharePodLib.Exceptions;

namespace SharePodLib.Parsers
{
    /// <summary>
    /// One element of a media database file: a four-character identifier, the header size and the
    /// size of the whole element, the element's own fields, any header bytes it does not know
    /// (kept in _unusedHeader and written back as read), then its body.
    /// </summary>
    public abstract class BaseDatabaseElement
    {
        private char[] _id;
        private long _readStart = -1;
        private int _sizeDepth;

        /// <summary>
        /// Identifiers take four characters on disk. A longer name (the project's hidden strings
        /// come back as "#id" markers) is cut to its last four characters, the same way on reading
        /// and writing, so what this code writes it reads back.
        /// </summary>
        protected internal char[] _identifier
        {
            get { return _id; }
            set { _id = value == null ? null : FourChars(new string(value)).ToCharArray(); }
        }

        protected internal int _headerSize;
        protected internal int _sectionSize;
        /// <summary>Bytes of the header this element reads and writes itself.</summary>
        protected internal int _requiredHeaderSize;
        /// <summary>The rest of the header, up to _headerSize, kept as read.</summary>
        protected internal byte[] _unusedHeader = new byte[0];
        protected internal IPod _iPod;

        /// <summary>
        /// Records where the element starts, so ReadToHeaderEnd knows how much of the header the
        /// element has read.
        /// </summary>
        internal virtual void Read(IPod iPod, BinaryReader reader)
        {
            _iPod = iPod;
            _readStart = reader.BaseStream.Position;
        }

        internal virtual void Write(BinaryWriter writer)
        {
        }

        /// <summary>
        /// Throws ParseException unless the identifier read is the expected one. Where the
        /// expected name is one of the project's hidden strings, only its "#id" marker is known
        /// here (and the same name is hidden under different ids for reading and for writing), so
        /// such a name is not checked.
        /// </summary>
        protected internal void ValidateHeader(string expected)
        {
            if (expected != null && expected.StartsWith("#"))
            {
                return;
            }
            string found = _id == null ? null : new string(_id);
            if (found != FourChars(expected))
            {
                throw new ParseException(string.Format("Expected section {0} but found {1}", FourChars(expected), found));
            }
        }

        /// <summary>
        /// Reads the header bytes past the fields the element knows into _unusedHeader, leaving
        /// the reader at the element's body.
        /// </summary>
        protected internal void ReadToHeaderEnd(BinaryReader reader)
        {
            if (_readStart >= 0)
            {
                _requiredHeaderSize = (int)(reader.BaseStream.Position - _readStart);
            }
            int rest = _headerSize - _requiredHeaderSize;
            _unusedHeader = rest > 0 ? reader.ReadBytes(rest) : new byte[0];
        }

        /// <summary>Sets up the header of an element made in code rather than read.</summary>
        internal void InitializeHeader(string identifier, int headerSize, int requiredHeaderSize)
        {
            _identifier = identifier.ToCharArray();
            _headerSize = headerSize;
            _requiredHeaderSize = requiredHeaderSize;
            _unusedHeader = new byte[headerSize - requiredHeaderSize];
        }

        internal static string FourChars(string id)
        {
            if (id == null) return null;
            if (id.Length > 4) return id.Substring(id.Length - 4);
            return id.PadRight(4, '\0');
        }

        #region Size

        // The element classes name their size method differently (GetSize, ComputeSize, ...). Each
        // name is the one size of the element: a class overrides one of them, and the others hand
        // on to it.
        internal virtual int GetSize() { return NextSize(0); }
        internal virtual int ComputeSize() { return NextSize(1); }
        internal virtual int GetElementSize() { return NextSize(2); }
        internal virtual int GetSectionSize() { return NextSize(3); }
        internal virtual int CalculateSize() { return NextSize(4); }
        internal virtual int GetContentSize() { return NextSize(5); }
        internal virtual int GetPayloadSize() { return NextSize(6); }
        internal virtual int ComputeLength() { return NextSize(7); }
        internal virtual int GetSerializedSize() { return NextSize(8); }

        private int NextSize(int from)
        {
            if (_sizeDepth >= 9)
            {
                // No name is overridden: the element has no size other than what it read.
                return _sectionSize;
            }
            _sizeDepth++;
            try
            {
                switch ((from + 1) % 9)
                {
                    case 0: return GetSize();
                    case 1: return ComputeSize();
                    case 2: return GetElementSize();
                    case 3: return GetSectionSize();
                    case 4: return CalculateSize();
                    case 5: return GetContentSize();
                    case 6: return GetPayloadSize();
                    case 7: return ComputeLength();
                    default: return GetSerializedSize();
                }
            }
            finally
            {
                _sizeDepth--;
            }
        }

        #endregion
    }
}
