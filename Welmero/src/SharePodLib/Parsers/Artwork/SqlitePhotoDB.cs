using System;
using System.Collections.Generic;
using System.Data.SQLite;
using System.Drawing;
using System.IO;
using Welmero.Device;

namespace SharePodLib.Parsers.Artwork
{
    /// <summary>The photo database of a phone from system 4.2 on: albums, photos and their files.</summary>
    public interface ISqlitePhotoDB : IDisposable
    {
        event EventHandler<SyncPhotoEventArgs> SyncStart;
        event EventHandler<SyncPhotoEventArgs> SyncProgress;

        List<AlbumItem> Albums { get; }
        List<PhotoItem> Photos { get; }
        bool NeedRepair { get; }
        bool NeedConvert { get; }

        List<PhotoItem> GetItems(AlbumItem album);
        bool Load();
        bool Reload();
        bool Save();
        bool Sync();
        bool Clear();
        bool Repair();
        void Close();
        Image GetThumbnail(string strPathOnPhone);
        bool ContainsFolder(string strTitle);
        AlbumItem GetAlbumFolderByName(string strTitle);
        AlbumItem AddFolder(string strTitle);
        PhotoItem AddPhoto(string imgFile, AlbumItem pFolder = null);
        void AddPhotoToLib(AlbumItem folder, PhotoItem item);
        void RemoveFolder(AlbumItem folder);
        void RemovePhoto(PhotoItem item);
        void RemovePhotoFromLib(AlbumItem folder, PhotoItem item);
        void RenameFolder(AlbumItem folder, string newTitle);
    }

    /// <summary>
    /// The phone's photo database (PhotoData/Photos.sqlite): table Photo (one row a photo: its
    /// folder and file under the media folder, kind, size, dates, thumbnail slot), PhotoAlbum
    /// (one row an album: kind and title) and Album_Photo (the photos of each album, in order).
    /// Thumbnails sit in PhotoData/Thumbnails.ithmb, one slot of the thumbnail size a photo.
    /// The database is copied to this computer on loading; changes are kept in memory, marked
    /// by each item's Operation, until Sync writes them and moves the files.
    /// </summary>
    public class SqlitePhotoDB_4X : ISqlitePhotoDB
    {
        internal const string Schema =
            "CREATE TABLE IF NOT EXISTS Photo (primaryKey INTEGER PRIMARY KEY, type INTEGER, directory TEXT, filename TEXT, " +
            "captureTime REAL, modDate REAL, width INTEGER, height INTEGER, orientation INTEGER, duration REAL, fileSize INTEGER, " +
            "thumbnailIndex INTEGER, savedAssetType INTEGER);" +
            "CREATE TABLE IF NOT EXISTS PhotoAlbum (primaryKey INTEGER PRIMARY KEY, kind INTEGER, title TEXT);" +
            "CREATE TABLE IF NOT EXISTS Album_Photo (album INTEGER, photo INTEGER, sortOrder INTEGER);";

        private readonly iPhoneDevice _device;
        private readonly List<AlbumItem> _albums = new List<AlbumItem>();
        private readonly List<PhotoItem> _photos = new List<PhotoItem>();
        private readonly Dictionary<string, Image> _thumbnails = new Dictionary<string, Image>(StringComparer.OrdinalIgnoreCase);
        private readonly string _tempFolder = Path.Combine(Path.GetTempPath(), "SharePod", Guid.NewGuid().ToString("N"));
        private string _localDB;
        private bool _loaded;

        public event EventHandler<SyncPhotoEventArgs> SyncStart;
        public event EventHandler<SyncPhotoEventArgs> SyncProgress;

        public SqlitePhotoDB_4X(iPhoneDevice device)
        {
            _device = device;
            Directory.CreateDirectory(_tempFolder);
        }

        private string MediaFolder { get { return _device.iPath.Media; } }
        private string DatabasePathOnPhone { get { return MediaFolder + "PhotoData/Photos.sqlite"; } }
        private string ThumbsPathOnPhone { get { return MediaFolder + "PhotoData/Thumbnails.ithmb"; } }

        public List<AlbumItem> Albums { get { return _albums; } }
        public List<PhotoItem> Photos { get { return _photos; } }

        /// <summary>A photo whose file is gone from the phone leaves the database to be repaired.</summary>
        public bool NeedRepair
        {
            get
            {
                foreach (PhotoItem photo in _photos)
                {
                    if (photo.Operation != pChangeType.Add && !_device.Exists(photo.FilePathOnPhone)) return true;
                }
                return false;
            }
        }

