using System;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// Progress of a row's job. Value is the percent (0..100) drawn as a bar; a negative Value
    /// draws no bar. tbIsWaiting draws a striped "waiting" bar instead. tbInstallFailedText is the
    /// text beside the bar (red once tbIsInstallFailed is set).
    /// </summary>
    public class tbDataGridViewProgressCell : tbDataGridViewCell
    {
        public enum ForColorStyle
        {
            Normal = 0,
            Gray = 1,
        }

        private bool mIsWaiting;
        private string mInstallFailedText = "";
        private bool mIsInstallFailed;
        private ForColorStyle mForColorStyle = ForColorStyle.Normal;
        private string mLeftFileSize = "";

        public tbDataGridViewProgressCell()
        {
            ValueType = typeof(int);
        }

        public override object DefaultNewRowValue
        {
            get { return -1; }
        }

        public bool tbIsWaiting
        {
            get { return mIsWaiting; }
            set { mIsWaiting = value; Invalidate(); }
        }

        public string tbInstallFailedText
        {
            get { return mInstallFailedText; }
            set { mInstallFailedText = value ?? ""; Invalidate(); }
        }

        public bool tbIsInstallFailed
        {
            get { return mIsInstallFailed; }
            set { mIsInstallFailed = value; Invalidate(); }
        }

        public ForColorStyle tbForColorStyle
        {
            get { return mForColorStyle; }
            set { mForColorStyle = value; Invalidate(); }
        }

        /// <summary>Size still to transfer, drawn at the right of the bar.</summary>
        public string tbLeftFileSize
        {
            get { return mLeftFileSize; }
            set { mLeftFileSize = value ?? ""; Invalidate(); }
        }

        /// <summary>The percent in Value, or -1 when Value holds none.</summary>
        public int ProgressPercent
        {
            get
            {
                object v = Value;
                if (v == null || v == DBNull.Value) return -1;
                int p;
                if (v is int) p = (int)v;
                else if (!int.TryParse(Convert.ToString(v), out p)) return -1;
                return Math.Min(100, p);
            }
        }

        public override object Clone()
        {
            tbDataGridViewProgressCell cell = (tbDataGridViewProgressCell)base.Clone();
            cell.mIsWaiting = mIsWaiting;
            cell.mInstallFailedText = mInstallFailedText;
            cell.mIsInstallFailed = mIsInstallFailed;
            cell.mForColorStyle = mForColorStyle;
            cell.mLeftFileSize = mLeftFileSize;
            return cell;
        }

        protected override object GetFormattedValue(object value, int rowIndex, ref DataGridViewCellStyle cellStyle, System.ComponentModel.TypeConverter valueTypeConverter, System.ComponentModel.TypeConverter formattedValueTypeConverter, DataGridViewDataErrorContexts context)
        {
            return "";
        }

        protected Color TextColor(DataGridViewCellStyle style, DataGridViewElementStates state)
        {
            if (mIsInstallFailed) return Color.Red;
            if (mForColorStyle == ForColorStyle.Gray) return Color.Gray;
            return ForeColorOf(style, state);
        }

        /// <summary>Draws a bar of percent (or striped when waiting) into r.</summary>
        internal static void DrawBar(Graphics g, Rectangle r, int percent, bool waiting)
        {
            if (r.Width < 4 || r.Height < 3) return;
            using (Brush b = new SolidBrush(Color.FromArgb(230, 230, 230))) g.FillRectangle(b, r);
            if (waiting)
            {
                using (Brush b = new HatchBrush(HatchStyle.WideUpwardDiagonal, Color.FromArgb(120, 180, 235), Color.FromArgb(230, 230, 230)))
                    g.FillRectangle(b, r);
            }
            else if (percent > 0)
            {
                using (Brush b = new SolidBrush(Color.FromArgb(70, 150, 225)))
                    g.FillRectangle(b, r.Left, r.Top, r.Width * percent / 100, r.Height);
            }
            g.DrawRectangle(Pens.Silver, r.Left, r.Top, r.Width - 1, r.Height - 1);
        }

        protected override void Paint(Graphics graphics, Rectangle clipBounds, Rectangle cellBounds, int rowIndex, DataGridViewElementStates cellState, object value, object formattedValue, string errorText, DataGridViewCellStyle cellStyle, DataGridViewAdvancedBorderStyle advancedBorderStyle, DataGridViewPaintParts paintParts)
        {
            PaintBack(graphics, cellBounds, cellState, cellStyle, advancedBorderStyle, paintParts, clipBounds);
            if ((paintParts & DataGridViewPaintParts.ContentForeground) == 0) return;
            Rectangle inner = Inner(cellBounds, cellStyle);
            int percent = ProgressPercent;
            bool bar = mIsWaiting || (percent >= 0 && !mIsInstallFailed);
            Color fore = TextColor(cellStyle, cellState);
            if (!bar)
            {
                TextRenderer.DrawText(graphics, mInstallFailedText, cellStyle.Font, inner, fore, FlagsOf(cellStyle.Alignment));
                return;
            }
            string right = mIsWaiting ? mLeftFileSize : (mLeftFileSize.Length > 0 ? mLeftFileSize : percent + "%");
            int rightW = right.Length > 0 ? TextRenderer.MeasureText(graphics, right, cellStyle.Font).Width + 4 : 0;
            int barH = Math.Min(8, Math.Max(3, inner.Height / 4));
            bool withText = mInstallFailedText.Length > 0;
            int top = withText ? inner.Top + inner.Height / 2 - barH - 1 : inner.Top + (inner.Height - barH) / 2;
            DrawBar(graphics, new Rectangle(inner.Left, top, Math.Max(0, inner.Width - rightW), barH), percent, mIsWaiting);
            if (rightW > 0)
                TextRenderer.DrawText(graphics, right, cellStyle.Font, new Rectangle(inner.Right - rightW, top - 6, rightW, barH + 12), fore, TextFormatFlags.Right | TextFormatFlags.VerticalCenter | TextFormatFlags.SingleLine);
            if (withText)
                TextRenderer.DrawText(graphics, mInstallFailedText, cellStyle.Font, new Rectangle(inner.Left, inner.Top + inner.Height / 2 + 1, inner.Width, inner.Height / 2), fore, TextFormatFlags.Left | TextFormatFlags.Top | TextFormatFlags.EndEllipsis | TextFormatFlags.SingleLine | TextFormatFlags.NoPrefix);
        }
    }
}
