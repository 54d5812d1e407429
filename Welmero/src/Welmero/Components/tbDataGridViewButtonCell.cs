using System;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// A button drawn in a cell; its Value is the caption. Pages act on the grid's CellClick for
    /// the button's column and check Enabled. tbIsShowAlayse draws the button on every row; when
    /// off, it is drawn only on the hovered or selected row and the caption stands as plain text.
    /// </summary>
    public class tbDataGridViewButtonCell : tbDataGridViewCell
    {
        private bool mShowAlways = true;
        private bool mHover;
        private bool mPressed;
        private int mProgress = -1;
        private Image mImageMouseLeave;
        private Image mImageMouseHover;
        private Image mImageMouseDown;

        public bool tbIsShowAlayse
        {
            get { return mShowAlways; }
            set { mShowAlways = value; Invalidate(); }
        }

        public Image tbImageMouseLeave
        {
            get { return mImageMouseLeave; }
            set { mImageMouseLeave = value; Invalidate(); }
        }

        public Image tbImageMouseHover
        {
            get { return mImageMouseHover; }
            set { mImageMouseHover = value; Invalidate(); }
        }

        public Image tbImageMouseDown
        {
            get { return mImageMouseDown; }
            set { mImageMouseDown = value; Invalidate(); }
        }

        /// <summary>Fills the button to progress percent (0..100); a negative value clears it.</summary>
        public void Show(int progress)
        {
            mProgress = Math.Min(100, progress);
            Invalidate();
        }

        public override object Clone()
        {
            tbDataGridViewButtonCell cell = (tbDataGridViewButtonCell)base.Clone();
            cell.mShowAlways = mShowAlways;
            cell.mImageMouseLeave = mImageMouseLeave;
            cell.mImageMouseHover = mImageMouseHover;
            cell.mImageMouseDown = mImageMouseDown;
            cell.mHover = false;
            cell.mPressed = false;
            cell.mProgress = -1;
            return cell;
        }

        /// <summary>The button's face inside the cell.</summary>
        internal static Rectangle ButtonBounds(Rectangle cellBounds)
        {
            int w = Math.Min(Math.Max(0, cellBounds.Width - 10), 90);
            int h = Math.Min(Math.Max(0, cellBounds.Height - 6), 26);
            return new Rectangle(cellBounds.Left + (cellBounds.Width - w) / 2, cellBounds.Top + (cellBounds.Height - h) / 2, w, h);
        }

        protected override void OnMouseEnter(int rowIndex)
        {
            mHover = true;
            Invalidate();
            base.OnMouseEnter(rowIndex);
        }

        protected override void OnMouseLeave(int rowIndex)
        {
            mHover = false;
            mPressed = false;
            Invalidate();
            base.OnMouseLeave(rowIndex);
        }

        protected override void OnMouseDown(DataGridViewCellMouseEventArgs e)
        {
            if (e.Button == MouseButtons.Left && Enabled)
            {
                mPressed = true;
                Invalidate();
            }
            base.OnMouseDown(e);
        }

        protected override void OnMouseUp(DataGridViewCellMouseEventArgs e)
        {
            if (mPressed)
            {
                mPressed = false;
                Invalidate();
            }
            base.OnMouseUp(e);
        }

        protected override void Paint(Graphics graphics, Rectangle clipBounds, Rectangle cellBounds, int rowIndex, DataGridViewElementStates cellState, object value, object formattedValue, string errorText, DataGridViewCellStyle cellStyle, DataGridViewAdvancedBorderStyle advancedBorderStyle, DataGridViewPaintParts paintParts)
        {
            PaintBack(graphics, cellBounds, cellState, cellStyle, advancedBorderStyle, paintParts, clipBounds);
            if ((paintParts & DataGridViewPaintParts.ContentForeground) == 0) return;
            string text = formattedValue as string ?? "";
            tbDataGridView grid = DataGridView;
            bool rowActive = IsRowSelected(cellState) || (grid != null && grid.tbMouseHoverRowIndex == rowIndex);
            if (!mShowAlways && !rowActive)
            {
                TextRenderer.DrawText(graphics, text, cellStyle.Font, Inner(cellBounds, cellStyle), ForeColorOf(cellStyle, cellState), FlagsOf(cellStyle.Alignment));
                return;
            }

            Rectangle face = ButtonBounds(cellBounds);
            if (face.Width <= 0 || face.Height <= 0) return;
            Image img = !Enabled ? mImageMouseLeave : mPressed ? (mImageMouseDown ?? mImageMouseHover ?? mImageMouseLeave) : mHover ? (mImageMouseHover ?? mImageMouseLeave) : mImageMouseLeave;
            // The state picture goes over a plain face (a blank picture leaves the face).
            Color back = !Enabled ? Color.FromArgb(235, 235, 235) : mPressed ? Color.FromArgb(200, 220, 245) : mHover ? Color.FromArgb(232, 242, 252) : Color.FromArgb(248, 248, 248);
            using (Brush b = new SolidBrush(back)) graphics.FillRectangle(b, face);
            graphics.DrawRectangle(Enabled ? Pens.SteelBlue : Pens.Silver, face.Left, face.Top, face.Width - 1, face.Height - 1);
            if (img != null) graphics.DrawImage(img, face);
            if (mProgress >= 0)
                using (Brush b = new SolidBrush(Color.FromArgb(90, Color.SteelBlue)))
                    graphics.FillRectangle(b, face.Left + 1, face.Top + 1, (face.Width - 2) * mProgress / 100, face.Height - 2);
            Color fore = Enabled ? cellStyle.ForeColor : SystemColors.GrayText;
            if (fore.IsEmpty) fore = SystemColors.ControlText;
            TextRenderer.DrawText(graphics, text, cellStyle.Font, face, fore,
                TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.EndEllipsis | TextFormatFlags.NoPrefix | TextFormatFlags.SingleLine);
        }
    }
}