        /// <summary>A phone with photos but no database of them needs one made.</summary>
        public bool NeedConvert
        {
            get { return !_device.Exists(DatabasePathOnPhone) && _device.Exists(MediaFolder + "DCIM"); }
        }

        #region Loading

        public bool Load()
        {
            return _loaded || Reload();
        }

        /// <summary>Reads the database from the phone again, dropping changes not synced.</summary>
        public bool Reload()
        {
            _albums.Clear();
            _photos.Clear();
            _thumbnails.Clear();
            _localDB = Path.Combine(_tempFolder, Guid.NewGuid().ToString("N") + ".sqlite");
            if (!_device.Exists(DatabasePathOnPhone) || !_device.DownFromPhone(DatabasePathOnPhone, _localDB))
            {
                SQLiteConnection.CreateFile(_localDB);
            }
            using (SQLiteConnection db = Open())
            {
                Execute(db, Schema);
                using (SQLiteDataReader reader = new SQLiteCommand("SELECT primaryKey, type, directory, filename, captureTime, modDate, width, height, orientation, duration, fileSize, thumbnailIndex, savedAssetType FROM Photo ORDER BY primaryKey", db).ExecuteReader())
                {
                    while (reader.Read())
                    {
                        PhotoItem photo = new PhotoItem("/" + reader.GetString(2).Trim('/') + "/" + reader.GetString(3));
                        photo.ID = reader.GetInt32(0);
                        photo.Type = (pItemType)reader.GetInt32(1);
                        photo.CreateDate = DateTime.FromOADate(reader.GetDouble(4));
                        photo.ModifyDate = DateTime.FromOADate(reader.GetDouble(5));
                        photo.Width = reader.GetInt32(6);
                        photo.Height = reader.GetInt32(7);
                        photo.Orientation = reader.GetInt32(8);
                        photo.Duration = reader.GetDouble(9);
                        photo.FileSize = reader.GetInt64(10);
                        photo.ThumbIndex = reader.GetInt32(11);
                        photo.AssetType = (pAssetType)reader.GetInt32(12);
                        _photos.Add(photo);
                    }
                }
                using (SQLiteDataReader reader = new SQLiteCommand("SELECT primaryKey, kind, title FROM PhotoAlbum ORDER BY primaryKey", db).ExecuteReader())
                {
                    while (reader.Read())
                    {
                        AlbumItem album = new AlbumItem(reader.IsDBNull(2) ? string.Empty : reader.GetString(2));
                        album.ID = reader.GetInt32(0);
                        album.Kind = (pAlbumKind)reader.GetInt32(1);
                        _albums.Add(album);
                    }
                }
                foreach (AlbumItem album in _albums)
                {
                    SQLiteCommand members = new SQLiteCommand("SELECT photo FROM Album_Photo WHERE album = @album ORDER BY sortOrder", db);
                    members.Parameters.AddWithValue("@album", album.ID);
                    using (SQLiteDataReader reader = members.ExecuteReader())
                    {
                        while (reader.Read()) album.Items.Add(reader.GetInt32(0));
                    }
                    album.Count = album.Items.Count;
                }
            }
            // The phone's own albums: every photo (master) and the camera roll.
            if (FindKind(pAlbumKind.Master) == null) _albums.Insert(0, NewAlbum("Photo Library", pAlbumKind.Master, pChangeType.Add));
            if (FindKind(pAlbumKind.FilmRoll) == null) _albums.Insert(1, NewAlbum("Camera Roll", pAlbumKind.FilmRoll, pChangeType.Add));
            LoadThumbnails();
            _loaded = true;
            return true;
        }

        private void LoadThumbnails()
        {
            string local = Path.Combine(_tempFolder, Guid.NewGuid().ToString("N") + ".ithmb");
            if (!_device.Exists(ThumbsPathOnPhone) || !_device.DownFromPhone(ThumbsPathOnPhone, local)) return;
            using (PhotoThumbs thumbs = new PhotoThumbs(local, SupportedArtworkFormat.PhotoThumbnail))
            {
                foreach (PhotoItem photo in _photos)
                {
                    Image thumbnail = thumbs.ReadThumbnail(photo.ThumbIndex);
                    if (thumbnail != null)
                    {
                        photo.Thumbnail = thumbnail;
                        _thumbnails[photo.FilePathOnPhone] = thumbnail;
                    }
                }
            }
        }

        private SQLiteConnection Open()
        {
            SQLiteConnection db = new SQLiteConnection("Data Source=" + _localDB);
            db.Open();
            return db;
        }

