using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using PodDefaultSections;
using PodSections;

namespace SharePodLib.Parsers.Artwork
{
    /// <summary>A picture size the device shows artwork in, and the file its pictures go to.</summary>
    public class SupportedArtworkFormat
    {
        public SupportedArtworkFormat(uint formatId, int width, int height)
        {
            FormatId = formatId;
            Width = width;
            Height = height;
        }

        public uint FormatId { get; private set; }
        public int Width { get; private set; }
        public int Height { get; private set; }

        /// <summary>Bytes of one picture: 16-bit pixels (RGB 565).</summary>
        public int ImageSize
        {
            get { return Width * Height * 2; }
        }

        /// <summary>Bytes of one slot of a thumbnail file: one picture.</summary>
        public int IThmbBlockSize
        {
            get { return ImageSize; }
        }

        /// <summary>The size the photo lists show a photo's thumbnail in.</summary>
        public static readonly SupportedArtworkFormat PhotoThumbnail = new SupportedArtworkFormat(3011, 80, 80);

        /// <summary>The album artwork sizes of iPhone-class devices.</summary>
        public static readonly SupportedArtworkFormat[] AlbumArtwork =
        {
            new SupportedArtworkFormat(3005, 320, 320),
            new SupportedArtworkFormat(3006, 56, 56),
            new SupportedArtworkFormat(3007, 88, 88),
        };
    }

    /// <summary>
    /// One size of one picture: its format, where its pixels sit in the format's .ithmb file, and
    /// that file's name (a text record).
    /// </summary>
    public partial class IPodImageFormat : BaseDatabaseElement
    {
        private readonly bool _isPhoto;
        private int _childCount;
        private uint _formatId;
        private uint _offset;
        private uint _imageSize;
        private short _verticalPadding;
        private short _horizontalPadding;
        private short _height;
        private short _width;
        private int _unknown;
        private uint _fileSize;
        private DefaultTextSection _fileName;
        private byte[] _pixels;

        /// <summary>isPhoto: the picture belongs to the photo database rather than to a track.</summary>
        public IPodImageFormat(bool isPhoto)
        {
            _isPhoto = isPhoto;
            InitializeHeader("mhni", 0x4C, 44);
        }

        internal override void Read(IPod iPod, BinaryReader reader)
        {
            base.Read(iPod, reader);
            _identifier = reader.ReadChars(4);
            _headerSize = reader.ReadInt32();
            ValidateHeader("mhni");
            _sectionSize = reader.ReadInt32();
            _childCount = reader.ReadInt32();
            _formatId = reader.ReadUInt32();
            _offset = reader.ReadUInt32();
            _imageSize = reader.ReadUInt32();
            _verticalPadding = reader.ReadInt16();
            _horizontalPadding = reader.ReadInt16();
            _height = reader.ReadInt16();
            _width = reader.ReadInt16();
            _unknown = reader.ReadInt32();
            _fileSize = reader.ReadUInt32();
            ReadToHeaderEnd(reader);
            if (_childCount > 0)
            {
                _fileName = new DefaultTextSection();
                _fileName.Read(iPod, reader);
            }
        }

        internal override void Write(BinaryWriter writer)
        {
            _sectionSize = CalculateSize();
            writer.Write(_identifier);
            writer.Write(_headerSize);
            writer.Write(_sectionSize);
            writer.Write(_fileName == null ? 0 : 1);
            writer.Write(_formatId);
            writer.Write(_offset);
            writer.Write(_imageSize);
            writer.Write(_verticalPadding);
            writer.Write(_horizontalPadding);
            writer.Write(_height);
            writer.Write(_width);
            writer.Write(_unknown);
            writer.Write(_fileSize);
            writer.Write(_unusedHeader);
            if (_fileName != null)
            {
                _fileName.Write(writer);
            }
        }

        internal override int CalculateSize()
        {
            return _headerSize + (_fileName == null ? 0 : _fileName.CalculateSize());
        }

        /// <summary>
        /// Makes this size of a new picture: the pixels wait in memory until the database is
        /// written, when they are appended to the format's .ithmb file.
        /// </summary>
        internal void SetUpNewImage(IPod iPod, SupportedArtworkFormat format, byte[] imageData, string filePath)
        {
            _iPod = iPod;
            _formatId = format.FormatId;
            _width = (short)format.Width;
            _height = (short)format.Height;
            _imageSize = (uint)imageData.Length;
            _fileSize = (uint)imageData.Length;
            _pixels = imageData;
            _fileName = new DefaultTextSection();
            _fileName.Configure(iPod, filePath, 3, EncodingKind.UTF16);
        }

