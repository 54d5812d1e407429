using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Imaging;
using System.IO;
using System.IO.Compression;
using System.Runtime.InteropServices;

namespace Welmero.CoreFoundation
{
    /// <summary>
    /// Pictures as the phone keeps them. The phone "optimizes" the png files of its apps: a CgBI
    /// chunk comes first, the image data is deflated without the zlib wrapper, and the pixels are
    /// blue-green-red-alpha with the colours multiplied by alpha. Such files are read here; any
    /// other picture is read as it is.
    /// </summary>
    public static class iPhonePNG
    {
        private static readonly byte[] Signature = { 137, 80, 78, 71, 13, 10, 26, 10 };

        /// <summary>The picture in a file (an optimized png or any picture), null when it cannot be read.</summary>
        public static Image ImageFromFile(string path)
        {
            try
            {
                byte[] data = File.ReadAllBytes(path);
                Image image = FromCgBI(data);
                if (image != null)
                    return image;
                using (MemoryStream stream = new MemoryStream(data))
                using (Image loaded = Image.FromStream(stream))
                    return new Bitmap(loaded);
            }
            catch (Exception)
            {
                return null;
            }
        }

        /// <summary>Writes the picture of a file as a plain png (the source may be the target).</summary>
        public static bool ImageSaveAs(string source, string target)
        {
            Image image = ImageFromFile(source);
            if (image == null)
                return false;
            try
            {
                image.Save(target, ImageFormat.Png);
                return true;
            }
            catch (Exception)
            {
                return false;
            }
            finally
            {
                image.Dispose();
            }
        }

        /// <summary>Whether the bytes are an optimized png.</summary>
        public static bool IsCgBI(byte[] data)
        {
            return data != null && data.Length > 16 && StartsWithSignature(data) && ChunkType(data, 8) == "CgBI";
        }

        private static bool StartsWithSignature(byte[] data)
        {
            for (int i = 0; i < Signature.Length; i++)
                if (data[i] != Signature[i])
                    return false;
            return true;
        }

        private static string ChunkType(byte[] data, int offset)
        {
            return System.Text.Encoding.ASCII.GetString(data, offset + 4, 4);
        }

        private static int ReadInt(byte[] data, int offset)
        {
            return (data[offset] << 24) | (data[offset + 1] << 16) | (data[offset + 2] << 8) | data[offset + 3];
        }

        private static Bitmap FromCgBI(byte[] data)
        {
            if (!IsCgBI(data))
                return null;
            int width = 0, height = 0, depth = 0, colorType = 0;
            MemoryStream idat = new MemoryStream();
            int offset = 8;
            while (offset + 12 <= data.Length)
            {
                int length = ReadInt(data, offset);
                string type = ChunkType(data, offset);
                int start = offset + 8;
                if (length < 0 || start + length > data.Length)
                    break;
                if (type == "IHDR")
                {
                    width = ReadInt(data, start);
                    height = ReadInt(data, start + 4);
                    depth = data[start + 8];
                    colorType = data[start + 9];
                }
                else if (type == "IDAT")
                {
                    idat.Write(data, start, length);
                }
                else if (type == "IEND")
                {
                    break;
                }
                offset = start + length + 4;
            }
            if (width <= 0 || height <= 0 || depth != 8 || colorType != 6)
                return null;

            const int bpp = 4;
            int stride = width * bpp;
            byte[] raw = new byte[(stride + 1) * height];
            idat.Position = 0;
            using (DeflateStream inflate = new DeflateStream(idat, CompressionMode.Decompress))
            {
                int read = 0, n;
                while (read < raw.Length && (n = inflate.Read(raw, read, raw.Length - read)) > 0)
                    read += n;
            }

            byte[] pixels = new byte[stride * height];
            byte[] previous = new byte[stride];
            for (int y = 0; y < height; y++)
            {
                int filter = raw[y * (stride + 1)];
                int src = y * (stride + 1) + 1;
                int dst = y * stride;
                for (int x = 0; x < stride; x++)
                {
                    int a = x >= bpp ? pixels[dst + x - bpp] : 0;
                    int b = previous[x];
                    int c = x >= bpp ? previous[x - bpp] : 0;
                    int value = raw[src + x];
                    switch (filter)
                    {
                        case 1: value += a; break;
                        case 2: value += b; break;
                        case 3: value += (a + b) / 2; break;
                        case 4: value += Paeth(a, b, c); break;
                    }
                    pixels[dst + x] = (byte)value;
                }
                Array.Copy(pixels, dst, previous, 0, stride);
            }

            // Blue, green, red, alpha with the colours multiplied by alpha: the colours are divided
            // back; the order is the one a 32 bit ARGB bitmap keeps in memory.
            for (int i = 0; i < pixels.Length; i += bpp)
            {
                int alpha = pixels[i + 3];
                if (alpha > 0 && alpha < 255)
                {
                    pixels[i] = (byte)Math.Min(255, pixels[i] * 255 / alpha);
                    pixels[i + 1] = (byte)Math.Min(255, pixels[i + 1] * 255 / alpha);
                    pixels[i + 2] = (byte)Math.Min(255, pixels[i + 2] * 255 / alpha);
                }
            }

            Bitmap bitmap = new Bitmap(width, height, PixelFormat.Format32bppArgb);
            BitmapData bits = bitmap.LockBits(new Rectangle(0, 0, width, height), ImageLockMode.WriteOnly, PixelFormat.Format32bppArgb);
            try
            {
                for (int y = 0; y < height; y++)
                    Marshal.Copy(pixels, y * stride, new IntPtr(bits.Scan0.ToInt64() + (long)y * bits.Stride), stride);
            }
            finally
            {
                bitmap.UnlockBits(bits);
            }
            return bitmap;
        }

        private static int Paeth(int a, int b, int c)
        {
            int p = a + b - c;
            int pa = Math.Abs(p - a), pb = Math.Abs(p - b), pc = Math.Abs(p - c);
            if (pa <= pb && pa <= pc)
                return a;
            return pb <= pc ? b : c;
        }
    }
}