        private static void Execute(SQLiteConnection db, string sql)
        {
            new SQLiteCommand(sql, db).ExecuteNonQuery();
        }

        #endregion

        #region Queries

        /// <summary>The photos of an album, in its order; null names every photo.</summary>
        public List<PhotoItem> GetItems(AlbumItem album)
        {
            List<PhotoItem> items = new List<PhotoItem>();
            if (album == null || album.IsMaster)
            {
                foreach (PhotoItem photo in _photos)
                {
                    if (photo.Operation != pChangeType.Del) items.Add(photo);
                }
                return items;
            }
            foreach (int id in album.Items)
            {
                PhotoItem photo = FindPhoto(id);
                if (photo != null && photo.Operation != pChangeType.Del) items.Add(photo);
            }
            return items;
        }

        public Image GetThumbnail(string strPathOnPhone)
        {
            Image thumbnail;
            return strPathOnPhone != null && _thumbnails.TryGetValue(strPathOnPhone, out thumbnail) ? thumbnail : null;
        }

        public bool ContainsFolder(string strTitle)
        {
            return GetAlbumFolderByName(strTitle) != null;
        }

        public AlbumItem GetAlbumFolderByName(string strTitle)
        {
            foreach (AlbumItem album in _albums)
            {
                if (album.Operation != pChangeType.Del && album.Title == strTitle) return album;
            }
            return null;
        }

        private AlbumItem FindKind(pAlbumKind kind)
        {
            foreach (AlbumItem album in _albums)
            {
                if (album.Kind == kind) return album;
            }
            return null;
        }

        private PhotoItem FindPhoto(int id)
        {
            foreach (PhotoItem photo in _photos)
            {
                if (photo.ID == id) return photo;
            }
            return null;
        }

        #endregion

        #region Changes

        private AlbumItem NewAlbum(string title, pAlbumKind kind, pChangeType operation)
        {
            AlbumItem album = new AlbumItem(title);
            int id = 0;
            foreach (AlbumItem other in _albums) id = Math.Max(id, other.ID);
            album.ID = id + 1;
            album.Kind = kind;
            album.Operation = operation;
            return album;
        }

        public AlbumItem AddFolder(string strTitle)
        {
            AlbumItem album = NewAlbum(strTitle, pAlbumKind.Normal, pChangeType.Add);
            _albums.Add(album);
            return album;
        }

        /// <summary>
        /// Adds a picture or video file of this computer: without an album it goes to the camera
        /// roll (DCIM), else to the synced photos and that album. Its file and thumbnail go to the
        /// phone on Sync.
        /// </summary>
        public PhotoItem AddPhoto(string imgFile, AlbumItem pFolder = null)
        {
            PhotoItem photo = new PhotoItem();
            int id = 0, thumb = -1;
            foreach (PhotoItem other in _photos)
            {
                id = Math.Max(id, other.ID);
                thumb = Math.Max(thumb, other.ThumbIndex);
            }
            photo.ID = id + 1;
            photo.ThumbIndex = thumb + 1;
            photo.Operation = pChangeType.Add;
            photo.FilePathOnPC = imgFile;
            photo.Type = PhotoItem.TypeOfFile(imgFile);
            FileInfo info = new FileInfo(imgFile);
            photo.FileSize = info.Length;
            photo.CreateDate = info.CreationTime;
            photo.ModifyDate = info.LastWriteTime;
            if (!photo.IsVideo)
            {
                using (Image image = Image.FromFile(imgFile))
                {
                    photo.Width = image.Width;
                    photo.Height = image.Height;
                    photo.Thumbnail = new Bitmap(image, SupportedArtworkFormat.PhotoThumbnail.Width, SupportedArtworkFormat.PhotoThumbnail.Height);
                }
            }
            string name = string.Format("IMG_{0:0000}{1}", photo.ID, Path.GetExtension(imgFile).ToUpperInvariant());
            if (pFolder == null)
            {
                photo.AssetType = pAssetType.CameraRoll;
                photo.FilePathOnPhone = MediaFolder + "DCIM/100APPLE/" + name;
                AddPhotoToLib(FindKind(pAlbumKind.FilmRoll), photo);
            }
            else
            {
                photo.AssetType = pAssetType.Photo;
                photo.FilePathOnPhone = MediaFolder + "PhotoData/Sync/100SYNCD/" + name;
                AddPhotoToLib(pFolder, photo);
            }
            _photos.Add(photo);
            if (photo.Thumbnail != null) _thumbnails[photo.FilePathOnPhone] = photo.Thumbnail;
            return photo;
        }