        public uint FormatId { get { return _formatId; } }
        public uint ImageSize { get { return _imageSize; } }
        public int Width { get { return _width; } }
        public int Height { get { return _height; } }
        public uint Offset { get { return _offset; } internal set { _offset = value; } }
        public bool IsPhoto { get { return _isPhoto; } }

        /// <summary>Name of the .ithmb file, in the database's ":"-separated form.</summary>
        public string FileName
        {
            get { return _fileName == null ? null : _fileName.Data; }
        }

        /// <summary>This size as the original file of a photo: no pixels in a thumbnail file, the file's size.</summary>
        internal void MakeOriginal(long size)
        {
            _pixels = null;
            _imageSize = (uint)size;
            _fileSize = (uint)size;
        }

        /// <summary>Where the size's file lies on the device.</summary>
        public string iThmbPathOnPhone
        {
            get { return FileName == null || _iPod == null ? null : _iPod.ArtworkFolderOnPhone + "/" + FileName.TrimStart(':').Replace(':', '/'); }
        }

        /// <summary>The local copy of the size's file, fetched from the device when first asked for (null when it is not there).</summary>
        public string iThmbPathOnPc
        {
            get
            {
                if (iThmbPathOnPhone == null) return null;
                return _iPod.LocalCopy(iThmbPathOnPhone);
            }
        }

        public string iThmbPathOnPcTemp
        {
            get { return iThmbPathOnPc; }
        }

        /// <summary>The picture of this size: from the pixels waiting in memory or from its .ithmb file.</summary>
        public Bitmap GetBitmap()
        {
            byte[] pixels = _pixels;
            if (pixels == null)
            {
                string local = iThmbPathOnPc;
                if (local == null) return null;
                pixels = new byte[_width * _height * 2];
                using (FileStream stream = File.OpenRead(local))
                {
                    if (_offset + pixels.Length > stream.Length) return null;
                    stream.Seek(_offset, SeekOrigin.Begin);
                    stream.Read(pixels, 0, pixels.Length);
                }
            }
            return ArtworkDatabase.FromPixels(pixels, _width, _height);
        }

        public Image CreateImage()
        {
            return GetBitmap();
        }

        public Image Thumbnail
        {
            get { return GetBitmap(); }
        }

        /// <summary>Pixels of a picture made in this session, not yet in an .ithmb file.</summary>
        internal byte[] PendingPixels
        {
            get { return _pixels; }
            set { _pixels = value; }
        }
    }

    /// <summary>One picture (of a track or a photo) in all the sizes the device keeps.</summary>
    public partial class IPodImage : BaseDatabaseElement
    {
        private int _childCount;
        private int _id;
        private long _trackDBId;
        private byte[] _rest = new byte[0];
        private readonly List<SectionHeader> _records = new List<SectionHeader>();

        public IPodImage()
        {
            InitializeHeader("mhii", 0x98, 28);
        }

        internal override void Read(IPod iPod, BinaryReader reader)
        {
            base.Read(iPod, reader);
            _identifier = reader.ReadChars(4);
            _headerSize = reader.ReadInt32();
            ValidateHeader("mhii");
            _sectionSize = reader.ReadInt32();
            _childCount = reader.ReadInt32();
            _id = reader.ReadInt32();
            _trackDBId = reader.ReadInt64();
            ReadToHeaderEnd(reader);
            for (int i = 0; i < _childCount; i++)
            {
                SectionHeader header = new SectionHeader();
                header.Read(iPod, reader);
                SectionHeader record = header.GetVersion() == 2 || header.GetVersion() == 5
                    ? (SectionHeader)new global::Artwork.ArtworkElement()
                    : new RawSections.RawSection();
                record.AdoptHeader(header);
                record.Read(iPod, reader);
                _records.Add(record);
            }
        }

        internal override void Write(BinaryWriter writer)
        {
            _sectionSize = CalculateSize();
            writer.Write(_identifier);
            writer.Write(_headerSize);
            writer.Write(_sectionSize);
            writer.Write(_records.Count);
            writer.Write(_id);
            writer.Write(_trackDBId);
            writer.Write(_unusedHeader);
            foreach (SectionHeader record in _records)
            {
                record.Write(writer);
            }
        }

        internal override int CalculateSize()
        {
            int size = _headerSize;
            foreach (SectionHeader record in _records) size += record.CalculateSize();
            return size;
        }

