using System;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// Text cell: an optional icon (tbIcon) before the text; the text's first line is drawn in the
    /// cell style, further lines in the column's tbCellStyleOther.
    /// </summary>
    public partial class tbDataGridViewTextBoxCell : tbDataGridViewCell
    {
        private Image mIcon;
        private Size mIconSize = Size.Empty;
        private Padding mPadding = Padding.Empty;
        private bool mIconShadow;
        private string[] mLines;
        private string mSourceText;

        /// <summary>Set once a cracked state is given: a small mark is drawn after the text.</summary>
        protected bool mShowCrackedIcon;

        public Image tbIcon
        {
            get { return mIcon; }
            set { mIcon = value; Invalidate(); }
        }

        /// <summary>Size the icon is drawn at; empty draws it at its own size (at most the row height).</summary>
        public Size tbIconSize
        {
            get { return mIconSize; }
            set { mIconSize = value; Invalidate(); }
        }

        public Padding tbPadding
        {
            get { return mPadding; }
            set { mPadding = value; Invalidate(); }
        }

        /// <summary>Draws a soft shadow under the icon.</summary>
        public bool tbIconShadow
        {
            get { return mIconShadow; }
            set { mIconShadow = value; Invalidate(); }
        }

        /// <summary>The cell's text (its Value).</summary>
        public string tbText
        {
            get { return Value == null ? "" : Convert.ToString(Value); }
            set { Value = value; }
        }

        /// <summary>Lines drawn instead of the value (first line in the cell style, the rest in tbCellStyleOther).</summary>
        public string[] tbLines
        {
            get { return mLines; }
        }

        public void SetLines(string[] lines)
        {
            mLines = lines;
            Invalidate();
        }

        /// <summary>The text the lines were made from.</summary>
        public string tbSourceText
        {
            get { return mSourceText; }
        }

        public void SetSourceText(string text)
        {
            mSourceText = text;
        }

        public override Type EditType
        {
            get { return typeof(DataGridViewTextBoxEditingControl); }
        }

        public override void InitializeEditingControl(int rowIndex, object initialFormattedValue, DataGridViewCellStyle dataGridViewCellStyle)
        {
            base.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle);
            TextBox box = base.DataGridView.EditingControl as TextBox;
            if (box != null) box.Text = initialFormattedValue as string ?? "";
        }

        public override object Clone()
        {
            tbDataGridViewTextBoxCell cell = (tbDataGridViewTextBoxCell)base.Clone();
            CopyTo(cell);
            cell.mLines = mLines;
            cell.mSourceText = mSourceText;
            return cell;
        }

        /// <summary>Copies the settings (not the lines) onto another text cell.</summary>
        protected new void tbClone(DataGridViewCell cell)
        {
            base.tbClone(cell);
            tbDataGridViewTextBoxCell tb = cell as tbDataGridViewTextBoxCell;
            if (tb != null) CopyTo(tb);
        }

        private void CopyTo(tbDataGridViewTextBoxCell cell)
        {
            cell.mIcon = mIcon;
            cell.mIconSize = mIconSize;
            cell.mPadding = mPadding;
            cell.mIconShadow = mIconShadow;
            cell.mShowCrackedIcon = mShowCrackedIcon;
            CopyCracked(cell);
        }

        partial void CopyCracked(tbDataGridViewTextBoxCell cell);

        internal Rectangle IconBounds(Rectangle cellBounds)
        {
            if (mIcon == null) return Rectangle.Empty;
            Size size = mIconSize.IsEmpty ? mIcon.Size : mIconSize;
            int maxH = Math.Max(0, cellBounds.Height - mPadding.Vertical - 2);
            if (size.Height > maxH && size.Height > 0)
                size = new Size(size.Width * maxH / size.Height, maxH);
            int top = cellBounds.Top + mPadding.Top + (cellBounds.Height - mPadding.Vertical - size.Height) / 2;
            return new Rectangle(cellBounds.Left + mPadding.Left + 2, top, size.Width, size.Height);
        }

        protected override void Paint(Graphics graphics, Rectangle clipBounds, Rectangle cellBounds, int rowIndex, DataGridViewElementStates cellState, object value, object formattedValue, string errorText, DataGridViewCellStyle cellStyle, DataGridViewAdvancedBorderStyle advancedBorderStyle, DataGridViewPaintParts paintParts)
        {
            PaintBack(graphics, cellBounds, cellState, cellStyle, advancedBorderStyle, paintParts, clipBounds);
            if ((paintParts & DataGridViewPaintParts.ContentForeground) == 0) return;

            Rectangle text = Inner(cellBounds, cellStyle);
            text = new Rectangle(text.Left + mPadding.Left, text.Top + mPadding.Top, Math.Max(0, text.Width - mPadding.Horizontal), Math.Max(0, text.Height - mPadding.Vertical));
            Rectangle icon = IconBounds(cellBounds);
            if (!icon.IsEmpty)
            {
                if (mIconShadow)
                    using (Brush b = new SolidBrush(Color.FromArgb(40, Color.Black))) graphics.FillRectangle(b, icon.Left + 2, icon.Top + 2, icon.Width, icon.Height);
                graphics.DrawImage(mIcon, icon);
                int shift = icon.Right + 6 - text.Left;
                text = new Rectangle(text.Left + shift, text.Top, Math.Max(0, text.Width - shift), text.Height);
            }

            string[] lines = mLines;
            if (lines == null)
            {
                string s = formattedValue as string ?? "";
                lines = s.Replace("\r\n", "\n").Split('\n');
            }
            Color fore = ForeColorOf(cellStyle, cellState);
            if (mShowCrackedIcon)
            {
                Rectangle mark = new Rectangle(text.Right - 12, text.Top + (text.Height - 10) / 2, 10, 10);
                using (Pen p = new Pen(Color.OrangeRed, 2)) graphics.DrawEllipse(p, mark);
                text.Width = Math.Max(0, text.Width - 14);
            }
            if (lines.Length <= 1)
            {
                TextRenderer.DrawText(graphics, lines.Length == 1 ? lines[0] : "", cellStyle.Font, text, fore, FlagsOf(cellStyle.Alignment));
                return;
            }

            tbDataGridViewTextBoxColumn column = OwningColumn as tbDataGridViewTextBoxColumn;
            DataGridViewCellStyle other = column != null && column.tbCellStyleOther != null ? column.tbCellStyleOther : cellStyle;
            Font otherFont = other.Font ?? cellStyle.Font;
            int lineH = Math.Max(cellStyle.Font.Height, otherFont.Height) + 2;
            int y = text.Top + Math.Max(0, (text.Height - lineH * lines.Length) / 2);
            TextFormatFlags flags = FlagsOf(cellStyle.Alignment) & ~(TextFormatFlags.VerticalCenter | TextFormatFlags.Bottom);
            for (int i = 0; i < lines.Length; i++)
            {
                Font f = i == 0 ? cellStyle.Font : otherFont;
                Color c = i == 0 ? fore : (Enabled && !IsRowSelected(cellState) && !other.ForeColor.IsEmpty ? other.ForeColor : fore);
                TextRenderer.DrawText(graphics, lines[i], f, new Rectangle(text.Left, y, text.Width, lineH), c, flags);
                y += lineH;
            }
        }
    }
}
