using System;
using System.Collections.Generic;
using System.Data.SQLite;
using System.Drawing;
using System.IO;
using System.Linq;
using System.Threading;
using DeviceLibraries;
using SharePodLib;
using SharePodLib.Parsers.Artwork;
using SharePodLib.Parsers.iTunesDB;
using Welmero.Device;
using Xunit;

namespace Welmero.Tests
{
    /// <summary>
    /// The media database jobs, on the device stand-in's phone (a folder): each test starts from
    /// a phone with no media, makes its input with the project's own writer and reads it back.
    /// </summary>
    [Collection("device")]
    public class SharePodTests : IDisposable
    {
        private readonly string _root = Path.Combine(Path.GetTempPath(), "sharepod-" + Guid.NewGuid().ToString("N"));
        private readonly string _phone;
        private readonly MobileDeviceManager _manager = new MobileDeviceManager();
        private readonly iPhoneDevice _device;

        public SharePodTests()
        {
            _phone = Path.Combine(_root, "phone");
            Directory.CreateDirectory(_phone);
            File.WriteAllText(_phone + ".plist", "<?xml version=\"1.0\" encoding=\"UTF-8\"?><plist version=\"1.0\"><dict>"
                + "<key>DeviceName</key><string>Media Phone</string><key>ProductVersion</key><string>4.3.3</string>"
                + "<key>SerialNumber</key><string>C39MEDIA</string></dict></plist>");
            Environment.SetEnvironmentVariable("WELMERO_DEVICE_DIR", _phone);
            _manager.StartListen();
            DateTime until = DateTime.Now.AddSeconds(10);
            while ((_device = _manager.ConnectedDevices.FirstOrDefault(d => d.SerialNumber == "C39MEDIA")) == null)
            {
                Assert.True(DateTime.Now < until, "the device stand-in announced no phone");
                Thread.Sleep(50);
            }
        }

        public void Dispose()
        {
            Environment.SetEnvironmentVariable("WELMERO_DEVICE_DIR", null);
            _manager.StopListen();
            try { Directory.Delete(_root, true); } catch (IOException) { }
        }

        private string OnPhone(string devicePath)
        {
            return Path.Combine(_phone, devicePath.TrimStart('/').Replace('/', Path.DirectorySeparatorChar));
        }

        private NewTrack MediaFile(string title, string album, MediaType type)
        {
            string file = Path.Combine(_root, Guid.NewGuid().ToString("N") + ".mp3");
            File.WriteAllBytes(file, new byte[2048]);
            return new NewTrack { FilePath = file, Title = title, Artist = "Artist", Album = album, Length = 61000, TrackNumber = 2, MediaType = type };
        }

        [Fact]
        public void SharePodReadsBackAddedTrackAndPlaylist()
        {
            IPod pod = IPod.Instance(_device, true);
            Track track = pod.Tracks.Add(MediaFile("Song", "Album", MediaType.Audio));
            pod.Playlists.Add("Mix").AddTrack(track);
            pod.SaveChanges();

            Assert.True(File.Exists(OnPhone(_device.iPath.iTunesControlFolder + "iTunesDB")));
            Assert.True(File.Exists(OnPhone(track.FilePath.Replace(':', '/'))));

            IPod again = IPod.Instance(_device, true);
            Track read = Assert.Single(again.Tracks);
            Assert.Equal("Song", read.Title);
            Assert.Equal("Album", read.Album);
            Assert.Equal(61000, read.Length.MilliSeconds);
            Assert.Equal(2048, read.FileSize.ByteCount);
            Assert.Same(read, Assert.Single(again.Playlists.GetPlaylistByName("Mix").Tracks));
            Assert.Same(read, Assert.Single(again.Playlists.MasterPlaylist.Tracks));
        }

        [Fact]
        public void SharePodMergesPlayCountsAndRemovesTheFile()
        {
            IPod pod = IPod.Instance(_device, true);
            pod.Tracks.Add(MediaFile("Song", "Album", MediaType.Audio));
            pod.SaveChanges();

            // The device's play count list: header (identifier, header size, entry size, count),
            // then per track its new plays, last played time, bookmark and rating (stars * 20).
            string playCounts = OnPhone(_device.iPath.iTunesPlayCountsPlist);
            using (BinaryWriter w = new BinaryWriter(File.Create(playCounts)))
            {
                w.Write("list".ToCharArray());
                w.Write(0x60);
                w.Write(16);
                w.Write(1);
                w.Write(new byte[0x60 - 16]);
                w.Write(3);
                w.Write(SharePodLib.Parsers.Helpers.GetTimeStampFromDate(new DateTime(2012, 5, 1)));
                w.Write(0);
                w.Write(80);
            }

            Track read = Assert.Single(IPod.Instance(_device, true).Tracks);
            Assert.Equal(3, read.PlayCount);
            Assert.Equal(new DateTime(2012, 5, 1), read.DateLastPlayed.DateTime);
            Assert.Equal(4, read.Rating.StarRating);
            Assert.False(File.Exists(playCounts));
        }

