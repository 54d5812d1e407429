// Stand-in for ComponentAce's managed zlib port (ComponentAce.Compression.Libs.zlib: ZOutputStream,
// zlibConst), which no package serves. It keeps that library's way of working: a ZOutputStream
// made without a level inflates what is written to it, one made with a level deflates; either
// way the result goes to the wrapped stream in zlib form (RFC 1950: two header bytes, the raw
// deflate data, Adler-32 of the plain data, big-endian). The deflate work is handed on to the
// framework's DeflateStream. Closing the ZOutputStream finishes the data and closes the wrapped
// stream, as the original does. The source is compiled into Welmero.dll.
using System;
using System.IO;
using System.IO.Compression;

namespace ComponentAce.Compression.Libs.zlib
{
    public sealed class zlibConst
    {
        public const int Z_NO_COMPRESSION = 0;
        public const int Z_BEST_SPEED = 1;
        public const int Z_BEST_COMPRESSION = 9;
        public const int Z_DEFAULT_COMPRESSION = -1;

        public const int Z_OK = 0;
        public const int Z_STREAM_END = 1;
        public const int Z_DATA_ERROR = -3;
    }

    public class ZStreamException : IOException
    {
        public ZStreamException() { }
        public ZStreamException(string message) : base(message) { }
    }

    public class ZOutputStream : Stream
    {
        private readonly Stream _out;
        private readonly bool _compress;
        private readonly int _level;
        private DeflateStream _deflater;
        private MemoryStream _pending;
        private uint _adlerA = 1, _adlerB;
        private bool _finished;

        /// <summary>Inflates: zlib data written here comes out plain on <paramref name="out_Renamed"/>.</summary>
        public ZOutputStream(Stream out_Renamed)
        {
            _out = out_Renamed;
            _compress = false;
            _pending = new MemoryStream();
        }

        /// <summary>Deflates at the given level (0-9, or -1 for the default).</summary>
        public ZOutputStream(Stream out_Renamed, int level)
        {
            _out = out_Renamed;
            _compress = true;
            _level = level;
        }

        public override bool CanRead { get { return false; } }
        public override bool CanSeek { get { return false; } }
        public override bool CanWrite { get { return !_finished; } }
        public override long Length { get { throw new NotSupportedException(); } }
        public override long Position { get { throw new NotSupportedException(); } set { throw new NotSupportedException(); } }
        public override int Read(byte[] buffer, int offset, int count) { throw new NotSupportedException(); }
        public override long Seek(long offset, SeekOrigin origin) { throw new NotSupportedException(); }
        public override void SetLength(long value) { throw new NotSupportedException(); }

        public override void Write(byte[] buffer, int offset, int count)
        {
            if (_finished) throw new ObjectDisposedException(GetType().Name);
            if (!_compress)
            {
                _pending.Write(buffer, offset, count);
                return;
            }
            if (_deflater == null)
            {
                _out.WriteByte(0x78);
                _out.WriteByte(HeaderLevelByte());
                _deflater = new DeflateStream(_out, MapLevel(), true);
            }
            UpdateAdler(buffer, offset, count);
            _deflater.Write(buffer, offset, count);
        }

        public override void Flush()
        {
            if (_deflater != null) _deflater.Flush();
            _out.Flush();
        }

        /// <summary>Ends the data (deflate: trailer; inflate: decodes and checks it) without closing the wrapped stream.</summary>
        public void finish()
        {
            if (_finished) return;
            _finished = true;
            if (_compress)
            {
                if (_deflater == null)
                {
                    _out.WriteByte(0x78);
                    _out.WriteByte(HeaderLevelByte());
                    _deflater = new DeflateStream(_out, MapLevel(), true);
                }
                _deflater.Dispose();
                WriteAdler(_out);
            }
            else
            {
                Inflate();
            }
            _out.Flush();
        }

        public override void Close()
        {
            try
            {
                finish();
            }
            finally
            {
                _out.Close();
                base.Close();
            }
        }

        private void Inflate()
        {
            byte[] data = _pending.ToArray();
            _pending = null;
            if (data.Length < 2 || (data[0] & 0x0F) != 8 || ((data[0] << 8) | data[1]) % 31 != 0)
                throw new ZStreamException("incorrect header check");
            if ((data[1] & 0x20) != 0)
                throw new ZStreamException("need dictionary");
            using (DeflateStream inflater = new DeflateStream(new MemoryStream(data, 2, data.Length - 2), CompressionMode.Decompress))
            {
                byte[] chunk = new byte[16384];
                int n;
                while ((n = inflater.Read(chunk, 0, chunk.Length)) > 0)
                {
                    UpdateAdler(chunk, 0, n);
                    _out.Write(chunk, 0, n);
                }
            }
            // The last four bytes hold the checksum of the plain data.
            if (data.Length >= 6)
            {
                int p = data.Length - 4;
                uint stored = ((uint)data[p] << 24) | ((uint)data[p + 1] << 16) | ((uint)data[p + 2] << 8) | data[p + 3];
                if (stored != ((_adlerB << 16) | _adlerA))
                    throw new ZStreamException("incorrect data check");
            }
        }

        private CompressionLevel MapLevel()
        {
            if (_level == 0) return CompressionLevel.NoCompression;
            if (_level >= 1 && _level <= 5) return CompressionLevel.Fastest;
            return CompressionLevel.Optimal;
        }

        private byte HeaderLevelByte()
        {
            // FLEVEL in the second header byte, with FCHECK making the pair a multiple of 31.
            int flevel = _level == 0 || _level == 1 ? 0 : (_level >= 2 && _level <= 5 ? 1 : (_level == 9 ? 3 : 2));
            int headerByte = flevel << 6;
            headerByte += 31 - ((0x78 << 8) + headerByte) % 31;
            return (byte)headerByte;
        }

        private void UpdateAdler(byte[] buffer, int offset, int count)
        {
            const uint Mod = 65521;
            for (int i = offset; i < offset + count; i++)
            {
                _adlerA = (_adlerA + buffer[i]) % Mod;
                _adlerB = (_adlerB + _adlerA) % Mod;
            }
        }

        private void WriteAdler(Stream s)
        {
            uint v = (_adlerB << 16) | _adlerA;
            s.WriteByte((byte)(v >> 24));
            s.WriteByte((byte)(v >> 16));
            s.WriteByte((byte)(v >> 8));
            s.WriteByte((byte)v);
        }
    }
}
