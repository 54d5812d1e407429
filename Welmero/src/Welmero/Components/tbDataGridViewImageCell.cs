using System;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>Draws its Value (an Image) centred, scaled down to fit; no image draws nothing.</summary>
    public class tbDataGridViewImageCell : tbDataGridViewCell
    {
        private bool mIconShadow;

        public tbDataGridViewImageCell()
        {
            ValueType = typeof(Image);
        }

        public bool tbIconShadow
        {
            get { return mIconShadow; }
            set { mIconShadow = value; Invalidate(); }
        }

        public override object DefaultNewRowValue
        {
            get { return null; }
        }

        public override object Clone()
        {
            tbDataGridViewImageCell cell = (tbDataGridViewImageCell)base.Clone();
            cell.mIconShadow = mIconShadow;
            return cell;
        }

        /// <summary>Where the image goes: centred in the cell, kept in proportion.</summary>
        internal static Rectangle FitImage(Image img, Rectangle bounds)
        {
            int w = img.Width, h = img.Height;
            if (w <= 0 || h <= 0) return Rectangle.Empty;
            int maxW = Math.Max(0, bounds.Width - 4), maxH = Math.Max(0, bounds.Height - 4);
            if (w > maxW || h > maxH)
            {
                double k = Math.Min((double)maxW / w, (double)maxH / h);
                w = (int)(w * k);
                h = (int)(h * k);
            }
            return new Rectangle(bounds.Left + (bounds.Width - w) / 2, bounds.Top + (bounds.Height - h) / 2, w, h);
        }

        protected override void Paint(Graphics graphics, Rectangle clipBounds, Rectangle cellBounds, int rowIndex, DataGridViewElementStates cellState, object value, object formattedValue, string errorText, DataGridViewCellStyle cellStyle, DataGridViewAdvancedBorderStyle advancedBorderStyle, DataGridViewPaintParts paintParts)
        {
            PaintBack(graphics, cellBounds, cellState, cellStyle, advancedBorderStyle, paintParts, clipBounds);
            Image img = value as Image;
            if (img == null || (paintParts & DataGridViewPaintParts.ContentForeground) == 0) return;
            Rectangle r = FitImage(img, cellBounds);
            if (r.IsEmpty) return;
            if (mIconShadow)
                using (Brush b = new SolidBrush(Color.FromArgb(40, Color.Black))) graphics.FillRectangle(b, r.Left + 2, r.Top + 2, r.Width, r.Height);
            graphics.DrawImage(img, r);
            PaintOver(graphics, r);
        }

        /// <summary>Drawn over the image (nothing here).</summary>
        protected virtual void PaintOver(Graphics graphics, Rectangle imageBounds)
        {
        }
    }

    /// <summary>
    /// Image cell that shows when the pointer is on it: tbMouseLocationStates is 0 (hover) or 1
    /// (leave), the values of the pages' MouseLocationStates.
    /// </summary>
    public class tbDataGridViewImageCellEX : tbDataGridViewImageCell
    {
        public const int MouseHover = 0;
        public const int MouseLeave = 1;

        private int mMouseLocationStates = MouseLeave;

        public int tbMouseLocationStates
        {
            get { return mMouseLocationStates; }
            set
            {
                if (mMouseLocationStates == value) return;
                mMouseLocationStates = value;
                Invalidate();
            }
        }

        public override object Clone()
        {
            tbDataGridViewImageCellEX cell = (tbDataGridViewImageCellEX)base.Clone();
            cell.mMouseLocationStates = MouseLeave;
            return cell;
        }

        protected override void PaintOver(Graphics graphics, Rectangle imageBounds)
        {
            if (mMouseLocationStates != MouseHover) return;
            using (Brush b = new SolidBrush(Color.FromArgb(60, Color.White))) graphics.FillRectangle(b, imageBounds);
            using (Pen p = new Pen(Color.FromArgb(31, 137, 227), 2)) graphics.DrawRectangle(p, imageBounds);
        }
    }
}