        [Fact]
        public void SharePodGroupsPodcastsByShow()
        {
            IPod pod = IPod.Instance(_device, true);
            pod.Tracks.Add(MediaFile("One", "Show A", MediaType.Podcast));
            pod.Tracks.Add(MediaFile("Two", "Show A", MediaType.Podcast));
            pod.Tracks.Add(MediaFile("Three", "Show B", MediaType.Podcast));
            pod.SaveChanges();

            IPod again = IPod.Instance(_device, true);
            Playlist grouped = Assert.Single(again.ITunesDB.PodcastPlaylists);
            List<PlaylistItem> items = grouped.GetItems().ToList();
            List<PlaylistItem> groups = items.Where(i => i.IsPodcastGroup).ToList();
            Assert.Equal(new[] { "Show A", "Show B" }, groups.Select(g => g.PodcastGroupTitle).OrderBy(t => t));
            foreach (PlaylistItem episode in items.Where(i => !i.IsPodcastGroup))
            {
                PlaylistItem group = groups.Single(g => g.GroupId == episode.PodcastGroupParentId);
                Assert.Equal(episode.Track.Album, group.PodcastGroupTitle);
            }
            Assert.Equal(3, items.Count(i => !i.IsPodcastGroup));
        }

        [Fact]
        public void SharePodStoresTrackArtwork()
        {
            IPod pod = IPod.Instance(_device, true);
            Track track = pod.Tracks.Add(MediaFile("Song", "Album", MediaType.Audio));
            using (Bitmap red = new Bitmap(40, 40))
            {
                using (Graphics g = Graphics.FromImage(red))
                {
                    g.Clear(Color.Red);
                }
                track.SetArtwork(red);
            }
            pod.SaveChanges();

            IPod again = IPod.Instance(_device, true);
            Track read = Assert.Single(again.Tracks);
            IPodImage image = read.Artwork;
            Assert.NotNull(image);
            IPodImageFormat large = image.Formats.Single(f => f.FormatId == 3005);
            Assert.Equal(320, large.Width);
            byte[] ithmb = File.ReadAllBytes(OnPhone("/iTunes_Control/Artwork/" + large.FileName.TrimStart(':')));
            Assert.Equal(large.Offset + large.ImageSize, (uint)ithmb.Length);
            // The first pixel is red in RGB 565.
            Assert.Equal(0xF800, ithmb[large.Offset] | (ithmb[large.Offset + 1] << 8));
        }

        [Fact]
        public void SharePodRewritesAPictureFileNameEndingInNul()
        {
            // One size of a picture as another writer may leave it: its file name text ends in a
            // NUL character (16 UTF-16 characters, so no padding).
            byte[] name = System.Text.Encoding.Unicode.GetBytes(":F3005_1.ithmb\0\0");
            MemoryStream input = new MemoryStream();
            using (BinaryWriter w = new BinaryWriter(input))
            {
                w.Write("mhni".ToCharArray());
                w.Write(0x4C);
                w.Write(0x4C + 24 + 12 + name.Length);
                w.Write(1);
                w.Write(3005);
                w.Write(0);
                w.Write(320 * 320 * 2);
                w.Write(new byte[4]);
                w.Write((short)320);
                w.Write((short)320);
                w.Write(0);
                w.Write(320 * 320 * 2);
                w.Write(new byte[0x4C - 44]);
                w.Write("mhod".ToCharArray());
                w.Write(24);
                w.Write(24 + 12 + name.Length);
                w.Write((ushort)3);
                w.Write((byte)0);
                w.Write((byte)0);
                w.Write(0);
                w.Write(0);
                w.Write(name.Length);
                w.Write((int)SharePodLib.Parsers.EncodingKind.UTF16);
                w.Write(0);
                w.Write(name);
            }
            IPodImageFormat format = new IPodImageFormat(false);
            format.Read(IPod.Instance(_device, true), new BinaryReader(new MemoryStream(input.ToArray())));
            Assert.Equal(":F3005_1.ithmb", format.FileName);

            MemoryStream output = new MemoryStream();
            format.Write(new BinaryWriter(output));
            byte[] written = output.ToArray();
            Assert.Equal(0x4C + 24 + 12 + 28, written.Length);
            Assert.Equal(written.Length, BitConverter.ToInt32(written, 8));
            Assert.Equal(written.Length - 0x4C, BitConverter.ToInt32(written, 0x4C + 8));
        }

