using System;
using System.Collections.Generic;
using System.Drawing;
using System.IO;
using System.Text;
using PodHeaders;
using SharePodLib.Records;

namespace SharePodLib.Parsers.Artwork
{
    /// <summary>An album of the photo database of the older systems: its id, title and pictures.</summary>
    public class ImageAlbum
    {
        private readonly List<IPodImage> _images = new List<IPodImage>();

        internal ImageAlbum(int folderId, string title, bool isMaster)
        {
            FolderID = folderId;
            Title = title;
            IsMaster = isMaster;
        }

        public int FolderID { get; private set; }
        public string Title { get; set; }
        public bool IsMaster { get; private set; }
        public pChangeType Operation { get; set; }

        public List<IPodImage> Images
        {
            get { return _images; }
        }

        public int ImageCount
        {
            get { return _images.Count; }
        }

        public override string ToString()
        {
            return Title;
        }
    }

    /// <summary>The albums of the photo database; the first is the master album (every photo).</summary>
    public class ImageAlbumList
    {
        private readonly List<ImageAlbum> _albums = new List<ImageAlbum>();

        public List<ImageAlbum> Albums
        {
            get { return _albums; }
        }
    }

    /// <summary>
    /// The photo database of the older systems (Photos/Photo Database): an artwork database
    /// whose pictures are the photos (a thumbnail in each device size plus the original file,
    /// under Photos/Full Resolution) and whose album list holds the albums. Save writes it and
    /// queues the database, thumbnail files and originals in IPod.DicUploadFilesPhoto.
    /// </summary>
    public partial class PhotoDB
    {
        private const string DatabaseName = "Photo Database";
        private readonly IPod _iPod;
        private readonly ArtworkDatabase _db = new ArtworkDatabase();
        private readonly ImageAlbumList _albums = new ImageAlbumList();
        private readonly Dictionary<IPodImage, string> _originals = new Dictionary<IPodImage, string>();

        public PhotoDB(IPod iPod)
        {
            _iPod = iPod;
            Load();
        }

        public IPod iPod
        {
            get { return _iPod; }
        }

        public IntPtr MobileAfcHandle
        {
            get { return _iPod.MobileAfcHandle; }
        }

        public ImageAlbumList PhotoAlbumList
        {
            get { return _albums; }
        }

        public List<ImageAlbum> Albums
        {
            get { return _albums.Albums; }
        }

        /// <summary>File names of the photos taken off the device, for the screens to delete there.</summary>
        public List<string> DeletePhotos
        {
            get { return _iPod.DeletedPhotos; }
        }

        private string DatabasePathOnPhone
        {
            get { return _iPod.PhotoFolder + DatabaseName; }
        }

        /// <summary>Reads the database from the device, or starts an empty one with its master album.</summary>
        public void Load()
        {
            _albums.Albums.Clear();
            _originals.Clear();
            string local = _iPod.CreateTempPath();
            if (_iPod.Device.Exists(_iPod.MobileAfcHandle, DatabasePathOnPhone) && _iPod.Device.DownFromPhone(_iPod.MobileAfcHandle, DatabasePathOnPhone, local))
            {
                using (BinaryReader reader = new BinaryReader(File.OpenRead(local)))
                {
                    _db.Read(_iPod, reader);
                }
                ReadAlbums();
            }
            else
            {
                _db.CreateNew(_iPod);
            }
            if (Master == null)
            {
                ImageAlbum master = new ImageAlbum(NextFolderId(), "Photo Library", true);
                master.Images.AddRange(_db.Images.Images);
                _albums.Albums.Insert(0, master);
            }
        }

        public void Parse()
        {
            Load();
        }

        private ImageAlbum Master
        {
            get { return _albums.Albums.Find(a => a.IsMaster); }
        }

        private PayloadSections.PayloadSection AlbumSection
        {
            get
            {
                foreach (SectionHeader section in _db.Sections)
                {
                    if (section.GetKind() == SectionKind.Unknown) return (PayloadSections.PayloadSection)section.GetContent();
                }
                return null;
            }
        }

