using System;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// The play button of a media row. tbCellStatus takes the pages' CellButtonStyle values:
    /// Playing shows a pause sign, Paused or none a play sign (none only on the hovered or
    /// selected row), FileNoExist a warning sign, Progress a bar of tbProgressValue. A click
    /// on the sign is handed to the grid's OnCellButtonClick.
    /// </summary>
    public class tbDataGridViewMediaCell : tbDataGridViewCell
    {
        public const int StatusNone = 0, StatusPlaying = 512, StatusPaused = 1024, StatusFileNoExist = 2048, StatusProgress = 8192;

        private int mCellStatus = StatusNone;
        private int mProgressValue;
        private bool mPressed;

        public int tbCellStatus
        {
            get { return mCellStatus; }
            set { mCellStatus = value; Invalidate(); }
        }

        public int ButtonStyle
        {
            get { return mCellStatus; }
            set { tbCellStatus = value; }
        }

        public int tbProgressValue
        {
            get { return mProgressValue; }
            set { mProgressValue = Math.Max(0, Math.Min(100, value)); Invalidate(); }
        }

        public override object Clone()
        {
            tbDataGridViewMediaCell cell = (tbDataGridViewMediaCell)base.Clone();
            cell.mPressed = false;
            return cell;
        }

        protected override object GetFormattedValue(object value, int rowIndex, ref DataGridViewCellStyle cellStyle, System.ComponentModel.TypeConverter valueTypeConverter, System.ComponentModel.TypeConverter formattedValueTypeConverter, DataGridViewDataErrorContexts context)
        {
            return "";
        }

        private static Rectangle SignBounds(Size cell)
        {
            int s = Math.Max(0, Math.Min(16, Math.Min(cell.Width, cell.Height) - 4));
            return new Rectangle((cell.Width - s) / 2, (cell.Height - s) / 2, s, s);
        }

        private bool OnSign(Point p)
        {
            if (base.DataGridView == null || RowIndex < 0 || mCellStatus == StatusProgress) return false;
            Rectangle r = base.DataGridView.GetCellDisplayRectangle(ColumnIndex, RowIndex, false);
            return SignBounds(r.Size).Contains(p);
        }

        protected override void OnMouseDown(DataGridViewCellMouseEventArgs e)
        {
            mPressed = e.Button == MouseButtons.Left && Enabled && OnSign(e.Location);
            base.OnMouseDown(e);
        }

        protected override void OnMouseUp(DataGridViewCellMouseEventArgs e)
        {
            base.OnMouseUp(e);
            bool pressed = mPressed;
            mPressed = false;
            if (pressed && e.Button == MouseButtons.Left && OnSign(e.Location) && DataGridView != null)
                DataGridView.ReportCellButton(this, mCellStatus, "OnCellButtonClick");
        }

        protected override void Paint(Graphics graphics, Rectangle clipBounds, Rectangle cellBounds, int rowIndex, DataGridViewElementStates cellState, object value, object formattedValue, string errorText, DataGridViewCellStyle cellStyle, DataGridViewAdvancedBorderStyle advancedBorderStyle, DataGridViewPaintParts paintParts)
        {
            PaintBack(graphics, cellBounds, cellState, cellStyle, advancedBorderStyle, paintParts, clipBounds);
            if ((paintParts & DataGridViewPaintParts.ContentForeground) == 0) return;
            Rectangle s = SignBounds(cellBounds.Size);
            s.Offset(cellBounds.Location);
            Color c = Enabled ? Color.FromArgb(70, 150, 225) : Color.Silver;
            using (Brush b = new SolidBrush(c))
            {
                switch (mCellStatus)
                {
                    case StatusProgress:
                        tbDataGridViewProgressCell.DrawBar(graphics, new Rectangle(cellBounds.Left + 3, cellBounds.Top + (cellBounds.Height - 6) / 2, Math.Max(0, cellBounds.Width - 6), 6), mProgressValue, false);
                        break;
                    case StatusPlaying:
                        graphics.FillRectangle(b, s.Left + s.Width / 5, s.Top + 2, s.Width / 5, s.Height - 4);
                        graphics.FillRectangle(b, s.Left + 3 * s.Width / 5, s.Top + 2, s.Width / 5, s.Height - 4);
                        break;
                    case StatusFileNoExist:
                        graphics.FillEllipse(Brushes.Orange, s);
                        TextRenderer.DrawText(graphics, "!", cellStyle.Font, s, Color.White, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter);
                        break;
                    default:
                        tbDataGridView grid = DataGridView;
                        bool rowActive = (cellState & DataGridViewElementStates.Selected) != 0 || (grid != null && grid.tbMouseHoverRowIndex == rowIndex);
                        if (mCellStatus == StatusPaused || rowActive)
                            graphics.FillPolygon(b, new[] { new Point(s.Left + 3, s.Top + 2), new Point(s.Left + 3, s.Bottom - 2), new Point(s.Right - 2, s.Top + s.Height / 2) });
                        break;
                }
            }
        }
    }
}
