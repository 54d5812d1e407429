using System;
using System.Collections.Generic;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// The program's list grid: full-row selection, no row headers, rows are tbDataGridViewRows.
    /// Rows can be grouped under group rows (AddGroup/AddGroupItem); a click on a group row opens
    /// or closes it, a click on its link text raises GroupTextClick. With no rows, tbNoDataText is
    /// shown (tbShowNoData).
    /// </summary>
    public partial class tbDataGridView : DataGridView
    {
        /// <summary>Text colour of the grid's menus and module titles.</summary>
        public static Color ModulesColor = Color.FromArgb(51, 51, 51);

        private readonly Dictionary<string, tbDataGridViewRow> mGroups = new Dictionary<string, tbDataGridViewRow>();
        private int mHoverRowIndex = -1;
        private bool mShowNoData = true;
        private string mNoDataText = "";
        private Rectangle mDragBox = Rectangle.Empty;

        /// <summary>Raised when rows are dragged out of the grid; Item is the selected rows.</summary>
        public event ItemDragEventHandler ItemDrag;

        /// <summary>Raised by a click on a group row's GroupClickText; the sender is the group row.</summary>
        public event MouseEventHandler GroupTextClick;

        public tbDataGridView()
        {
            RowTemplate = new tbDataGridViewRow();
            SetGridCommonStyle();
        }

        /// <summary>The program's common grid look.</summary>
        public void SetGridCommonStyle()
        {
            AllowUserToAddRows = false;
            AllowUserToDeleteRows = false;
            AllowUserToResizeRows = false;
            AllowUserToOrderColumns = false;
            RowHeadersVisible = false;
            SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            MultiSelect = true;
            BackgroundColor = Color.White;
            BorderStyle = BorderStyle.None;
            CellBorderStyle = DataGridViewCellBorderStyle.SingleHorizontal;
            GridColor = Color.FromArgb(230, 230, 230);
            ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single;
            ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            ColumnHeadersHeight = 28;
            EnableHeadersVisualStyles = false;
            DefaultCellStyle.SelectionBackColor = Color.FromArgb(204, 222, 242);
            DefaultCellStyle.SelectionForeColor = Color.Black;
            RowTemplate.Height = 32;
            DoubleBuffered = true;
        }

        /// <summary>Ends the setup: lays the columns out and repaints.</summary>
        public void tbEndInit()
        {
            PerformLayout();
            Invalidate();
        }

#region Looks

        public int tbMouseHoverRowIndex
        {
            get { return mHoverRowIndex; }
            set
            {
                if (mHoverRowIndex == value) return;
                int old = mHoverRowIndex;
                mHoverRowIndex = value;
                if (old >= 0 && old < Rows.Count) InvalidateRow(old);
                if (value >= 0 && value < Rows.Count) InvalidateRow(value);
            }
        }

        public bool tbShowNoData
        {
            get { return mShowNoData; }
            set { mShowNoData = value; Invalidate(); }
        }

        public string tbNoDataText
        {
            get { return mNoDataText; }
            set { mNoDataText = value ?? ""; Invalidate(); }
        }

        /// <summary>The text shown while the grid is empty (turns tbShowNoData on).</summary>
        public string EmptyTextString
        {
            get { return mNoDataText; }
            set
            {
                tbNoDataText = value;
                tbShowNoData = true;
            }
        }

        /// <summary>Outline drawn around selected rows (empty draws none).</summary>
        public Color tbSelectBorderColor { get; set; } = Color.Empty;

        /// <summary>Colour of the line under a selected row (empty keeps GridColor).</summary>
        public Color tbSelectGridColor { get; set; } = Color.Empty;

        /// <summary>The border each cell draws.</summary>
        public DataGridViewAdvancedBorderStyle tbAdvancedCellBorderStyle
        {
            get { return AdvancedCellBorderStyle; }
            set
            {
                if (value == null) return;
                AdvancedCellBorderStyle.Left = value.Left;
                AdvancedCellBorderStyle.Right = value.Right;
                AdvancedCellBorderStyle.Top = value.Top;
                AdvancedCellBorderStyle.Bottom = value.Bottom;
                Invalidate();
            }
        }

        protected override void OnCellMouseEnter(DataGridViewCellEventArgs e)
        {
            tbMouseHoverRowIndex = e.RowIndex;
            base.OnCellMouseEnter(e);
        }

        protected override void OnMouseLeave(EventArgs e)
        {
            tbMouseHoverRowIndex = -1;
            base.OnMouseLeave(e);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            if (mShowNoData && mNoDataText.Length > 0 && VisibleRowCount() == 0)
            {
                Rectangle r = ClientRectangle;
                if (ColumnHeadersVisible) r = new Rectangle(r.Left, r.Top + ColumnHeadersHeight, r.Width, Math.Max(0, r.Height - ColumnHeadersHeight));
                TextRenderer.DrawText(e.Graphics, mNoDataText, Font, r, Color.Gray, TextFormatFlags.HorizontalCenter | TextFormatFlags.VerticalCenter | TextFormatFlags.WordBreak);
            }
        }

        private int VisibleRowCount()
        {
            return Rows.GetRowCount(DataGridViewElementStates.Visible);
        }

        protected override void OnRowPostPaint(DataGridViewRowPostPaintEventArgs e)
        {
            base.OnRowPostPaint(e);
            bool selected = (e.State & DataGridViewElementStates.Selected) != 0;
            if (!selected) return;
            Rectangle r = new Rectangle(e.RowBounds.Left, e.RowBounds.Top, Math.Min(e.RowBounds.Width, Columns.GetColumnsWidth(DataGridViewElementStates.Visible)) - 1, e.RowBounds.Height - 1);
            if (!tbSelectGridColor.IsEmpty)
                using (Pen p = new Pen(tbSelectGridColor)) e.Graphics.DrawLine(p, r.Left, r.Bottom, r.Right, r.Bottom);
            if (!tbSelectBorderColor.IsEmpty)
                using (Pen p = new Pen(tbSelectBorderColor)) e.Graphics.DrawRectangle(p, r);
        }

        /// <summary>A group row is drawn as one band: open/closed sign, title and link text.</summary>
        protected override void OnRowPrePaint(DataGridViewRowPrePaintEventArgs e)
        {
            base.OnRowPrePaint(e);
            tbDataGridViewRow row = e.RowIndex >= 0 && e.RowIndex < Rows.Count ? Rows.SharedRow(e.RowIndex) as tbDataGridViewRow : null;
            if (row == null || !row.isGroup) return;
            e.Handled = true;
            Rectangle band = new Rectangle(e.RowBounds.Left, e.RowBounds.Top, Math.Max(e.RowBounds.Width, ClientSize.Width), e.RowBounds.Height);
            using (Brush b = new SolidBrush(Color.FromArgb(242, 245, 249))) e.Graphics.FillRectangle(b, band);
            using (Pen p = new Pen(GridColor)) e.Graphics.DrawLine(p, band.Left, band.Bottom - 1, band.Right, band.Bottom - 1);
            int x = band.Left + 8, mid = band.Top + band.Height / 2;
            Point[] sign = row.Expanded
                ? new[] { new Point(x, mid - 2), new Point(x + 8, mid - 2), new Point(x + 4, mid + 3) }
                : new[] { new Point(x + 2, mid - 4), new Point(x + 2, mid + 4), new Point(x + 7, mid) };
            e.Graphics.FillPolygon(Brushes.DimGray, sign);
            x += 16;
            string title = row.GroupText + " (" + row.Rows.Count + ")";
            Font bold = new Font(Font, FontStyle.Bold);
            Size ts = TextRenderer.MeasureText(e.Graphics, title, bold);
            TextRenderer.DrawText(e.Graphics, title, bold, new Rectangle(x, band.Top, ts.Width, band.Height), Color.FromArgb(51, 51, 51), TextFormatFlags.VerticalCenter | TextFormatFlags.NoPrefix);
            bold.Dispose();
            x += ts.Width + 12;
            if (row.GroupClickText.Length > 0)
            {
                Size ls = TextRenderer.MeasureText(e.Graphics, row.GroupClickText, Font);
                Rectangle link = new Rectangle(x, band.Top + (band.Height - ls.Height) / 2, ls.Width + (row.ShowIconMore ? 12 : 0), ls.Height);
                TextRenderer.DrawText(e.Graphics, row.GroupClickText, Font, link.Location, Color.FromArgb(31, 137, 227), TextFormatFlags.NoPrefix);
                if (row.ShowIconMore)
                    e.Graphics.FillPolygon(Brushes.SteelBlue, new[] { new Point(link.Right - 9, mid - 2), new Point(link.Right - 1, mid - 2), new Point(link.Right - 5, mid + 2) });
                row.GroupClickRect = new Rectangle(link.Left - band.Left, link.Top - band.Top, link.Width, link.Height);
            }
            else
            {
                row.GroupClickRect = Rectangle.Empty;
            }
        }

        /// <summary>Draws the select-all check box in the header of columns that ask for it.</summary>
        protected override void OnCellPainting(DataGridViewCellPaintingEventArgs e)
        {
            base.OnCellPainting(e);
            if (e.Handled || e.RowIndex != -1 || e.ColumnIndex < 0) return;
            tbDataGridViewColumn column = Columns[e.ColumnIndex] as tbDataGridViewColumn;
            if (column == null || !column.tbShowSelectAll) return;
            e.Paint(e.ClipBounds, DataGridViewPaintParts.All);
            ButtonState state = AllRowsSelected() ? ButtonState.Checked : ButtonState.Normal;
            ControlPaint.DrawCheckBox(e.Graphics, SelectAllBox(e.CellBounds), state | ButtonState.Flat);
            e.Handled = true;
        }

        internal static Rectangle SelectAllBox(Rectangle headerBounds)
        {
            return new Rectangle(headerBounds.Left + (headerBounds.Width - 13) / 2, headerBounds.Top + (headerBounds.Height - 13) / 2, 13, 13);
        }

        private bool AllRowsSelected()
        {
            int items = 0;
            foreach (DataGridViewRow row in Rows)
            {
                tbDataGridViewRow tb = row as tbDataGridViewRow;
                if (!row.Visible || (tb != null && tb.isGroup)) continue;
                items++;
                if (!row.Selected) return false;
            }
            return items > 0;
        }

        /// <summary>A click on a select-all header selects every row, or clears the selection when all are selected.</summary>
        protected override void OnColumnHeaderMouseClick(DataGridViewCellMouseEventArgs e)
        {
            tbDataGridViewColumn column = e.ColumnIndex >= 0 ? Columns[e.ColumnIndex] as tbDataGridViewColumn : null;
            if (column != null && column.tbShowSelectAll && e.Button == MouseButtons.Left)
            {
                if (AllRowsSelected()) ClearSelection();
                else SelectAllItems();
                InvalidateCell(e.ColumnIndex, -1);
                OnSelectionChanged(EventArgs.Empty);
                return;
            }
            base.OnColumnHeaderMouseClick(e);
        }

        private void SelectAllItems()
        {
            foreach (DataGridViewRow row in Rows)
            {
                tbDataGridViewRow tb = row as tbDataGridViewRow;
                row.Selected = row.Visible && !(tb != null && tb.isGroup);
            }
        }

        protected override void OnSelectionChanged(EventArgs e)
        {
            base.OnSelectionChanged(e);
            foreach (DataGridViewColumn c in Columns)
            {
                tbDataGridViewColumn tb = c as tbDataGridViewColumn;
                if (tb != null && tb.tbShowSelectAll) InvalidateCell(c.Index, -1);
            }
        }

#endregion

#region Rows

        /// <summary>Makes the row current, selected and scrolled into view.</summary>
        public void SetCurrentRow(int index)
        {
            if (index < 0 || index >= Rows.Count || !Rows[index].Visible) return;
            ClearSelection();
            DataGridViewCell first = FirstVisibleCell(Rows[index]);
            if (first != null) CurrentCell = first;
            Rows[index].Selected = true;
            if (index < FirstDisplayedScrollingRowIndex || index >= FirstDisplayedScrollingRowIndex + DisplayedRowCount(false))
                FirstDisplayedScrollingRowIndex = index;
        }

        /// <summary>Selects the one row at index.</summary>
        public void SelectRow(int index)
        {
            SetCurrentRow(index);
        }

        private DataGridViewCell FirstVisibleCell(DataGridViewRow row)
        {
            foreach (DataGridViewCell cell in row.Cells)
                if (cell.OwningColumn != null && cell.OwningColumn.Visible) return cell;
            return null;
        }

        /// <summary>Removes a row (and takes it out of its group).</summary>
        public void RemoveRow(DataGridViewRow row)
        {
            if (row == null) return;
            tbDataGridViewRow tb = row as tbDataGridViewRow;
            if (tb != null && tb.isGroup)
            {
                foreach (tbDataGridViewRow item in tb.Rows.ToArray()) RemoveRow(item);
                mGroups.Remove(tb.GroupText);
            }
            else if (tb != null && tb.Group != null)
            {
                tb.Group.Rows.Remove(tb);
                tb.Group.UpdateVisible();
                if (!tb.Group.isGroup || tb.Group.DataGridView != null) InvalidateRowSafe(tb.Group);
            }
            if (row.DataGridView == this) Rows.Remove(row);
        }

        public void AddRemoveRow(DataGridViewRow row)
        {
            RemoveRow(row);
        }

        private void InvalidateRowSafe(DataGridViewRow row)
        {
            if (row.Index >= 0) InvalidateRow(row.Index);
        }

#endregion

#region Groups

        /// <summary>The group rows by their key (their title).</summary>
        public Dictionary<string, tbDataGridViewRow> DictGroupKeys
        {
            get { return mGroups; }
        }

        /// <summary>Cell values a group row is made with when none are given.</summary>
        public object[] GroupRowTemplateArray { get; set; }

        public tbDataGridViewRow AddGroup(string groupText, object[] values)
        {
            return AddGroup(groupText, values, "");
        }

        /// <summary>Adds a group row under key groupText (an existing group is returned as it is).</summary>
        public tbDataGridViewRow AddGroup(string groupText, object[] values, string groupName)
        {
            groupText = groupText ?? "";
            tbDataGridViewRow group;
            if (mGroups.TryGetValue(groupText, out group)) return group;
            int index = Rows.Add(Fit(values ?? GroupRowTemplateArray));
            group = (tbDataGridViewRow)Rows[index];
            group.isGroup = true;
            group.Group = group;
            group.GroupText = groupText;
            group.GroupName = groupName ?? "";
            group.ReadOnly = true;
            mGroups[groupText] = group;
            return group;
        }

        public tbDataGridViewRow AddGroupItem(string groupKey, params object[] values)
        {
            return AddGroupItem(groupKey, values, null);
        }

        /// <summary>Adds a row at the end of group groupKey (made if missing); groupName, if given, names the group.</summary>
        public tbDataGridViewRow AddGroupItem(string groupKey, object[] values, string groupName)
        {
            tbDataGridViewRow group = AddGroup(groupKey, null, groupName ?? "");
            if (!string.IsNullOrEmpty(groupName)) group.GroupName = groupName;
            int at = group.Index + 1;
            if (group.Rows.Count > 0) at = group.Rows[group.Rows.Count - 1].Index + 1;
            Rows.Insert(at, Fit(values));
            tbDataGridViewRow row = (tbDataGridViewRow)Rows[at];
            row.Group = group;
            row.GroupText = group.GroupText;
            row.GroupName = group.GroupName;
            group.Rows.Add(row);
            row.UpdateVisible();
            InvalidateRowSafe(group);
            return row;
        }

        /// <summary>At most one value per column.</summary>
        private object[] Fit(object[] values)
        {
            if (values == null) return new object[0];
            if (values.Length <= Columns.Count) return values;
            object[] fit = new object[Columns.Count];
            Array.Copy(values, fit, fit.Length);
            return fit;
        }

        public void RemoveGroupItem(tbDataGridViewRow row)
        {
            RemoveRow(row);
        }

        protected override void OnCellMouseClick(DataGridViewCellMouseEventArgs e)
        {
            tbDataGridViewRow row = e.RowIndex >= 0 && e.RowIndex < Rows.Count ? Rows[e.RowIndex] as tbDataGridViewRow : null;
            if (row != null && row.isGroup && e.Button == MouseButtons.Left)
            {
                Rectangle rowRect = GetRowDisplayRectangle(e.RowIndex, false);
                Rectangle cell = GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, false);
                Point p = new Point(cell.Left + e.X - rowRect.Left, cell.Top + e.Y - rowRect.Top);
                if (!row.GroupClickRect.IsEmpty && row.GroupClickRect.Contains(p))
                {
                    if (GroupTextClick != null) GroupTextClick(row, new MouseEventArgs(e.Button, e.Clicks, p.X, p.Y, e.Delta));
                }
                else
                {
                    row.Expanded = !row.Expanded;
                    InvalidateRow(e.RowIndex);
                }
            }
            base.OnCellMouseClick(e);
        }