        /// <summary>
        /// The album list: "mhla", header size, count, then per album "mhba", header size, total
        /// size, record count, picture count, album id, unused, kind (1 master, 2 album), its
        /// title record, then one "mhia" entry (header size, size, unused, picture id) a picture.
        /// </summary>
        private void ReadAlbums()
        {
            byte[] data = AlbumSection.Data;
            using (BinaryReader reader = new BinaryReader(new MemoryStream(data)))
            {
                reader.ReadBytes(8);
                int count = reader.ReadInt32();
                reader.BaseStream.Position = BitConverter.ToInt32(data, 4);
                for (int i = 0; i < count; i++)
                {
                    long start = reader.BaseStream.Position;
                    reader.ReadChars(4);
                    int headerSize = reader.ReadInt32();
                    reader.ReadInt32();
                    int records = reader.ReadInt32();
                    int pictures = reader.ReadInt32();
                    int id = reader.ReadInt32();
                    reader.ReadInt32();
                    int kind = reader.ReadInt32();
                    reader.BaseStream.Position = start + headerSize;
                    string title = string.Empty;
                    for (int r = 0; r < records; r++)
                    {
                        PodSections.SectionHeader header = new PodSections.SectionHeader();
                        header.Read(_iPod, reader);
                        UnicodeDataRecord text = new UnicodeDataRecord();
                        text.AdoptHeader(header);
                        text.Read(_iPod, reader);
                        if (text.GetVersion() == 1) title = text.Data;
                    }
                    ImageAlbum album = new ImageAlbum(id, title, kind == 1);
                    for (int p = 0; p < pictures; p++)
                    {
                        long entry = reader.BaseStream.Position;
                        reader.ReadChars(4);
                        int entryHeader = reader.ReadInt32();
                        reader.ReadInt32();
                        reader.ReadInt32();
                        IPodImage image = _db.FindImage(reader.ReadInt32());
                        if (image != null) album.Images.Add(image);
                        reader.BaseStream.Position = entry + entryHeader;
                    }
                    _albums.Albums.Add(album);
                }
            }
        }

        private byte[] WriteAlbums()
        {
            MemoryStream body = new MemoryStream();
            BinaryWriter w = new BinaryWriter(body);
            foreach (ImageAlbum album in _albums.Albums)
            {
                if (album.Operation == pChangeType.Del) continue;
                MemoryStream records = new MemoryStream();
                BinaryWriter rw = new BinaryWriter(records);
                SharePodLib.Parsers.iTunesDB.Track.NewTextRecord(1, album.Title ?? string.Empty).Write(rw);
                foreach (IPodImage image in album.Images)
                {
                    rw.Write(Encoding.ASCII.GetBytes("mhia"));
                    rw.Write(0x28);
                    rw.Write(0x28);
                    rw.Write(0);
                    rw.Write(image.CorrelationID);
                    rw.Write(new byte[0x28 - 20]);
                }
                rw.Flush();
                w.Write(Encoding.ASCII.GetBytes("mhba"));
                w.Write(0x94);
                w.Write(0x94 + (int)records.Length);
                w.Write(1);
                w.Write(album.Images.Count);
                w.Write(album.FolderID);
                w.Write(0);
                w.Write(album.IsMaster ? 1 : 2);
                w.Write(new byte[0x94 - 32]);
                w.Write(records.ToArray());
            }
            w.Flush();
            MemoryStream list = new MemoryStream();
            BinaryWriter lw = new BinaryWriter(list);
            lw.Write(Encoding.ASCII.GetBytes("mhla"));
            lw.Write(0x5C);
            lw.Write(_albums.Albums.FindAll(a => a.Operation != pChangeType.Del).Count);
            lw.Write(new byte[0x5C - 12]);
            lw.Write(body.ToArray());
            lw.Flush();
            return list.ToArray();
        }

        private int NextFolderId()
        {
            int id = 99;
            foreach (ImageAlbum album in _albums.Albums) id = Math.Max(id, album.FolderID);
            return id + 1;
        }

        #region Albums

        public ImageAlbum GetFolder(string name)
        {
            return _albums.Albums.Find(a => a.Operation != pChangeType.Del && a.Title == name);
        }

        public ImageAlbum GetAlbumFolderByName(string name)
        {
            return GetFolder(name);
        }

        public ImageAlbum GetImageAlbumByName(string name)
        {
            return GetFolder(name);
        }

