using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;

namespace SharePodLib.Parsers.Artwork
{
    /// <summary>Kind of an album of the phone's photo database.</summary>
    public enum pAlbumKind
    {
        Master = 1,
        Normal = 2,
        FilmRoll = 3,
        ALBUM_ALL = 4,
        PhotoStream = 5,
        itmLibSmartFolder = 6,
        // The names the photo screens give the same kinds.
        ALBUM_MASTER = Master,
        ALBUM_FOLDER = Normal,
        User = Normal,
        bAlbum = Normal,
        ALBUM_LIBRARY = FilmRoll,
        PhotoLibrary = Master,
        CameraRoll = FilmRoll,
        SyncedAlbum = Normal,
    }

    /// <summary>The albums the phone makes itself.</summary>
    public enum PhotoAlbumType
    {
        CameraRoll = pAlbumKind.FilmRoll,
        PhotoStream = pAlbumKind.PhotoStream,
    }

    /// <summary>Albums the photo screens list apart from the user's.</summary>
    public enum eKind
    {
        Recent = pAlbumKind.ALBUM_ALL,
        HiddenUp = pAlbumKind.itmLibSmartFolder,
    }

    /// <summary>One album of the phone's photo database and the ids of its photos, in order.</summary>
    public partial class AlbumItem
    {
        private readonly List<int> _items = new List<int>();

        public AlbumItem()
        {
            Kind = pAlbumKind.Normal;
            ENT = pNameENT.ALBUM;
            ZUUID = Guid.NewGuid().ToByteArray();
        }

        public AlbumItem(string title) : this()
        {
            Title = title;
        }

        public int ID { get; set; }
        public string Title { get; set; }
        public pAlbumKind Kind { get; set; }
        public pNameENT ENT { get; set; }
        /// <summary>Times the album was rewritten.</summary>
        public int OPT { get; set; }
        public pChangeType Operation { get; set; }
        public byte[] ZUUID { get; set; }

        /// <summary>Ids of the album's photos.</summary>
        public List<int> Items
        {
            get { return _items; }
        }

        /// <summary>Count of the album's photos as the database keeps it.</summary>
        public int Count { get; set; }

        public bool IsMaster
        {
            get { return Kind == pAlbumKind.Master; }
            set { if (value) Kind = pAlbumKind.Master; else if (Kind == pAlbumKind.Master) Kind = pAlbumKind.Normal; }
        }

        public pAlbumKind AlbumKind
        {
            get { return Kind; }
            set { Kind = value; }
        }

        public string Name
        {
            get { return Title; }
            set { Title = value; }
        }

        public int FolderID
        {
            get { return ID; }
        }

        public int ItemID
        {
            get { return ID; }
        }

        /// <summary>The photo ids of the album (its assets).</summary>
        public List<int> Assets
        {
            get { return _items; }
        }

        public override string ToString()
        {
            return Title;
        }
    }

    /// <summary>One photo or video of the phone's photo database.</summary>
    public partial class PhotoItem
    {
        public PhotoItem()
        {
            ENT = pNameENT.PHOTO;
            Type = pItemType.JPG;
            Orientation = 1;
            ZUUID = Guid.NewGuid().ToByteArray();
        }

        /// <summary>A photo at a path on the phone.</summary>
        public PhotoItem(string filePathOnPhone) : this()
        {
            FilePathOnPhone = filePathOnPhone;
        }

        public int ID { get; set; }
        public int AddtionID { get; set; }
        public pNameENT ENT { get; set; }
        public pItemType Type { get; set; }
        public pAssetType AssetType { get; set; }
        public pChangeType Operation { get; set; }
        public string FilePathOnPhone { get; set; }
        /// <summary>The file on this computer: the source of a new photo, or the copy fetched from the phone.</summary>
        public string FilePathOnPC { get; set; }
        public long FileSize { get; set; }
        public DateTime CreateDate { get; set; }
        public DateTime ModifyDate { get; set; }
        public int Width { get; set; }
        public int Height { get; set; }
        public int Orientation { get; set; }
        public double Duration { get; set; }
        public int ThumbIndex { get; set; }
        public double Latitude { get; set; }
        public double Longitude { get; set; }
        public byte[] ZUUID { get; set; }
        /// <summary>The photo's thumbnail once made.</summary>
        public Image Thumbnail { get; set; }

