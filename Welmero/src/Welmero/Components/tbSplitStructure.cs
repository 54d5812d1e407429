using System;
using System.Globalization;

namespace Welmero.Components
{
    /// <summary>
    /// Nine-grid margins of a background image: the left, top, right and bottom bands keep their
    /// size when the image is stretched, only the middle grows. Written and read as "l,t,r,b".
    /// </summary>
    public struct tbSplitStructure
    {
        public static readonly tbSplitStructure Empty = new tbSplitStructure(0, 0, 0, 0);

        public int WidthLeft;
        public int HeightTop;
        public int WidthRight;
        public int HeightBottom;

        public tbSplitStructure(int all) : this(all, all, all, all)
        {
        }

        public tbSplitStructure(int left, int top, int right, int bottom)
        {
            WidthLeft = left;
            HeightTop = top;
            WidthRight = right;
            HeightBottom = bottom;
        }

        /// <summary>
        /// Reads "l,t,r,b" (or one number for all four). Any other text, e.g. a file name, gives
        /// no margins, so the image is stretched whole.
        /// </summary>
        public tbSplitStructure(string value) : this(0, 0, 0, 0)
        {
            if (string.IsNullOrEmpty(value))
                return;
            string[] parts = value.Split(',');
            int[] n = new int[parts.Length];
            for (int i = 0; i < parts.Length; i++)
            {
                if (!int.TryParse(parts[i].Trim(), NumberStyles.Integer, CultureInfo.InvariantCulture, out n[i]) || n[i] < 0)
                    return;
            }
            if (n.Length == 1)
                this = new tbSplitStructure(n[0]);
            else if (n.Length == 4)
                this = new tbSplitStructure(n[0], n[1], n[2], n[3]);
        }

        public bool IsEmpty
        {
            get { return WidthLeft == 0 && HeightTop == 0 && WidthRight == 0 && HeightBottom == 0; }
        }

        public string GetString
        {
            get { return string.Format(CultureInfo.InvariantCulture, "{0},{1},{2},{3}", WidthLeft, HeightTop, WidthRight, HeightBottom); }
        }

        public override string ToString()
        {
            return GetString;
        }
    }
}