        public bool ContainsFolder(string name)
        {
            return GetFolder(name) != null;
        }

        public ImageAlbum AddFolder(string name)
        {
            ImageAlbum album = new ImageAlbum(NextFolderId(), name, false);
            album.Operation = pChangeType.Add;
            _albums.Albums.Add(album);
            return album;
        }

        public ImageAlbum AddBelt(string name)
        {
            return AddFolder(name);
        }

        public ImageAlbum AddAlbum(string name)
        {
            return AddFolder(name);
        }

        public void RemoveFolder(int folderId)
        {
            ImageAlbum album = _albums.Albums.Find(a => a.FolderID == folderId);
            if (album == null || album.IsMaster) return;
            if (album.Operation == pChangeType.Add) _albums.Albums.Remove(album);
            else album.Operation = pChangeType.Del;
        }

        public void RenameFolder(string oldTitle, string newTitle)
        {
            ImageAlbum album = GetFolder(oldTitle);
            if (album != null) album.Title = newTitle;
        }

        #endregion

        #region Photos

        /// <summary>
        /// Adds a picture file of this computer to an album (and the master album): its
        /// thumbnails go into the database, the file itself to Photos/Full Resolution on Save.
        /// </summary>
        public IPodImage AddPhoto(ImageAlbum album, string file)
        {
            IPodImage image;
            using (Image picture = Image.FromFile(file))
            {
                image = _db.AddPicture(picture, SupportedArtworkFormat.PhotoThumbnail);
            }
            string original = ":Full Resolution:" + DateTime.Now.ToString("yyyy:MM:dd") + ":" + image.CorrelationID + Path.GetExtension(file).ToLowerInvariant();
            image.SetOriginal(_iPod, original, new FileInfo(file).Length);
            _originals[image] = file;
            if (!Master.Images.Contains(image)) Master.Images.Add(image);
            AddPhotoToLib(album, image);
            return image;
        }

        public void AddPhotoToLib(ImageAlbum album, IPodImage image)
        {
            if (album != null && !album.Images.Contains(image)) album.Images.Add(image);
        }

        public void AddPhotoToAlbum(ImageAlbum album, IPodImage image)
        {
            AddPhotoToLib(album, image);
        }

        public void RemovePhotoFromLib(ImageAlbum album, IPodImage image)
        {
            if (album != null) album.Images.Remove(image);
        }

        /// <summary>Takes a photo out of every album and the database; its original is deleted from the device by the screens (DeletePhotos).</summary>
        public void RemovePhoto(IPodImage image)
        {
            foreach (ImageAlbum album in _albums.Albums) album.Images.Remove(image);
            _db.Images.Images.Remove(image);
            _originals.Remove(image);
            IPodImageFormat original = image.SrcImageFormat;
            if (original != null && original.FileName != null && !DeletePhotos.Contains(original.FileName.TrimStart(':').Replace(':', '/')))
            {
                DeletePhotos.Add(original.FileName.TrimStart(':').Replace(':', '/'));
            }
        }

        /// <summary>The thumbnail files, by their device paths.</summary>
        public List<string> iThmbFiles
        {
            get
            {
                List<string> files = new List<string>();
                foreach (IPodImage image in _db.Images.Images)
                {
                    foreach (IPodImageFormat format in image.Formats)
                    {
                        if (format != image.SrcImageFormat && format.FileName != null && !files.Contains(format.iThmbPathOnPhone)) files.Add(format.iThmbPathOnPhone);
                    }
                }
                return files;
            }
        }

        #endregion

        /// <summary>Writes the database and queues it, its thumbnail files and the new originals for the device.</summary>
        public void Save()
        {
            AlbumSection.Data = WriteAlbums();
            _iPod.SaveArtworkTo(_db, _iPod.PhotoFolder.TrimEnd('/'), DatabaseName);
            foreach (KeyValuePair<IPodImage, string> original in _originals)
            {
                _iPod.DicUploadFilesPhoto[original.Key.SrcImageFormat.iThmbPathOnPhone] = original.Value;
            }
            _originals.Clear();
            _albums.Albums.RemoveAll(a => a.Operation == pChangeType.Del);
            foreach (ImageAlbum album in _albums.Albums) album.Operation = pChangeType.None;
        }
    }
}
