using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;

namespace Welmero.CoreFoundation
{
    /// <summary>The pictures a song file carries (its covers), by their description.</summary>
    public partial class AlbumImages
    {
        private readonly List<KeyValuePair<string, Image>> mPictures = new List<KeyValuePair<string, Image>>();

        public List<KeyValuePair<string, Image>> Pictures
        {
            get { return mPictures; }
        }

        public int Count
        {
            get { return mPictures.Count; }
        }
    }

    /// <summary>The tags of a song file, read and written with TagLib#.</summary>
    public partial class Mp3Info : IDisposable
    {
        private AlbumImages mAlbumImages = new AlbumImages();

        public Mp3Info()
        {
        }

        /// <summary>A song file with its tags read.</summary>
        public Mp3Info(string filePath) : this(filePath, true)
        {
        }

        /// <summary>A song file; with readTags its tags and pictures are read.</summary>
        public Mp3Info(string filePath, bool readTags)
        {
            FilePath = filePath;
            Title = Artist = Album = Genre = AlbumArtist = Composer = Comment = Year = TrackNumber = TrackCount = DiskNumber = DiskCount = "";
            if (!readTags || !File.Exists(filePath))
                return;
            try
            {
                using (TagLib.File file = TagLib.File.Create(filePath))
                {
                    TagLib.Tag tag = file.Tag;
                    Title = tag.Title ?? "";
                    Artist = tag.FirstPerformer ?? "";
                    Album = tag.Album ?? "";
                    Genre = tag.FirstGenre ?? "";
                    AlbumArtist = tag.FirstAlbumArtist ?? "";
                    Composer = tag.FirstComposer ?? "";
                    Comment = tag.Comment ?? "";
                    Year = tag.Year > 0 ? tag.Year.ToString() : "";
                    TrackNumber = tag.Track > 0 ? tag.Track.ToString() : "";
                    TrackCount = tag.TrackCount > 0 ? tag.TrackCount.ToString() : "";
                    DiskNumber = tag.Disc > 0 ? tag.Disc.ToString() : "";
                    DiskCount = tag.DiscCount > 0 ? tag.DiscCount.ToString() : "";
                    HasLyrics = !string.IsNullOrEmpty(tag.Lyrics);
                    Duration = (int)file.Properties.Duration.TotalSeconds;
                    BitRate = file.Properties.AudioBitrate * 1000;
                    Sampling = file.Properties.AudioSampleRate;
                    foreach (TagLib.IPicture picture in tag.Pictures)
                    {
                        try
                        {
                            Image image = Image.FromStream(new MemoryStream(picture.Data.Data));
                            mAlbumImages.Pictures.Add(new KeyValuePair<string, Image>(picture.Description ?? "", image));
                        }
                        catch (ArgumentException)
                        {
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                Common.Log("Mp3Info: " + filePath + ": " + ex.Message);
            }
        }

        public string AlbumArtist { get; set; }
        public string Composer { get; set; }
        public string Comment { get; set; }
        public string Year { get; set; }
        public string TrackNumber { get; set; }
        public string TrackCount { get; set; }
        public string DiskNumber { get; set; }
        public string DiskCount { get; set; }
        public bool HasLyrics { get; set; }

        /// <summary>Bits a second.</summary>
        public int BitRate { get; set; }

        /// <summary>Samples a second.</summary>
        public int Sampling { get; set; }

        /// <summary>The covers of the file; set one (Pictures) before Save to change them.</summary>
        public AlbumImages AlbumImage
        {
            get { return mAlbumImages; }
            set { mAlbumImages = value ?? new AlbumImages(); }
        }

        public AlbumImages AlbumImages
        {
            get { return mAlbumImages; }
        }

        /// <summary>Writes the tags (and the covers) into the file.</summary>
        public bool Save()
        {
            try
            {
                using (TagLib.File file = TagLib.File.Create(FilePath))
                {
                    TagLib.Tag tag = file.Tag;
                    tag.Title = Title;
                    tag.Performers = string.IsNullOrEmpty(Artist) ? new string[0] : new[] { Artist };
                    tag.Album = Album;
                    tag.Genres = string.IsNullOrEmpty(Genre) ? new string[0] : new[] { Genre };
                    tag.AlbumArtists = string.IsNullOrEmpty(AlbumArtist) ? new string[0] : new[] { AlbumArtist };
                    tag.Composers = string.IsNullOrEmpty(Composer) ? new string[0] : new[] { Composer };
                    tag.Comment = Comment;
                    tag.Year = Number(Year);
                    tag.Track = Number(TrackNumber);
                    tag.TrackCount = Number(TrackCount);
                    tag.Disc = Number(DiskNumber);
                    tag.DiscCount = Number(DiskCount);
                    tag.Pictures = mAlbumImages.Pictures.Select(p => (TagLib.IPicture)ToPicture(p.Value)).ToArray();
                    file.Save();
                }
                return true;
            }
            catch (Exception ex)
            {
                Common.Log("Mp3Info.Save: " + FilePath + ": " + ex.Message);
                return false;
            }
        }

        private static uint Number(string text)
        {
            uint n;
            return uint.TryParse((text ?? "").Trim(), out n) ? n : 0;
        }

        private static TagLib.Picture ToPicture(Image image)
        {
            using (MemoryStream stream = new MemoryStream())
            {
                using (Bitmap copy = new Bitmap(image))
                    copy.Save(stream, ImageFormat.Jpeg);
                TagLib.Picture picture = new TagLib.Picture(new TagLib.ByteVector(stream.ToArray()));
                picture.Type = TagLib.PictureType.FrontCover;
                picture.MimeType = "image/jpeg";
                return picture;
            }
        }

        public void Dispose()
        {
            foreach (KeyValuePair<string, Image> picture in mAlbumImages.Pictures)
                picture.Value.Dispose();
            mAlbumImages.Pictures.Clear();
        }
    }
}