        /// <summary>Id the tracks' ArtworkIdLink names (the correlation id of the picture).</summary>
        public int CorrelationID
        {
            get { return _id; }
            internal set { _id = value; }
        }

        public long TrackDBId
        {
            get { return _trackDBId; }
            internal set { _trackDBId = value; }
        }

        /// <summary>The sizes of the picture.</summary>
        public IEnumerable<IPodImageFormat> Formats
        {
            get
            {
                foreach (SectionHeader record in _records)
                {
                    global::Artwork.ArtworkElement artwork = record as global::Artwork.ArtworkElement;
                    if (artwork != null) yield return artwork.GetImageFormat();
                }
            }
        }

        /// <summary>The original file of a photo (the record of kind 5), or null.</summary>
        public IPodImageFormat SrcImageFormat
        {
            get
            {
                foreach (SectionHeader record in _records)
                {
                    global::Artwork.ArtworkElement artwork = record as global::Artwork.ArtworkElement;
                    if (artwork != null && record.GetVersion() == 5) return artwork.GetImageFormat();
                }
                return null;
            }
        }

        public IPodImageFormat FullResolution
        {
            get { return SrcImageFormat; }
        }

        /// <summary>The largest thumbnail size.</summary>
        public IPodImageFormat GetLargestFormat()
        {
            IPodImageFormat largest = null;
            foreach (IPodImageFormat format in Formats)
            {
                if (format == SrcImageFormat) continue;
                if (largest == null || format.Width * format.Height > largest.Width * largest.Height) largest = format;
            }
            return largest;
        }

        /// <summary>The smallest thumbnail size, the one the lists show.</summary>
        public IPodImageFormat iThumbnailFormat
        {
            get
            {
                IPodImageFormat smallest = null;
                foreach (IPodImageFormat format in Formats)
                {
                    if (format == SrcImageFormat) continue;
                    if (smallest == null || format.Width * format.Height < smallest.Width * smallest.Height) smallest = format;
                }
                return smallest;
            }
        }

        public IPodImageFormat ImageData
        {
            get { return GetLargestFormat(); }
        }

        /// <summary>Records the photo's original file (":Full Resolution:..." under the photo folder) and its size.</summary>
        internal void SetOriginal(IPod iPod, string fileName, long size)
        {
            global::Artwork.ArtworkElement record = new global::Artwork.ArtworkElement();
            record.InitializeHeader(AppResources.StringTable.OGo3BI1tc(210160), 24, 24);
            record.SetVersion(5);
            record.Create(iPod, new SupportedArtworkFormat(1, 0, 0), new byte[0], fileName, true);
            record.GetImageFormat().MakeOriginal(size);
            _records.Add(record);
        }

        /// <summary>Adds a size of the picture, made from its pixels.</summary>
        internal IPodImageFormat AddFormat(IPod iPod, SupportedArtworkFormat format, byte[] pixels, string fileName)
        {
            global::Artwork.ArtworkElement record = new global::Artwork.ArtworkElement();
            record.InitializeHeader(AppResources.StringTable.OGo3BI1tc(210160), 24, 24);
            record.SetVersion(2);
            record.Create(iPod, format, pixels, fileName, false);
            _records.Add(record);
            return record.GetImageFormat();
        }
    }

    /// <summary>The pictures of the artwork database.</summary>
    public class ImageList : BaseDatabaseElement
    {
        private readonly List<IPodImage> _images = new List<IPodImage>();

        public ImageList()
        {
            InitializeHeader("mhli", 0x5C, 12);
        }

        internal override void Read(IPod iPod, BinaryReader reader)
        {
            base.Read(iPod, reader);
            _identifier = reader.ReadChars(4);
            _headerSize = reader.ReadInt32();
            ValidateHeader("mhli");
            int count = reader.ReadInt32();
            ReadToHeaderEnd(reader);
            for (int i = 0; i < count; i++)
            {
                IPodImage image = new IPodImage();
                image.Read(iPod, reader);
                _images.Add(image);
            }
        }

        internal override void Write(BinaryWriter writer)
        {
            writer.Write(_identifier);
            writer.Write(_headerSize);
            writer.Write(_images.Count);
            writer.Write(_unusedHeader);
            foreach (IPodImage image in _images) image.Write(writer);
        }

        internal override int GetElementSize()
        {
            int size = _headerSize;
            foreach (IPodImage image in _images) size += image.CalculateSize();
            return size;
        }

        public List<IPodImage> Images
        {
            get { return _images; }
        }
    }
}
