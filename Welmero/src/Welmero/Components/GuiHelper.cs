using System;
using System.Collections.Generic;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Drawing.Imaging;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// Drawing helpers of the owner-drawn controls. Every method copes with a null image (a
    /// missing resource) by drawing nothing for it.
    /// </summary>
    public static class GuiHelper
    {
        private static readonly object cacheLock = new object();
        private static readonly Dictionary<int, SolidBrush> brushes = new Dictionary<int, SolidBrush>();
        private static readonly Dictionary<int, Pen> pens = new Dictionary<int, Pen>();
        private static readonly ConditionalWeakTable<Image, Dictionary<int, Image>> parts = new ConditionalWeakTable<Image, Dictionary<int, Image>>();

        /// <summary>
        /// Part <paramref name="index"/> of an image that holds <paramref name="count"/> states
        /// side by side (normal, hover, pressed, disabled). The parts are cut once and kept.
        /// </summary>
        public static Image GetMouseStateImage(Image image, int index, int count)
        {
            if (image == null || count <= 1)
                return image;
            if (index < 0)
                index = 0;
            if (index >= count)
                index = count - 1;
            int width = image.Width / count;
            if (width <= 0)
                return image;
            Dictionary<int, Image> cut = parts.GetValue(image, k => new Dictionary<int, Image>());
            int key = count * 1000 + index;
            lock (cut)
            {
                Image part;
                if (!cut.TryGetValue(key, out part))
                {
                    Bitmap bmp = new Bitmap(width, image.Height);
                    using (Graphics g = Graphics.FromImage(bmp))
                    {
                        g.DrawImage(image, new Rectangle(0, 0, width, image.Height), new Rectangle(width * index, 0, width, image.Height), GraphicsUnit.Pixel);
                    }
                    part = bmp;
                    cut[key] = part;
                }
                return part;
            }
        }

        public static void DrawBackground(Graphics g, Rectangle rect, tbSplitStructure split, Image image)
        {
            DrawImage(g, rect, split, image, true, MouseStates.MouseLeave, ImageState.OneState);
        }

        public static void DrawImage(Graphics g, Rectangle rect, tbSplitStructure split, Image image)
        {
            DrawImage(g, rect, split, image, true, MouseStates.MouseLeave, ImageState.OneState);
        }

        public static void DrawImage(Graphics g, Rectangle rect, tbSplitStructure split, Image image, bool enabled)
        {
            DrawImage(g, rect, split, image, enabled, MouseStates.MouseLeave, ImageState.OneState);
        }

        /// <summary>
        /// Draws the part of a state image that fits the mouse state (a disabled control takes
        /// the fourth part, or a grey copy when the image has no such part) into rect, keeping
        /// the nine-grid margins of split unstretched.
        /// </summary>
        public static void DrawImage(Graphics g, Rectangle rect, tbSplitStructure split, Image image, bool enabled, MouseStates state, ImageState imageState)
        {
            if (g == null || image == null || rect.Width <= 0 || rect.Height <= 0)
                return;
            int count = (int)imageState;
            Image img;
            if (!enabled)
                img = count >= 4 ? GetMouseStateImage(image, 3, count) : CreateDisabledImage(GetMouseStateImage(image, 0, count));
            else
                img = GetMouseStateImage(image, Math.Min((int)state, 2), count);
            if (img == null)
                return;
            DrawNineGrid(g, rect, split, img);
        }

        private static void DrawNineGrid(Graphics g, Rectangle rect, tbSplitStructure split, Image img)
        {
            int l = split.WidthLeft, t = split.HeightTop, r = split.WidthRight, b = split.HeightBottom;
            int w = img.Width, h = img.Height;
            if ((l == 0 && t == 0 && r == 0 && b == 0) || l + r >= w || t + b >= h || l + r > rect.Width || t + b > rect.Height)
            {
                g.DrawImage(img, rect, new Rectangle(0, 0, w, h), GraphicsUnit.Pixel);
                return;
            }
            int[] sx = { 0, l, w - r, w };
            int[] sy = { 0, t, h - b, h };
            int[] dx = { rect.Left, rect.Left + l, rect.Right - r, rect.Right };
            int[] dy = { rect.Top, rect.Top + t, rect.Bottom - b, rect.Bottom };
            using (ImageAttributes ia = new ImageAttributes())
            {
                // Tile edges must not blend with the transparent outside, or seams show.
                ia.SetWrapMode(WrapMode.TileFlipXY);
                for (int i = 0; i < 3; i++)
                {
                    for (int j = 0; j < 3; j++)
                    {
                        Rectangle dst = Rectangle.FromLTRB(dx[i], dy[j], dx[i + 1], dy[j + 1]);
                        Rectangle src = Rectangle.FromLTRB(sx[i], sy[j], sx[i + 1], sy[j + 1]);
                        if (dst.Width <= 0 || dst.Height <= 0 || src.Width <= 0 || src.Height <= 0)
                            continue;
                        g.DrawImage(img, dst, src.X, src.Y, src.Width, src.Height, GraphicsUnit.Pixel, ia);
                    }
                }
            }
        }

        public static void DrawShadow(this Graphics g, Rectangle rect, tbSplitStructure split, Image image)
        {
            DrawImage(g, rect, split, image);
        }

        /// <summary>Places a box of the given size in the area as the alignment says.</summary>
        internal static Rectangle AlignRectangle(Rectangle area, Size size, ContentAlignment align)
        {
            int x = area.X, y = area.Y;
            if ((align & (ContentAlignment.TopCenter | ContentAlignment.MiddleCenter | ContentAlignment.BottomCenter)) != 0)
                x = area.X + (area.Width - size.Width) / 2;
            else if ((align & (ContentAlignment.TopRight | ContentAlignment.MiddleRight | ContentAlignment.BottomRight)) != 0)
                x = area.Right - size.Width;
            if ((align & (ContentAlignment.MiddleLeft | ContentAlignment.MiddleCenter | ContentAlignment.MiddleRight)) != 0)
                y = area.Y + (area.Height - size.Height) / 2;
            else if ((align & (ContentAlignment.BottomLeft | ContentAlignment.BottomCenter | ContentAlignment.BottomRight)) != 0)
                y = area.Bottom - size.Height;
            return new Rectangle(new Point(x, y), size);
        }

        /// <summary>The red "new" mark in the upper right corner of a control of the given width.</summary>
        internal static void DrawNewMark(Graphics g, int width, Font baseFont)
        {
            using (Font font = new Font(baseFont.FontFamily, 6.5f, FontStyle.Bold))
            {
                Size size = TextRenderer.MeasureText("new", font);
                Rectangle mark = new Rectangle(width - size.Width - 1, 1, size.Width, size.Height);
                g.FillRectangle(GetCacheBrush(Color.FromArgb(230, 30, 30)), mark);
                DrawText(g, "new", font, mark, Color.White, Color.Transparent, ContentAlignment.MiddleCenter);
            }
        }

        /// <summary>A red badge with the number in the upper right corner of a control of the given width.</summary>
        internal static void DrawBadge(Graphics g, int number, int width, Point offset, Font baseFont)
        {
            string text = number > 99 ? "99+" : number.ToString();
            using (Font font = new Font(baseFont.FontFamily, 7.5f, FontStyle.Bold))
            {
                Size size = TextRenderer.MeasureText(text, font);
                int h = Math.Max(14, size.Height);
                int w = Math.Max(h, size.Width + 4);
                Rectangle badge = new Rectangle(width - w - 1 + offset.X, 1 + offset.Y, w, h);
                SmoothingMode mode = g.SmoothingMode;
                g.SmoothingMode = SmoothingMode.AntiAlias;
                g.FillEllipse(GetCacheBrush(Color.FromArgb(230, 30, 30)), badge);
                g.DrawEllipse(GetCachePen(Color.White), badge);
                g.SmoothingMode = mode;
                DrawText(g, text, font, badge, Color.White, Color.Transparent, ContentAlignment.MiddleCenter);
            }
        }

        public static TextFormatFlags CreateTextFormatFlags(ContentAlignment align)
        {
            TextFormatFlags flags = TextFormatFlags.NoPrefix;
            switch (align)
            {
                case ContentAlignment.TopLeft: flags |= TextFormatFlags.Top | TextFormatFlags.Left; break;
                case ContentAlignment.TopCenter: flags |= TextFormatFlags.Top | TextFormatFlags.HorizontalCenter; break;
                case ContentAlignment.TopRight: flags |= TextFormatFlags.Top | TextFormatFlags.Right; break;
                case ContentAlignment.MiddleLeft: flags |= TextFormatFlags.VerticalCenter | TextFormatFlags.Left; break;
                case ContentAlignment.MiddleCenter: flags |= TextFormatFlags.VerticalCenter | TextFormatFlags.HorizontalCenter; break;
                case ContentAlignment.MiddleRight: flags |= TextFormatFlags.VerticalCenter | TextFormatFlags.Right; break;
                case ContentAlignment.BottomLeft: flags |= TextFormatFlags.Bottom | TextFormatFlags.Left; break;
                case ContentAlignment.BottomCenter: flags |= TextFormatFlags.Bottom | TextFormatFlags.HorizontalCenter; break;
                case ContentAlignment.BottomRight: flags |= TextFormatFlags.Bottom | TextFormatFlags.Right; break;
            }
            return flags;
        }

        public static void DrawText(Graphics g, string text, Font font, Rectangle rect, Color foreColor, Color backColor, ContentAlignment align)
        {
            DrawText(g, text, font, rect, foreColor, backColor, align, true, false, false);
        }

        public static void DrawText(Graphics g, string text, Font font, Rectangle rect, Color foreColor, Color backColor, ContentAlignment align, bool enabled)
        {
            DrawText(g, text, font, rect, foreColor, backColor, align, enabled, false, false);
        }

        public static void DrawText(Graphics g, string text, Font font, Rectangle rect, Color foreColor, Color backColor, ContentAlignment align, bool enabled, bool endEllipsis)
        {
            DrawText(g, text, font, rect, foreColor, backColor, align, enabled, endEllipsis, false);
        }

        /// <summary>
        /// Draws text aligned in rect; a disabled text is grey, endEllipsis cuts a too long text
        /// with "...", wordBreak wraps it onto more lines.
        /// </summary>
        public static void DrawText(Graphics g, string text, Font font, Rectangle rect, Color foreColor, Color backColor, ContentAlignment align, bool enabled, bool endEllipsis, bool wordBreak)
        {
            if (g == null || string.IsNullOrEmpty(text) || font == null)
                return;
            TextFormatFlags flags = CreateTextFormatFlags(align);
            if (endEllipsis)
                flags |= TextFormatFlags.EndEllipsis;
            if (wordBreak)
                flags |= TextFormatFlags.WordBreak;
            else
                flags |= TextFormatFlags.SingleLine;
            Color color = enabled ? foreColor : SystemColors.GrayText;
            if (backColor.A == 0)
                TextRenderer.DrawText(g, text, font, rect, color, flags);
            else
                TextRenderer.DrawText(g, text, font, rect, color, backColor, flags);
        }

        public static void DrawString(Graphics g, string text, Font font, Rectangle rect, Color color, ContentAlignment align)
        {
            if (g == null || string.IsNullOrEmpty(text) || font == null)
                return;
            using (StringFormat sf = new StringFormat())
            {
                int col = (int)Math.Log((double)align, 2) % 4;
                int row = (int)Math.Log((double)align, 2) / 4;
                sf.Alignment = (StringAlignment)col;
                sf.LineAlignment = (StringAlignment)row;
                sf.Trimming = StringTrimming.EllipsisCharacter;
                g.DrawString(text, font, GetCacheBrush(color), rect, sf);
            }
        }

        public static void DrawPath(Graphics g, Pen pen, GraphicsPath path)
        {
            if (g == null || pen == null || path == null)
                return;
            SmoothingMode mode = g.SmoothingMode;
            g.SmoothingMode = SmoothingMode.AntiAlias;
            g.DrawPath(pen, path);
            g.SmoothingMode = mode;
        }

        /// <summary>Brush of a colour, made once and shared; callers must not dispose it.</summary>
        public static SolidBrush GetCacheBrush(Color color)
        {
            lock (cacheLock)
            {
                SolidBrush brush;
                if (!brushes.TryGetValue(color.ToArgb(), out brush))
                {
                    brush = new SolidBrush(color);
                    brushes[color.ToArgb()] = brush;
                }
                return brush;
            }
        }

        /// <summary>Pen of a colour, made once and shared; callers must not dispose it.</summary>
        public static Pen GetCachePen(Color color)
        {
            lock (cacheLock)
            {
                Pen pen;
                if (!pens.TryGetValue(color.ToArgb(), out pen))
                {
                    pen = new Pen(color);
                    pens[color.ToArgb()] = pen;
                }
                return pen;
            }
        }

        /// <summary>A grey, half transparent copy of the image (null gives null).</summary>
        public static Image CreateDisabledImage(Image image)
        {
            if (image == null)
                return null;
            Bitmap bmp = new Bitmap(Math.Max(1, image.Width), Math.Max(1, image.Height));
            using (Graphics g = Graphics.FromImage(bmp))
            using (ImageAttributes ia = new ImageAttributes())
            {
                ColorMatrix cm = new ColorMatrix(new float[][]
                {
                    new float[] { 0.3f, 0.3f, 0.3f, 0, 0 },
                    new float[] { 0.59f, 0.59f, 0.59f, 0, 0 },
                    new float[] { 0.11f, 0.11f, 0.11f, 0, 0 },
                    new float[] { 0, 0, 0, 0.5f, 0 },
                    new float[] { 0, 0, 0, 0, 1 },
                });
                ia.SetColorMatrix(cm);
                g.DrawImage(image, new Rectangle(0, 0, image.Width, image.Height), 0, 0, image.Width, image.Height, GraphicsUnit.Pixel, ia);
            }
            return bmp;
        }

        /// <summary>Stacks the images one under another, on white, in one image.</summary>
        public static Image ImagesMerge(Image[] images)
        {
            int width = 1, height = 0;
            foreach (Image img in images)
            {
                if (img == null)
                    continue;
                width = Math.Max(width, img.Width);
                height += img.Height;
            }
            Bitmap bmp = new Bitmap(width, Math.Max(1, height));
            using (Graphics g = Graphics.FromImage(bmp))
            {
                g.Clear(Color.White);
                int y = 0;
                foreach (Image img in images)
                {
                    if (img == null)
                        continue;
                    g.DrawImage(img, (width - img.Width) / 2, y, img.Width, img.Height);
                    y += img.Height;
                }
            }
            return bmp;
        }
    }
}
