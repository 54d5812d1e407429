using System;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// Base of the grid's cells: paints background, border and the formatted value as text, and
    /// can be disabled (a disabled cell is drawn grey and its buttons do nothing).
    /// </summary>
    public class tbDataGridViewCell : DataGridViewCell
    {
        private bool mEnabled = true;

        public bool Enabled
        {
            get { return mEnabled; }
            set
            {
                if (mEnabled == value) return;
                mEnabled = value;
                Invalidate();
            }
        }

        /// <summary>The grid that holds the cell, as a tbDataGridView (Nothing in any other grid).</summary>
        public new tbDataGridView DataGridView
        {
            get { return base.DataGridView as tbDataGridView; }
        }

        public override Type FormattedValueType
        {
            get { return typeof(string); }
        }

        /// <summary>Not edited in place (text cells are).</summary>
        public override Type EditType
        {
            get { return null; }
        }

        /// <summary>Repaints the cell.</summary>
        public void Invalidate()
        {
            DataGridView grid = base.DataGridView;
            if (grid != null && RowIndex >= 0 && ColumnIndex >= 0 && !grid.IsDisposed) grid.InvalidateCell(this);
        }

        /// <summary>Copies this cell's settings onto another cell (used by Clone overrides).</summary>
        protected void tbClone(DataGridViewCell cell)
        {
            cell.Style = new DataGridViewCellStyle(Style);
            cell.Tag = Tag;
            cell.ToolTipText = ToolTipText;
            cell.ValueType = ValueType;
            cell.ContextMenuStrip = ContextMenuStrip;
            tbDataGridViewCell tb = cell as tbDataGridViewCell;
            if (tb != null) tb.mEnabled = mEnabled;
        }

        public override object Clone()
        {
            tbDataGridViewCell cell = (tbDataGridViewCell)base.Clone();
            cell.mEnabled = mEnabled;
            return cell;
        }

        protected bool IsRowSelected(DataGridViewElementStates state)
        {
            return (state & DataGridViewElementStates.Selected) != 0;
        }

        protected Color ForeColorOf(DataGridViewCellStyle style, DataGridViewElementStates state)
        {
            if (!mEnabled) return SystemColors.GrayText;
            return IsRowSelected(state) && !style.SelectionForeColor.IsEmpty ? style.SelectionForeColor : style.ForeColor;
        }

        protected void PaintBack(Graphics g, Rectangle cellBounds, DataGridViewElementStates state, DataGridViewCellStyle style, DataGridViewAdvancedBorderStyle border, DataGridViewPaintParts parts, Rectangle clipBounds)
        {
            if ((parts & DataGridViewPaintParts.Background) != 0)
            {
                Color back = IsRowSelected(state) && (parts & DataGridViewPaintParts.SelectionBackground) != 0 && !style.SelectionBackColor.IsEmpty
                    ? style.SelectionBackColor : style.BackColor;
                if (back.IsEmpty || back.A == 0) back = base.DataGridView != null ? base.DataGridView.BackgroundColor : SystemColors.Window;
                using (Brush b = new SolidBrush(back)) g.FillRectangle(b, cellBounds);
            }
            if ((parts & DataGridViewPaintParts.Border) != 0 && border != null)
                PaintBorder(g, clipBounds, cellBounds, style, border);
        }

        protected static TextFormatFlags FlagsOf(DataGridViewContentAlignment align)
        {
            TextFormatFlags f = TextFormatFlags.EndEllipsis | TextFormatFlags.NoPrefix | TextFormatFlags.SingleLine;
            switch (align)
            {
                case DataGridViewContentAlignment.TopLeft: return f | TextFormatFlags.Top | TextFormatFlags.Left;
                case DataGridViewContentAlignment.TopCenter: return f | TextFormatFlags.Top | TextFormatFlags.HorizontalCenter;
                case DataGridViewContentAlignment.TopRight: return f | TextFormatFlags.Top | TextFormatFlags.Right;
                case DataGridViewContentAlignment.MiddleCenter: return f | TextFormatFlags.VerticalCenter | TextFormatFlags.HorizontalCenter;
                case DataGridViewContentAlignment.MiddleRight: return f | TextFormatFlags.VerticalCenter | TextFormatFlags.Right;
                case DataGridViewContentAlignment.BottomLeft: return f | TextFormatFlags.Bottom | TextFormatFlags.Left;
                case DataGridViewContentAlignment.BottomCenter: return f | TextFormatFlags.Bottom | TextFormatFlags.HorizontalCenter;
                case DataGridViewContentAlignment.BottomRight: return f | TextFormatFlags.Bottom | TextFormatFlags.Right;
                default: return f | TextFormatFlags.VerticalCenter | TextFormatFlags.Left;
            }
        }

        protected static Rectangle Inner(Rectangle cellBounds, DataGridViewCellStyle style)
        {
            Padding p = style.Padding;
            return new Rectangle(cellBounds.Left + 2 + p.Left, cellBounds.Top + p.Top, Math.Max(0, cellBounds.Width - 4 - p.Horizontal), Math.Max(0, cellBounds.Height - 1 - p.Vertical));
        }

        protected override void Paint(Graphics graphics, Rectangle clipBounds, Rectangle cellBounds, int rowIndex, DataGridViewElementStates cellState, object value, object formattedValue, string errorText, DataGridViewCellStyle cellStyle, DataGridViewAdvancedBorderStyle advancedBorderStyle, DataGridViewPaintParts paintParts)
        {
            PaintBack(graphics, cellBounds, cellState, cellStyle, advancedBorderStyle, paintParts, clipBounds);
            if ((paintParts & DataGridViewPaintParts.ContentForeground) == 0) return;
            string text = formattedValue as string;
            if (string.IsNullOrEmpty(text)) return;
            TextRenderer.DrawText(graphics, text, cellStyle.Font, Inner(cellBounds, cellStyle), ForeColorOf(cellStyle, cellState), FlagsOf(cellStyle.Alignment));
        }

        protected override object GetFormattedValue(object value, int rowIndex, ref DataGridViewCellStyle cellStyle, System.ComponentModel.TypeConverter valueTypeConverter, System.ComponentModel.TypeConverter formattedValueTypeConverter, DataGridViewDataErrorContexts context)
        {
            if (value == null || value == DBNull.Value) return "";
            if (value is Image) return "";
            if (value is string) return value;
            try
            {
                return base.GetFormattedValue(value, rowIndex, ref cellStyle, valueTypeConverter, formattedValueTypeConverter, context) ?? "";
            }
            catch (Exception)
            {
                return Convert.ToString(value);
            }
        }
    }
}
