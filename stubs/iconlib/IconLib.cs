// Stand-in for IconLib (System.Drawing.IconLib: MultiIcon, SingleIcon, IconOutputFormat), the
// library the program's desktop-shortcut code (quameVik DesktopLink) builds its .ico files with,
// which no package serves. It keeps that library's way of working for what the program calls: a
// MultiIcon holds named SingleIcons; CreateFromNxN adds the given bitmap as one image of the
// icon; Save writes a Windows .ico file (ICONDIR, one ICONDIRENTRY per image, the images). A
// 256-pixel image asked for in the Vista format is stored PNG-compressed, as Vista reads it; every
// other image is stored as a 32-bit BMP image with its AND mask: the 8-bit and 4-bit palette
// forms that the original makes for the Win95 and Win31 formats are not made. The source is compiled into Welmero.dll.
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;

namespace System.Drawing.IconLib
{
    [Flags]
    public enum IconOutputFormat
    {
        None = 0,
        Vista = 1,
        WinXP = 2,
        WinXPUnpopular = 4,
        Win95 = 8,
        Win95Unpopular = 16,
        Win31 = 32,
        Win31Unpopular = 64,
        Win30 = 128,
        Win30Unpopular = 256,
        FromWinXP = WinXP | Win95 | Win31,
        All = 0x1FF
    }

    public class MultiIcon : List<SingleIcon>
    {
        /// <summary>Adds an empty icon named <paramref name="iconName"/> and answers it.</summary>
        public SingleIcon Add(string iconName)
        {
            SingleIcon icon = new SingleIcon(iconName);
            base.Add(icon);
            return icon;
        }
    }

    public class SingleIcon
    {
        private readonly List<KeyValuePair<Bitmap, bool>> mImages = new List<KeyValuePair<Bitmap, bool>>();

        public SingleIcon(string name)
        {
            Name = name;
        }

        public string Name { get; set; }

        public int Count { get { return mImages.Count; } }

        public void CreateFrom256x256(Bitmap bitmap, IconOutputFormat format) { AddImage(bitmap, 256, format); }

        public void CreateFrom48x48(Bitmap bitmap, IconOutputFormat format) { AddImage(bitmap, 48, format); }

        public void CreateFrom32x32(Bitmap bitmap, IconOutputFormat format) { AddImage(bitmap, 32, format); }

        public void CreateFrom24x24(Bitmap bitmap, IconOutputFormat format) { AddImage(bitmap, 24, format); }

        public void CreateFrom16x16(Bitmap bitmap, IconOutputFormat format) { AddImage(bitmap, 16, format); }

        private void AddImage(Bitmap bitmap, int size, IconOutputFormat format)
        {
            if (bitmap == null) throw new ArgumentNullException("bitmap");
            if (bitmap.Width != size || bitmap.Height != size)
                throw new ArgumentException(string.Format("The image must be {0}x{0} pixels.", size), "bitmap");
            Bitmap copy = new Bitmap(size, size, PixelFormat.Format32bppArgb);
            using (Graphics g = Graphics.FromImage(copy))
            {
                g.Clear(Color.Transparent);
                g.DrawImage(bitmap, new Rectangle(0, 0, size, size));
            }
            // Vista keeps its 256-pixel image PNG-compressed; every other image is a 32-bit BMP.
            bool png = size >= 256 && (format & IconOutputFormat.Vista) != 0;
            bool bmp = (format & ~IconOutputFormat.Vista) != 0 || (size < 256 && format != IconOutputFormat.None);
            if (png)
                mImages.Add(new KeyValuePair<Bitmap, bool>(copy, true));
            if (bmp)
                mImages.Add(new KeyValuePair<Bitmap, bool>(png ? (Bitmap)copy.Clone() : copy, false));
        }

        public void Clear()
        {
            foreach (KeyValuePair<Bitmap, bool> image in mImages) image.Key.Dispose();
            mImages.Clear();
        }

        /// <summary>Writes the icon with all its images as a .ico file.</summary>
        public void Save(string fileName)
        {
            List<byte[]> data = new List<byte[]>();
            foreach (KeyValuePair<Bitmap, bool> image in mImages)
                data.Add(image.Value ? PngBytes(image.Key) : BmpBytes(image.Key));
            using (FileStream fs = new FileStream(fileName, FileMode.Create, FileAccess.Write))
            using (BinaryWriter w = new BinaryWriter(fs))
            {
                w.Write((short)0);
                w.Write((short)1);
                w.Write((short)mImages.Count);
                int offset = 6 + 16 * mImages.Count;
                for (int i = 0; i < mImages.Count; i++)
                {
                    int size = mImages[i].Key.Width;
                    w.Write((byte)(size >= 256 ? 0 : size));
                    w.Write((byte)(size >= 256 ? 0 : size));
                    w.Write((byte)0);
                    w.Write((byte)0);
                    w.Write((short)1);
                    w.Write((short)32);
                    w.Write(data[i].Length);
                    w.Write(offset);
                    offset += data[i].Length;
                }
                foreach (byte[] bytes in data) w.Write(bytes);
            }
        }

        private static byte[] PngBytes(Bitmap bitmap)
        {
            using (MemoryStream ms = new MemoryStream())
            {
                bitmap.Save(ms, ImageFormat.Png);
                return ms.ToArray();
            }
        }

        // BITMAPINFOHEADER (height doubled for the mask), BGRA rows bottom-up, then the 1-bit AND
        // mask (rows padded to 4 bytes), set where a pixel is fully transparent.
        private static byte[] BmpBytes(Bitmap bitmap)
        {
            int size = bitmap.Width;
            int maskStride = ((size + 31) / 32) * 4;
            using (MemoryStream ms = new MemoryStream())
            using (BinaryWriter w = new BinaryWriter(ms))
            {
                w.Write(40);
                w.Write(size);
                w.Write(size * 2);
                w.Write((short)1);
                w.Write((short)32);
                w.Write(0);
                w.Write(size * size * 4 + maskStride * size);
                w.Write(0);
                w.Write(0);
                w.Write(0);
                w.Write(0);
                for (int y = size - 1; y >= 0; y--)
                    for (int x = 0; x < size; x++)
                    {
                        Color pixel = bitmap.GetPixel(x, y);
                        w.Write(pixel.B); w.Write(pixel.G); w.Write(pixel.R); w.Write(pixel.A);
                    }
                for (int y = size - 1; y >= 0; y--)
                {
                    byte[] row = new byte[maskStride];
                    for (int x = 0; x < size; x++)
                        if (bitmap.GetPixel(x, y).A == 0) row[x / 8] |= (byte)(0x80 >> (x % 8));
                    w.Write(row);
                }
                return ms.ToArray();
            }
        }
    }
}
