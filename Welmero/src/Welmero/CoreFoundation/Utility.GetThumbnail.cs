using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;

namespace Welmero.CoreFoundation
{
    public static partial class Utility
    {
        /// <summary>
        /// The image scaled into the size (keeping its shape, centred, when <paramref name="keepRatio"/>) on a ground
        /// of <paramref name="backColor"/>, as a bitmap of the pixel format given.
        /// </summary>
        public static Image GetThumbnail(Image img, Size size, bool keepRatio, bool isStretchSmall, bool highQuality, Color backColor, PixelFormat pixelFormat)
        {
            Image thumb = GetThumbnail(img, size, keepRatio, isStretchSmall, highQuality, backColor);
            if (thumb == null || thumb == img || thumb.PixelFormat == pixelFormat)
                return thumb;
            Bitmap bmp = new Bitmap(thumb.Width, thumb.Height, pixelFormat);
            using (Graphics g = Graphics.FromImage(bmp))
            {
                g.Clear(backColor);
                g.DrawImage(thumb, new Rectangle(0, 0, thumb.Width, thumb.Height));
            }
            thumb.Dispose();
            return bmp;
        }

        /// <summary>
        /// The image scaled into the size: fitted keeping its shape when <paramref name="adjustSize"/> (else stretched),
        /// on a ground of <paramref name="bgColor"/> when <paramref name="isEnableBgColor"/> (else clear), cut to a
        /// circle when <paramref name="isCircle"/>. The caller names its arguments (the other overload takes the same
        /// kinds); <paramref name="highQuality"/> picks the smoother scaling.
        /// </summary>
        public static Image GetThumbnail(Image img, Size size, bool isEnableBgColor, bool adjustSize, bool isCircle, Color bgColor, bool highQuality = true)
        {
            Image thumb = GetThumbnail(img, size, adjustSize, true, highQuality, isEnableBgColor ? bgColor : Color.Transparent);
            if (!isCircle || thumb == null || thumb == img)
                return thumb;
            Bitmap round = new Bitmap(thumb.Width, thumb.Height, PixelFormat.Format32bppArgb);
            using (Graphics g = Graphics.FromImage(round))
            using (GraphicsPath path = new GraphicsPath())
            using (TextureBrush brush = new TextureBrush(thumb))
            {
                g.SmoothingMode = SmoothingMode.AntiAlias;
                g.Clear(Color.Transparent);
                path.AddEllipse(0, 0, thumb.Width - 1, thumb.Height - 1);
                g.FillPath(brush, path);
            }
            thumb.Dispose();
            return round;
        }
    }
}
