using System.Drawing;
using System.IO;

namespace SharePodLib.Parsers.Artwork
{
    public partial class IPodImageFormat
    {
        /// <summary>
        /// The picture of this size read from its local file: the original file of a photo (a
        /// size of no width) is the picture itself, a thumbnail size is cut from its .ithmb file.
        /// </summary>
        public Image LoadFromFile()
        {
            if (Width != 0)
                return GetBitmap();
            string local = iThmbPathOnPc;
            if (local == null || !File.Exists(local))
                return null;
            using (Image image = Image.FromFile(local))
                return new Bitmap(image);
        }
    }

    public partial class IPodImage
    {
        /// <summary>The size the picture is shown at: its largest thumbnail, else its original (a size of no width when it has neither).</summary>
        public IPodImageFormat GetImageFormat()
        {
            return GetLargestFormat() ?? SrcImageFormat ?? new IPodImageFormat(true);
        }

        /// <summary>The picture in the given size of it.</summary>
        public Image Image(IPodImageFormat format)
        {
            return format == null ? null : format.LoadFromFile();
        }
    }
}
