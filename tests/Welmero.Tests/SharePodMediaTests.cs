using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.Linq;
using System.Threading;
using SharePodLib;
using SharePodLib.Parsers.Artwork;
using SharePodLib.Parsers.iTunesDB;
using Welmero.Device;
using Xunit;

namespace Welmero.Tests
{
    /// <summary>
    /// The photo databases and the media property lists on the device stand-in's phone (a
    /// folder): each test writes through the project's code and reads back with a new reader.
    /// </summary>
    [Collection("device")]
    public class SharePodMediaTests : IDisposable
    {
        private readonly string _root = Path.Combine(Path.GetTempPath(), "sharepod-" + Guid.NewGuid().ToString("N"));
        private readonly string _phone;
        private readonly MobileDeviceManager _manager = new MobileDeviceManager();
        private readonly iPhoneDevice _device;

        public SharePodMediaTests()
        {
            _phone = Path.Combine(_root, "phone");
            Directory.CreateDirectory(_phone);
            File.WriteAllText(_phone + ".plist", "<?xml version=\"1.0\" encoding=\"UTF-8\"?><plist version=\"1.0\"><dict>"
                + "<key>DeviceName</key><string>Media Phone</string><key>ProductVersion</key><string>4.3.3</string>"
                + "<key>SerialNumber</key><string>C39PHOTO</string></dict></plist>");
            Environment.SetEnvironmentVariable("WELMERO_DEVICE_DIR", _phone);
            _manager.StartListen();
            DateTime until = DateTime.Now.AddSeconds(10);
            while ((_device = _manager.ConnectedDevices.FirstOrDefault(d => d.SerialNumber == "C39PHOTO")) == null)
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

        private string Picture()
        {
            string file = Path.Combine(_root, Guid.NewGuid().ToString("N") + ".jpg");
            using (Bitmap red = new Bitmap(64, 48))
            {
                using (Graphics g = Graphics.FromImage(red)) g.Clear(Color.Red);
                red.Save(file, ImageFormat.Jpeg);
            }
            return file;
        }

        [Fact]
        public void SharePodPhotoDatabaseReadsBackAlbumAndPhoto()
        {
            ISqlitePhotoDB db = SqlitePhotoDBHelper.InstancePhotoDB(_device, true);
            AlbumItem trip = db.AddFolder("Trip");
            PhotoItem photo = db.AddPhoto(Picture(), trip);
            Assert.True(db.Sync());

            SqlitePhotoDB_4X again = new SqlitePhotoDB_4X(_device);
            Assert.True(again.Reload());
            AlbumItem read = again.GetAlbumFolderByName("Trip");
            PhotoItem readPhoto = Assert.Single(again.GetItems(read));
            Assert.Equal(photo.FilePathOnPhone, readPhoto.FilePathOnPhone);
            Assert.Equal(64, readPhoto.Width);
            Assert.True(File.Exists(Path.Combine(_phone, readPhoto.FilePathOnPhone.TrimStart('/'))));
            Assert.NotNull(again.GetThumbnail(readPhoto.FilePathOnPhone));
        }

        [Fact]
        public void SharePodOldPhotoDatabaseReadsBackAlbumAndPhoto()
        {
            PhotoDB db = new PhotoDB(IPod.InstancePhoto(_device, true));
            ImageAlbum trip = db.AddFolder("Trip");
            db.AddPhoto(trip, Picture());
            db.Save();
            foreach (var file in db.iPod.DicUploadFilesPhoto) Assert.True(db.iPod.SaveFileToPhoneByAFC(file.Key, file.Value), file.Key);

            PhotoDB again = new PhotoDB(IPod.InstancePhoto(_device, true));
            ImageAlbum read = again.GetFolder("Trip");
            IPodImage image = Assert.Single(read.Images);
            Assert.Contains(image, again.PhotoAlbumList.Albums.Single(a => a.IsMaster).Images);
            Assert.True(_device.Exists(image.SrcImageFormat.iThmbPathOnPhone));
            Assert.Equal(Color.FromArgb(248, 0, 0).ToArgb(), image.iThumbnailFormat.GetBitmap().GetPixel(40, 40).ToArgb());
        }

        [Fact]
        public void SharePodKeepsTheRingtoneList()
        {
            IPod pod = IPod.Instance(_device, true);
            string file = Path.Combine(_root, "tone.m4r");
            File.WriteAllBytes(file, new byte[512]);
            Track tone = pod.Tracks.Add(new NewTrack { FilePath = file, Title = "Tone", Length = 20000, MediaType = MediaType.Ringtone });
            pod.RingtonePlist.Add(tone);
            pod.ParseiTunesDb();
            Assert.True(pod.MoveiTunesToMobileSuc);

            Track read = Assert.Single(IPod.Instance(_device, true).RingtonePlist.Tracks);
            Assert.Equal("Tone", read.Title);
            Assert.Equal(Path.GetFileName(tone.FilePath), Path.GetFileName(read.FilePath));

            pod = IPod.Instance(_device, true);
            Assert.True(pod.RingtonePlist.Remove(Path.GetFileName(tone.FilePath)));
            pod.ParseiTunesDb();
            Assert.Equal(0, IPod.Instance(_device, true).RingtonePlist.Count);
        }
    }
}