#endregion

#region Dragging rows out

        protected override void OnMouseDown(MouseEventArgs e)
        {
            base.OnMouseDown(e);
            HitTestInfo hit = HitTest(e.X, e.Y);
            if (e.Button == MouseButtons.Left && hit.RowIndex >= 0)
            {
                Size s = SystemInformation.DragSize;
                mDragBox = new Rectangle(e.X - s.Width / 2, e.Y - s.Height / 2, s.Width, s.Height);
            }
            else
            {
                mDragBox = Rectangle.Empty;
            }
        }

        protected override void OnMouseMove(MouseEventArgs e)
        {
            base.OnMouseMove(e);
            if ((e.Button & MouseButtons.Left) != 0 && !mDragBox.IsEmpty && !mDragBox.Contains(e.Location))
            {
                mDragBox = Rectangle.Empty;
                if (SelectedRows.Count > 0 && ItemDrag != null) ItemDrag(this, new ItemDragEventArgs(e.Button, SelectedRows));
            }
        }

        protected override void OnMouseUp(MouseEventArgs e)
        {
            mDragBox = Rectangle.Empty;
            base.OnMouseUp(e);
        }

#endregion

        /// <summary>
        /// Hands a click on (or hover over) a cell's button to the grid's public method named
        /// member (OnCellButtonClick / OnShowToolTip), which a grid of the program declares to
        /// raise its own event.
        /// </summary>
        internal void ReportCellButton(tbDataGridViewCell cell, int buttonStyle, string member)
        {
            MethodInfo m = GetType().GetMethod(member, BindingFlags.Public | BindingFlags.Instance, null, new[] { typeof(CellButtonEventArgs) }, null);
            if (m != null) m.Invoke(this, new object[] { new CellButtonEventArgs(buttonStyle, cell) });
        }
    }
}