        [Fact]
        public void SharePodRewritesTheShuffleDatabase()
        {
            string sd = OnPhone(_device.iPath.iTunesControlFolder + "iTunesSD");
            Directory.CreateDirectory(Path.GetDirectoryName(sd));
            File.WriteAllBytes(sd, new byte[0]);
            IPod pod = IPod.Instance(_device, true);
            pod.Tracks.Add(MediaFile("One", "Album", MediaType.Audio));
            pod.Tracks.Add(MediaFile("Two", "Album", MediaType.Audio));
            pod.SaveChanges();

            byte[] written = File.ReadAllBytes(sd);
            Assert.Equal(18 + 2 * 0x22E, written.Length);
            Assert.Equal(new byte[] { 0, 0, 2 }, written.Take(3));
            Assert.Equal(new byte[] { 0, 2, 0x2E }, written.Skip(18).Take(3));
        }

        [Fact]
        public void SharePodBuildsTheLibraryDatabases()
        {
            IPod pod = IPod.Instance(_device, true);
            pod.Tracks.Add(MediaFile("Song", "Album", MediaType.Audio));
            LibraryDatabaseWriter writer = new LibraryDatabaseWriter(pod);
            writer.Create_Library();
            writer.Create_Locations();
            writer.Dispose();

            Assert.Equal(3, pod.DicUploadFiles.Count);
            foreach (KeyValuePair<string, string> file in pod.DicUploadFiles.Where(f => !f.Key.EndsWith(".mp3")))
            {
                Assert.StartsWith(_device.iPath.iTunesControlFolder, file.Key);
                using (SQLiteConnection db = new SQLiteConnection("Data Source=" + file.Value))
                {
                    db.Open();
                    Assert.Equal("ok", new SQLiteCommand("PRAGMA integrity_check", db).ExecuteScalar());
                }
            }
        }

        [Fact]
        public void SharePodBuildsTheLibraryDatabaseAgainOnOneWriter()
        {
            IPod pod = IPod.Instance(_device, true);
            pod.Tracks.Add(MediaFile("Song", "Album", MediaType.Audio));
            LibraryDatabaseWriter writer = new LibraryDatabaseWriter(pod);
            writer.Create_Library();
            string key = pod.DicUploadFiles.Keys.Single(k => !k.EndsWith(".mp3"));
            string first = pod.DicUploadFiles[key];

            writer.Create_Library();
            Assert.NotEqual(first, pod.DicUploadFiles[key]);
            Assert.True(File.Exists(pod.DicUploadFiles[key]));
        }

        [Fact]
        public void SharePodFilesAnEpisodeThatHasNoShowGroup()
        {
            IPod pod = IPod.Instance(_device, true);
            pod.Tracks.Add(MediaFile("One", "Show A", MediaType.Podcast));
            pod.SaveChanges();
            // The episode keeps its own id but names no group, as a database may hold it.
            IPod again = IPod.Instance(_device, true);
            PlaylistItem unfiled = Assert.Single(Assert.Single(again.ITunesDB.PodcastPlaylists).GetItems().Where(i => !i.IsPodcastGroup));
            Assert.NotEqual(0, unfiled.GroupId);
            unfiled.PodcastGroupParentId = 0;
            again.SaveChanges();

            List<PlaylistItem> items = Assert.Single(IPod.Instance(_device, true).ITunesDB.PodcastPlaylists).GetItems().ToList();
            PlaylistItem group = Assert.Single(items.Where(i => i.IsPodcastGroup));
            Assert.Equal("Show A", group.PodcastGroupTitle);
            Assert.Equal(group.GroupId, Assert.Single(items.Where(i => !i.IsPodcastGroup)).PodcastGroupParentId);
        }

        [Fact]
        public void SharePodTrackOrdersCompareUntaggedTracksAsEqual()
        {
            IComparer<Track>[] orders = { new TrackSorting.TrackComparer(), new TitleAlbumOrdering.TitleAlbumComparer(), new AlbumTrackComparers.AlbumTrackComparer() };
            foreach (IComparer<Track> order in orders)
            {
                Assert.Equal(0, order.Compare(new Track(), new Track()));
            }
        }
    }
}
