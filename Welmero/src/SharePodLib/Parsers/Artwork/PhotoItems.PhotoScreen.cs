using System;
using System.Collections.Generic;
using System.Drawing;
using System.Security.Cryptography;

namespace SharePodLib.Parsers.Artwork
{
    // Names the other version's photo screen (quameVik frmPhoto) reads on the albums and photos.
    public partial class AlbumItem
    {
        public int AlbumID
        {
            get { return ID; }
        }

        /// <summary>The album's change not yet written to the phone.</summary>
        public pChangeType Modify
        {
            get { return Operation; }
            set { Operation = value; }
        }

        /// <summary>A key of the album that stays the same while it lives (MD5 of its UUID, hex).</summary>
        public string GetMD5AlbumCode()
        {
            using (MD5 md5 = MD5.Create())
            {
                return BitConverter.ToString(md5.ComputeHash(ZUUID ?? new byte[0])).Replace("-", string.Empty);
            }
        }
    }

    public partial class PhotoItem
    {
        /// <summary>The photo's id as the albums list it (AlbumItem.Assets).</summary>
        public int Asset
        {
            get { return ID; }
        }

        public Image ThumbnailImage
        {
            get { return Thumbnail; }
        }

        /// <summary>The picture's first file here when FilePathOnPC is a copy made of it (e.g. turned into JPEG).</summary>
        public string OriginalPath { get; set; }
    }

    public static class SqlitePhotoDBExtensions
    {
        /// <summary>Adds a picture (see ISqlitePhotoDB.AddPhoto) and gives it a thumbnail of the size the list shows.</summary>
        public static PhotoItem AddPhoto(this ISqlitePhotoDB db, string imgFile, AlbumItem pFolder, Size thumbnailSize)
        {
            PhotoItem photo = db.AddPhoto(imgFile, pFolder);
            if (photo != null && photo.Thumbnail != null && photo.Thumbnail.Size != thumbnailSize && thumbnailSize.Width > 0 && thumbnailSize.Height > 0)
            {
                using (Image image = Image.FromFile(imgFile))
                {
                    photo.Thumbnail = new Bitmap(image, thumbnailSize);
                }
            }
            return photo;
        }
    }
}