        /// <summary>Path of the photo on the phone.</summary>
        public string FilePath
        {
            get { return FilePathOnPhone; }
        }

        /// <summary>Local file of the photo, when there is one; the screens cache thumbnails by it.</summary>
        public string ItemName
        {
            get { return FilePathOnPC; }
        }

        public DateTime DateCreated
        {
            get { return CreateDate; }
        }

        public DateTime DateModified
        {
            get { return ModifyDate; }
        }

        public bool IsVideo
        {
            get { return Type == pItemType.MOV || Type == pItemType.M4V || Type == pItemType.MP4; }
        }

        /// <summary>The place the photo was taken: latitude then longitude, 8 bytes each.</summary>
        public byte[] ToLocationData()
        {
            byte[] data = new byte[16];
            BitConverter.GetBytes(Latitude).CopyTo(data, 0);
            BitConverter.GetBytes(Longitude).CopyTo(data, 8);
            return data;
        }

        internal static pItemType TypeOfFile(string path)
        {
            switch ((Path.GetExtension(path) ?? string.Empty).ToLowerInvariant())
            {
                case ".png": return pItemType.PNG;
                case ".gif": return pItemType.GIF;
                case ".mov": return pItemType.MOV;
                case ".m4v": return pItemType.M4V;
                case ".mp4": return pItemType.MP4;
                default: return pItemType.JPG;
            }
        }
    }

    /// <summary>Progress of a photo sync: the file on its way and the bytes sent of all.</summary>
    public class SyncPhotoEventArgs : EventArgs
    {
        public SyncPhotoEventArgs(string fileName, int current, long transferredSize, long totalSize)
        {
            FileName = fileName;
            Current = current;
            TransferredSize = transferredSize;
            TotalSize = totalSize;
        }

        public string FileName { get; private set; }
        /// <summary>Number of the file on its way, from 1.</summary>
        public int Current { get; private set; }
        public long TransferredSize { get; private set; }
        public long TotalSize { get; private set; }

        public long TransSize
        {
            get { return TransferredSize; }
        }
    }

    /// <summary>Pictures of the artwork and photo files (RGB 565 pixels).</summary>
    public static partial class ArtworkHelper
    {
        /// <summary>The picture of one slot of a thumbnail file in the given format.</summary>
        public static Image CreateImage(byte[] pixels, SupportedArtworkFormat format)
        {
            return ArtworkDatabase.FromPixels(pixels, format.Width, format.Height);
        }
    }

    /// <summary>
    /// A thumbnail file of the photo database: one slot of the format's block size per
    /// thumbnail, at the photo's ThumbIndex. New thumbnails are written into the file at once;
    /// Save flushes it.
    /// </summary>
    public class PhotoThumbs : IDisposable
    {
        private readonly SupportedArtworkFormat _format;
        private FileStream _stream;

        public PhotoThumbs(string filePath, SupportedArtworkFormat format)
        {
            _format = format;
            _stream = new FileStream(filePath, FileMode.OpenOrCreate, FileAccess.ReadWrite);
        }

        public Image ReadThumbnail(int index)
        {
            long offset = (long)index * _format.IThmbBlockSize;
            if (offset + _format.IThmbBlockSize > _stream.Length) return null;
            byte[] pixels = new byte[_format.IThmbBlockSize];
            _stream.Seek(offset, SeekOrigin.Begin);
            _stream.Read(pixels, 0, pixels.Length);
            return ArtworkHelper.CreateImage(pixels, _format);
        }

        public void WriteThumbnail(Image image, PhotoItem item)
        {
            byte[] pixels = ArtworkDatabase.ToPixels(image, _format);
            _stream.Seek((long)item.ThumbIndex * _format.IThmbBlockSize, SeekOrigin.Begin);
            _stream.Write(pixels, 0, pixels.Length);
        }

        public void Save()
        {
            if (_stream != null) _stream.Flush();
        }

        public void Dispose()
        {
            if (_stream != null)
            {
                _stream.Dispose();
                _stream = null;
            }
        }
    }
}
