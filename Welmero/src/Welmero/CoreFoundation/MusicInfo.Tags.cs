using System;
using System.Drawing;
using System.IO;

namespace Welmero.CoreFoundation
{
    // The song's tags are read and written with TagLib# (NuGet package TagLibSharp).
    public partial class MusicInfo
    {
        partial void ReadTags()
        {
            try
            {
                using (TagLib.File file = TagLib.File.Create(FilePath))
                {
                    TagLib.Tag tag = file.Tag;
                    if (!string.IsNullOrEmpty(tag.Title))
                        Title = tag.Title;
                    Artist = tag.JoinedPerformers ?? string.Empty;
                    Album = tag.Album ?? string.Empty;
                    Genre = tag.JoinedGenres ?? string.Empty;
                    Year = tag.Year > 0 ? tag.Year.ToString() : string.Empty;
                    TrackNumber = (int)tag.Track;
                    Lyrics = tag.Lyrics ?? string.Empty;
                    if (file.Properties != null)
                    {
                        Duration = (int)file.Properties.Duration.TotalSeconds;
                        VedioWidth = file.Properties.VideoWidth;
                        VedioHeight = file.Properties.VideoHeight;
                    }
                    AlbumImage.Clear();
                    if (tag.Pictures != null && tag.Pictures.Length > 0)
                    {
                        using (MemoryStream ms = new MemoryStream(tag.Pictures[0].Data.Data))
                        using (Image img = Image.FromStream(ms))
                            AlbumImage.Add(new Bitmap(img), 0);
                    }
                }
            }
            catch (Exception ex)
            {
                Common.Log("MusicInfo tags of " + FilePath + ": " + ex.Message);
            }
        }

        /// <summary>Writes title, artist, album, genre, year, track, lyrics and cover to the file's tags.</summary>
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
                    uint year;
                    tag.Year = uint.TryParse(Year, out year) ? year : 0;
                    tag.Track = (uint)Math.Max(0, TrackNumber);
                    tag.Lyrics = Lyrics;
                    if (AlbumImage.Count > 0)
                    {
                        using (MemoryStream ms = new MemoryStream())
                        {
                            using (Bitmap copy = new Bitmap(AlbumImage.Pictures[0].Value))
                                copy.Save(ms, System.Drawing.Imaging.ImageFormat.Jpeg);
                            TagLib.Picture pic = new TagLib.Picture(new TagLib.ByteVector(ms.ToArray()));
                            pic.Type = TagLib.PictureType.FrontCover;
                            pic.MimeType = "image/jpeg";
                            tag.Pictures = new TagLib.IPicture[] { pic };
                        }
                    }
                    file.Save();
                }
                TagChanged = false;
                Reload();
                return true;
            }
            catch (Exception ex)
            {
                Common.LogException("MusicInfo.Save " + FilePath + ": " + ex.Message);
                return false;
            }
        }
    }
}