        public void AddPhotoToLib(AlbumItem folder, PhotoItem item)
        {
            if (folder == null || folder.Items.Contains(item.ID)) return;
            folder.Items.Add(item.ID);
            Changed(folder);
        }

        public void RemovePhotoFromLib(AlbumItem folder, PhotoItem item)
        {
            if (folder != null && folder.Items.Remove(item.ID)) Changed(folder);
        }

        /// <summary>Takes a photo off the phone: out of every album, its file deleted on Sync.</summary>
        public void RemovePhoto(PhotoItem item)
        {
            if (item.Operation == pChangeType.Add) _photos.Remove(item);
            else item.Operation = pChangeType.Del;
            foreach (AlbumItem album in _albums) RemovePhotoFromLib(album, item);
            _thumbnails.Remove(item.FilePathOnPhone ?? string.Empty);
        }

        public void RemoveFolder(AlbumItem folder)
        {
            if (folder.Operation == pChangeType.Add) _albums.Remove(folder);
            else folder.Operation = pChangeType.Del;
        }

        public void RenameFolder(AlbumItem folder, string newTitle)
        {
            folder.Title = newTitle;
            Changed(folder);
        }

        private static void Changed(AlbumItem album)
        {
            if (album.Operation == pChangeType.None) album.Operation = pChangeType.Mod;
        }

        /// <summary>Marks every item unchanged and forgets those removed.</summary>
        public bool Clear()
        {
            _albums.RemoveAll(a => a.Operation == pChangeType.Del);
            _photos.RemoveAll(p => p.Operation == pChangeType.Del);
            foreach (AlbumItem album in _albums) { album.Operation = pChangeType.None; album.Count = album.Items.Count; }
            foreach (PhotoItem photo in _photos) photo.Operation = pChangeType.None;
            return true;
        }

        /// <summary>Drops the photos whose files are gone from the phone, then syncs.</summary>
        public bool Repair()
        {
            foreach (PhotoItem photo in new List<PhotoItem>(_photos))
            {
                if (photo.Operation != pChangeType.Add && !_device.Exists(photo.FilePathOnPhone)) RemovePhoto(photo);
            }
            return Sync();
        }

        #endregion

        #region Writing

        /// <summary>Writes the database and thumbnails here and sends both to the phone.</summary>
        public bool Save()
        {
            using (SQLiteConnection db = Open())
            {
                using (SQLiteTransaction transaction = db.BeginTransaction())
                {
                    Execute(db, "DELETE FROM Photo; DELETE FROM PhotoAlbum; DELETE FROM Album_Photo;");
                    foreach (PhotoItem photo in _photos)
                    {
                        if (photo.Operation == pChangeType.Del) continue;
                        string folder = photo.FilePathOnPhone.Substring(0, photo.FilePathOnPhone.LastIndexOf('/'));
                        SQLiteCommand insert = new SQLiteCommand("INSERT INTO Photo VALUES (@id, @type, @dir, @file, @created, @modified, @width, @height, @orientation, @duration, @size, @thumb, @asset)", db);
                        insert.Parameters.AddWithValue("@id", photo.ID);
                        insert.Parameters.AddWithValue("@type", (int)photo.Type);
                        insert.Parameters.AddWithValue("@dir", folder.Trim('/'));
                        insert.Parameters.AddWithValue("@file", Path.GetFileName(photo.FilePathOnPhone));
                        insert.Parameters.AddWithValue("@created", photo.CreateDate.ToOADate());
                        insert.Parameters.AddWithValue("@modified", photo.ModifyDate.ToOADate());
                        insert.Parameters.AddWithValue("@width", photo.Width);
                        insert.Parameters.AddWithValue("@height", photo.Height);
                        insert.Parameters.AddWithValue("@orientation", photo.Orientation);
                        insert.Parameters.AddWithValue("@duration", photo.Duration);
                        insert.Parameters.AddWithValue("@size", photo.FileSize);
                        insert.Parameters.AddWithValue("@thumb", photo.ThumbIndex);
                        insert.Parameters.AddWithValue("@asset", (int)photo.AssetType);
                        insert.ExecuteNonQuery();
                    }
                    foreach (AlbumItem album in _albums)
                    {
                        if (album.Operation == pChangeType.Del) continue;
                        SQLiteCommand insert = new SQLiteCommand("INSERT INTO PhotoAlbum VALUES (@id, @kind, @title)", db);
                        insert.Parameters.AddWithValue("@id", album.ID);
                        insert.Parameters.AddWithValue("@kind", (int)album.Kind);
                        insert.Parameters.AddWithValue("@title", album.Title);
                        insert.ExecuteNonQuery();
                        for (int i = 0; i < album.Items.Count; i++)
                        {
                            SQLiteCommand member = new SQLiteCommand("INSERT INTO Album_Photo VALUES (@album, @photo, @order)", db);
                            member.Parameters.AddWithValue("@album", album.ID);
                            member.Parameters.AddWithValue("@photo", album.Items[i]);
                            member.Parameters.AddWithValue("@order", i);
                            member.ExecuteNonQuery();
                        }
                    }
                    transaction.Commit();
                }
            }
            string thumbsLocal = Path.Combine(_tempFolder, Guid.NewGuid().ToString("N") + ".ithmb");
            if (!_device.Exists(ThumbsPathOnPhone) || !_device.DownFromPhone(ThumbsPathOnPhone, thumbsLocal)) File.WriteAllBytes(thumbsLocal, new byte[0]);
            using (PhotoThumbs thumbs = new PhotoThumbs(thumbsLocal, SupportedArtworkFormat.PhotoThumbnail))
            {
                foreach (PhotoItem photo in _photos)
                {
                    if (photo.Operation == pChangeType.Add && photo.Thumbnail != null) thumbs.WriteThumbnail(photo.Thumbnail, photo);
                }
                thumbs.Save();
            }
            _device.CheckFolder(MediaFolder + "PhotoData");
            return _device.CopyToPhone(_localDB, DatabasePathOnPhone) && _device.CopyToPhone(thumbsLocal, ThumbsPathOnPhone);
        }

