using System;
using System.Drawing;
using System.Drawing.Imaging;
using System.Globalization;
using System.Text;

namespace Welmero.CoreFoundation
{
    /// <summary>The times a JPEG picture carries in its EXIF data, as text DateTime.Parse reads (empty when absent).</summary>
    public class JPEGInfo
    {
        /// <summary>When the picture was taken (DateTimeOriginal).</summary>
        public string orgTime = "";
        /// <summary>When the file was made or last changed (DateTime).</summary>
        public string createTime = "";
    }

    /// <summary>Reads the EXIF times of JPEG pictures.</summary>
    public class ExifReader : IDisposable
    {
        private const int TagDateTime = 0x0132;
        private const int TagDateTimeOriginal = 0x9003;

        public JPEGInfo Reader(string fileName)
        {
            JPEGInfo info = new JPEGInfo();
            try
            {
                using (Image image = Image.FromFile(fileName))
                {
                    foreach (PropertyItem item in image.PropertyItems)
                    {
                        if (item.Id == TagDateTimeOriginal)
                            info.orgTime = ToText(item);
                        else if (item.Id == TagDateTime)
                            info.createTime = ToText(item);
                    }
                }
            }
            catch (Exception)
            {
            }
            return info;
        }

        /// <summary>"yyyy:MM:dd HH:mm:ss" as "yyyy-MM-dd HH:mm:ss".</summary>
        private static string ToText(PropertyItem item)
        {
            string raw = Encoding.ASCII.GetString(item.Value).TrimEnd('\0', ' ');
            DateTime time;
            if (DateTime.TryParseExact(raw, "yyyy:MM:dd HH:mm:ss", CultureInfo.InvariantCulture, DateTimeStyles.None, out time))
                return time.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture);
            return "";
        }

        public void Dispose()
        {
        }
    }
}
