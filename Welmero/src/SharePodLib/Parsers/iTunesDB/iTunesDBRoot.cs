using System;
using System.Collections.Generic;
using System.IO;
using App.Chunks;

namespace SharePodLib.Parsers.iTunesDB
{
    /// <summary>
    /// The head of the track database file: its header (version, id, hashing scheme, ...) and the
    /// sections that follow it. How the sections are stored (the subclass) is the format's
    /// business; the header fields are kept here.
    /// </summary>
    internal abstract class iTunesDBRoot : BaseDatabaseElement
    {
        private const int NewHeaderSize = 0xF4;
        private const int FieldsSize = 50;

        protected int _unk1;
        protected int _versionNumber;
        protected int _listContainerCount;
        protected long _id;
        protected byte[] _unk2;
        protected short _hashingScheme;

        /// <summary>The sections of the database, in file order.</summary>
        protected internal List<ChunkElement> _chunks = new List<ChunkElement>();

        protected iTunesDBRoot()
        {
            // The header is the first thing of the file and is read field by field.
            _requiredHeaderSize = FieldsSize;
        }

        internal virtual int GetHeaderSize()
        {
            return _headerSize;
        }

        internal int Version
        {
            get { return _versionNumber; }
        }

        internal long Id
        {
            get { return _id; }
        }

        /// <summary>Language of the library: the two characters the header keeps at 0x46.</summary>
        internal long Language
        {
            get { return HeaderBytes(0x46, 2); }
        }

        /// <summary>Persistent id of the library the database was made from (header 0x48).</summary>
        internal long LibraryPersistentId
        {
            get { return HeaderBytes(0x48, 8); }
        }

        private long HeaderBytes(int offset, int count)
        {
            int start = offset - FieldsSize;
            if (_unusedHeader == null || _unusedHeader.Length < start + count) return 0;
            long value = 0;
            for (int i = count - 1; i >= 0; i--) value = (value << 8) | _unusedHeader[start + i];
            return value;
        }

        /// <summary>Sets up the header and the empty sections of a database made from scratch.</summary>
        internal void CreateNew(IPod iPod, string identifier)
        {
            _iPod = iPod;
            InitializeHeader(identifier, NewHeaderSize, FieldsSize);
            _unk1 = 1;
            _versionNumber = 0x4B;
            byte[] id = Guid.NewGuid().ToByteArray();
            _id = BitConverter.ToInt64(id, 0);
            _unk2 = new byte[16];
            _hashingScheme = 0;
            _chunks.Clear();
            foreach (SharePodLib.Parsers.ChunkKind kind in new[] { SharePodLib.Parsers.ChunkKind.Tracks, SharePodLib.Parsers.ChunkKind.Playlists, SharePodLib.Parsers.ChunkKind.Podcasts, SharePodLib.Parsers.ChunkKind.Albums, SharePodLib.Parsers.ChunkKind.Artists })
            {
                _chunks.Add(ChunkElement.Create(iPod, kind));
            }
            _listContainerCount = _chunks.Count;
        }

        internal ChunkElement FindChunk(SharePodLib.Parsers.ChunkKind kind)
        {
            foreach (ChunkElement chunk in _chunks)
            {
                if (chunk.Kind == kind) return chunk;
            }
            return null;
        }
    }
}