        /// <summary>
        /// Brings the phone in step: deletes the files of removed photos, copies the files of new
        /// ones (raising SyncStart, then SyncProgress after each file), writes the database, and
        /// marks everything unchanged.
        /// </summary>
        public bool Sync()
        {
            List<PhotoItem> added = _photos.FindAll(p => p.Operation == pChangeType.Add);
            long total = 0, sent = 0;
            foreach (PhotoItem photo in added) total += photo.FileSize;
            if (SyncStart != null) SyncStart(this, new SyncPhotoEventArgs(null, 0, 0, total));
            foreach (PhotoItem photo in _photos)
            {
                if (photo.Operation == pChangeType.Del) _device.DeleteFile(photo.FilePathOnPhone);
            }
            bool ok = true;
            for (int i = 0; i < added.Count; i++)
            {
                PhotoItem photo = added[i];
                _device.CheckFolder(photo.FilePathOnPhone.Substring(0, photo.FilePathOnPhone.LastIndexOf('/')));
                ok &= _device.CopyToPhone(photo.FilePathOnPC, photo.FilePathOnPhone);
                sent += photo.FileSize;
                if (SyncProgress != null) SyncProgress(this, new SyncPhotoEventArgs(Path.GetFileName(photo.FilePathOnPC), i + 1, sent, total));
            }
            ok &= Save();
            Clear();
            _device.RaisePhotoLibraryChanged();
            return ok;
        }

        public void Close()
        {
            _thumbnails.Clear();
        }

        public void Dispose()
        {
            Close();
            try { Directory.Delete(_tempFolder, true); } catch (IOException) { }
        }

        #endregion
    }

    /// <summary>One photo database per phone, read once and kept; refresh reads it again.</summary>
    public static class SqlitePhotoDBHelper
    {
        private static readonly Dictionary<iPhoneDevice, ISqlitePhotoDB> Instances = new Dictionary<iPhoneDevice, ISqlitePhotoDB>();

        public static ISqlitePhotoDB InstancePhotoDB(iPhoneDevice device, bool refresh)
        {
            lock (Instances)
            {
                ISqlitePhotoDB db;
                if (!Instances.TryGetValue(device, out db))
                {
                    db = new SqlitePhotoDB_4X(device);
                    db.Reload();
                    Instances[device] = db;
                }
                else if (refresh)
                {
                    db.Reload();
                }
                return db;
            }
        }

        /// <summary>The same, dropping first the database of an earlier connection of the phone with that serial number.</summary>
        public static ISqlitePhotoDB InstancePhotoDB(iPhoneDevice device, bool refresh, string serialNumber)
        {
            lock (Instances)
            {
                foreach (iPhoneDevice other in new List<iPhoneDevice>(Instances.Keys))
                {
                    if (other != device && other.SerialNumber == serialNumber) Instances.Remove(other);
                }
                return InstancePhotoDB(device, refresh);
            }
        }
    }
}
