using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.IO;
using IPodArtworkSync;
using SharePodLib.Parsers.iTunesDB;
using Section = PodHeaders.SectionHeader;

namespace SharePodLib.Parsers.Artwork
{
    /// <summary>
    /// The device's artwork database (iTunes_Control/Artwork/ArtworkDB): the pictures of the
    /// tracks in every size the device shows, the album list and the list of picture files. The
    /// pixels themselves live in one .ithmb file per size, next to the database.
    /// </summary>
    public partial class ArtworkDatabase : BaseDatabaseElement
    {
        private int _unk1;
        private int _unk2 = 2;
        private int _unk3;
        private int _nextId;
        private readonly List<Section> _sections = new List<Section>();

        public ArtworkDatabase()
        {
            InitializeHeader("mhfd", 0x84, 32);
        }

        internal override void Read(IPod iPod, BinaryReader reader)
        {
            base.Read(iPod, reader);
            _identifier = reader.ReadChars(4);
            _headerSize = reader.ReadInt32();
            ValidateHeader("mhfd");
            _sectionSize = reader.ReadInt32();
            _unk1 = reader.ReadInt32();
            _unk2 = reader.ReadInt32();
            int count = reader.ReadInt32();
            _unk3 = reader.ReadInt32();
            _nextId = reader.ReadInt32();
            ReadToHeaderEnd(reader);
            _sections.Clear();
            for (int i = 0; i < count; i++)
            {
                Section section = new Section();
                section.Read(iPod, reader);
                _sections.Add(section);
            }
        }

        internal override void Write(BinaryWriter writer)
        {
            _sectionSize = GetSize();
            writer.Write(_identifier);
            writer.Write(_headerSize);
            writer.Write(_sectionSize);
            writer.Write(_unk1);
            writer.Write(_unk2);
            writer.Write(_sections.Count);
            writer.Write(_unk3);
            writer.Write(_nextId);
            writer.Write(_unusedHeader);
            foreach (Section section in _sections)
            {
                section.Write(writer);
            }
        }

        internal override int GetSize()
        {
            int size = _headerSize;
            foreach (Section section in _sections)
            {
                size += section.GetContentSize();
            }
            return size;
        }

        /// <summary>An empty database: no pictures, no albums, no picture files.</summary>
        internal void CreateNew(IPod iPod)
        {
            _iPod = iPod;
            _sections.Clear();
            _sections.Add(Section.Create(iPod, SectionKind.Artwork));
            _sections.Add(Section.Create(iPod, SectionKind.Unknown));
            _sections.Add(Section.Create(iPod, SectionKind.Linked));
            _nextId = 100;
        }

        private Section Find(SectionKind kind)
        {
            foreach (Section section in _sections)
            {
                if (section.GetKind() == kind) return section;
            }
            return null;
        }

        public ImageList Images
        {
            get
            {
                Section section = Find(SectionKind.Artwork);
                return section == null ? null : ((App.Sync.Artwork.ArtworkElement)section.GetContent()).GetArtwork();
            }
        }

        internal ArtworkList Files
        {
            get
            {
                Section section = Find(SectionKind.Linked);
                return section == null ? null : ((PodHeaders.LinkedSection)section.GetContent()).GetFiles();
            }
        }

        public IPodImage FindImage(int correlationId)
        {
            if (Images == null) return null;
            foreach (IPodImage image in Images.Images)
            {
                if (image.CorrelationID == correlationId) return image;
            }
            return null;
        }

        /// <summary>
        /// Gives a track a picture: the picture in every album artwork size, a new id the track
        /// links to, and an entry for each size's picture file.
        /// </summary>
        public IPodImage AddArtwork(Track track, Image picture)
        {
            IPodImage image = new IPodImage();
            image._iPod = _iPod;
            image.CorrelationID = Math.Max(_nextId, _iPod.GetIdCounter().NextArtworkId());
            _nextId = image.CorrelationID + 1;
            image.TrackDBId = track.DBId;
            foreach (SupportedArtworkFormat format in SupportedArtworkFormat.AlbumArtwork)
            {
                IPodImageFormat added = image.AddFormat(_iPod, format, ToPixels(picture, format), FileNameOf(format));
                EnsureFileEntry(added);
            }
            Images.Images.Add(image);
            track.ArtworkIdLink = (uint)image.CorrelationID;
            return image;
        }

        internal List<Section> Sections
        {
            get { return _sections; }
        }

        /// <summary>A new picture (a photo) in one size, with an id of its own.</summary>
        internal IPodImage AddPicture(Image picture, SupportedArtworkFormat format)
        {
            IPodImage image = new IPodImage();
            image._iPod = _iPod;
            image.CorrelationID = Math.Max(_nextId, _iPod.GetIdCounter().NextArtworkId());
            _nextId = image.CorrelationID + 1;
            EnsureFileEntry(image.AddFormat(_iPod, format, ToPixels(picture, format), FileNameOf(format)));
            Images.Images.Add(image);
            return image;
        }

        private void EnsureFileEntry(IPodImageFormat format)
        {
            foreach (DatabaseSections.SectionHeader entry in Files.EnumerateEntries())
            {
                if (entry.SecondOffset() == format.FormatId) return;
            }
            Files.AddImageEntry(format);
        }

        /// <summary>Name of a size's picture file, in the database's ":"-separated form.</summary>
        internal static string FileNameOf(SupportedArtworkFormat format)
        {
            return ":F" + format.FormatId + "_1.ithmb";
        }

        /// <summary>The picture scaled to the size, as 16-bit RGB 565 pixels, row by row.</summary>
        internal static byte[] ToPixels(Image picture, SupportedArtworkFormat format)
        {
            byte[] pixels = new byte[format.ImageSize];
            using (Bitmap scaled = new Bitmap(format.Width, format.Height))
            {
                using (Graphics g = Graphics.FromImage(scaled))
                {
                    g.InterpolationMode = InterpolationMode.HighQualityBicubic;
                    g.DrawImage(picture, 0, 0, format.Width, format.Height);
                }
                int i = 0;
                for (int y = 0; y < format.Height; y++)
                {
                    for (int x = 0; x < format.Width; x++)
                    {
                        Color c = scaled.GetPixel(x, y);
                        ushort v = (ushort)(((c.R >> 3) << 11) | ((c.G >> 2) << 5) | (c.B >> 3));
                        pixels[i++] = (byte)v;
                        pixels[i++] = (byte)(v >> 8);
                    }
                }
            }
            return pixels;
        }

        /// <summary>A picture back from its RGB 565 pixels.</summary>
        internal static Bitmap FromPixels(byte[] pixels, int width, int height)
        {
            Bitmap bitmap = new Bitmap(width, height);
            int i = 0;
            for (int y = 0; y < height; y++)
            {
                for (int x = 0; x < width; x++)
                {
                    ushort v = (ushort)(pixels[i] | (pixels[i + 1] << 8));
                    i += 2;
                    bitmap.SetPixel(x, y, Color.FromArgb((v >> 11) << 3, ((v >> 5) & 0x3F) << 2, (v & 0x1F) << 3));
                }
            }
            return bitmap;
        }
    }
}
