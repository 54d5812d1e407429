using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;

namespace Welmero.CoreFoundation
{
    public static partial class Utility
    {
        /// <summary>
        /// The image scaled into the size on a ground of <paramref name="backColor"/>; keeping its
        /// shape (centred) when <paramref name="keepRatio"/>, and with the smoother (slower) scaling
        /// when <paramref name="highQuality"/>.
        /// </summary>
        public static Image GetThumbnail(Image img, Size size, bool keepRatio, bool isStretchSmall, bool highQuality, Color backColor)
        {
            if (img == null || size.Width <= 0 || size.Height <= 0)
                return img;
            Rectangle dest = new Rectangle(Point.Empty, size);
            if (keepRatio)
            {
                double scale = Math.Min((double)size.Width / img.Width, (double)size.Height / img.Height);
                if (!isStretchSmall && scale > 1)
                    scale = 1;
                int w = Math.Max(1, (int)Math.Round(img.Width * scale));
                int h = Math.Max(1, (int)Math.Round(img.Height * scale));
                dest = new Rectangle((size.Width - w) / 2, (size.Height - h) / 2, w, h);
            }
            Bitmap bmp = new Bitmap(size.Width, size.Height, PixelFormat.Format32bppArgb);
            using (Graphics g = Graphics.FromImage(bmp))
            {
                if (highQuality)
                {
                    g.InterpolationMode = InterpolationMode.HighQualityBicubic;
                    g.SmoothingMode = SmoothingMode.HighQuality;
                    g.PixelOffsetMode = PixelOffsetMode.HighQuality;
                }
                g.Clear(backColor);
                g.DrawImage(img, dest);
            }
            return bmp;
        }
    }
}
