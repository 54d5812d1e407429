using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>
    /// Base of the grid's columns. A new column gets the cell template its kind needs; Clone
    /// overrides build their own type and hand it to tbClone, which copies the settings.
    /// </summary>
    public partial class tbDataGridViewColumn : DataGridViewColumn
    {
        public tbDataGridViewColumn()
        {
            CellTemplate = NewCellTemplate();
            SortMode = DataGridViewColumnSortMode.Automatic;
        }

        /// <summary>The cell template of a new column of this kind.</summary>
        protected virtual DataGridViewCell NewCellTemplate()
        {
            DataGridViewCell cell = null;
            KindCellTemplate(ref cell);
            return cell ?? new tbDataGridViewTextBoxCell();
        }

        /// <summary>The template of the column kinds that do not choose their own (tbDataGridViewColumn.Kinds.cs).</summary>
        partial void KindCellTemplate(ref DataGridViewCell cell);

        /// <summary>Draws a check box in the header that selects (or clears) all rows.</summary>
        public bool tbShowSelectAll { get; set; }

        /// <summary>Tool tip of the header.</summary>
        public string tbTextTip
        {
            get { return HeaderCell.ToolTipText; }
            set { HeaderCell.ToolTipText = value; }
        }

        public override object Clone()
        {
            tbDataGridViewColumn column = new tbDataGridViewColumn();
            tbClone(column);
            return column;
        }

        /// <summary>Copies this column's settings onto column.</summary>
        protected void tbClone(DataGridViewColumn column)
        {
            column.Name = Name;
            column.HeaderText = HeaderText;
            column.ToolTipText = ToolTipText;
            column.Width = Width;
            column.MinimumWidth = MinimumWidth;
            column.FillWeight = FillWeight;
            column.AutoSizeMode = AutoSizeMode;
            column.Visible = Visible;
            column.ReadOnly = ReadOnly;
            column.Resizable = Resizable;
            column.SortMode = SortMode;
            column.Frozen = Frozen;
            column.Tag = Tag;
            column.ValueType = ValueType;
            column.DataPropertyName = DataPropertyName;
            column.DefaultCellStyle = new DataGridViewCellStyle(DefaultCellStyle);
            column.HeaderCell.Style = new DataGridViewCellStyle(HeaderCell.Style);
            column.HeaderCell.ToolTipText = HeaderCell.ToolTipText;
            if (CellTemplate != null) column.CellTemplate = (DataGridViewCell)CellTemplate.Clone();
            tbDataGridViewColumn tb = column as tbDataGridViewColumn;
            if (tb != null) tb.tbShowSelectAll = tbShowSelectAll;
            tbDataGridViewTextBoxColumn text = column as tbDataGridViewTextBoxColumn;
            if (text != null && this is tbDataGridViewTextBoxColumn)
            {
                DataGridViewCellStyle other = ((tbDataGridViewTextBoxColumn)this).tbCellStyleOther;
                text.tbCellStyleOther = other == null ? null : new DataGridViewCellStyle(other);
            }
        }
    }

    /// <summary>Text column; tbCellStyleOther styles the text's second and further lines.</summary>
    public class tbDataGridViewTextBoxColumn : tbDataGridViewColumn
    {
        protected override DataGridViewCell NewCellTemplate()
        {
            return new tbDataGridViewTextBoxCell();
        }

        public DataGridViewCellStyle tbCellStyleOther { get; set; }

        /// <summary>Which of the header's texts is chosen.</summary>
        public int SelectHeaderIndex { get; set; }

        public override object Clone()
        {
            tbDataGridViewTextBoxColumn column = new tbDataGridViewTextBoxColumn();
            tbClone(column);
            column.SelectHeaderIndex = SelectHeaderIndex;
            return column;
        }
    }

    public class tbDataGridViewImageColumn : tbDataGridViewColumn
    {
        protected override DataGridViewCell NewCellTemplate()
        {
            return new tbDataGridViewImageCell();
        }

        public override object Clone()
        {
            tbDataGridViewImageColumn column = new tbDataGridViewImageColumn();
            tbClone(column);
            return column;
        }
    }

    public class tbDataGridViewImageColumnEX : tbDataGridViewColumn
    {
        protected override DataGridViewCell NewCellTemplate()
        {
            return new tbDataGridViewImageCellEX();
        }

        public override object Clone()
        {
            tbDataGridViewImageColumnEX column = new tbDataGridViewImageColumnEX();
            tbClone(column);
            return column;
        }
    }

    /// <summary>A small status picture (e.g. playing) per row.</summary>
    public class tbDataGridViewStatusColumn : tbDataGridViewColumn
    {
        protected override DataGridViewCell NewCellTemplate()
        {
            return new tbDataGridViewImageCell();
        }

        public override object Clone()
        {
            tbDataGridViewStatusColumn column = new tbDataGridViewStatusColumn();
            tbClone(column);
            return column;
        }
    }

    /// <summary>The play button per row of a media list.</summary>
    public class tbDataGridViewCellButtonColumn : tbDataGridViewColumn
    {
        protected override DataGridViewCell NewCellTemplate()
        {
            return new tbDataGridViewMediaCell();
        }

        public override object Clone()
        {
            tbDataGridViewCellButtonColumn column = new tbDataGridViewCellButtonColumn();
            tbClone(column);
            return column;
        }
    }

    public class tbDataGridViewProgressColumn : tbDataGridViewColumn
    {
        protected override DataGridViewCell NewCellTemplate()
        {
            return new tbDataGridViewProgressCell();
        }

        public override object Clone()
        {
            tbDataGridViewProgressColumn column = new tbDataGridViewProgressColumn();
            tbClone(column);
            return column;
        }
    }

    /// <summary>Column of progress cells with buttons (tbDataGridViewProgressCellEx).</summary>
    public class tbDataGridViewProgressEx : tbDataGridViewColumn
    {
        protected override DataGridViewCell NewCellTemplate()
        {
            return new tbDataGridViewProgressCellEx();
        }

        public override object Clone()
        {
            tbDataGridViewProgressEx column = new tbDataGridViewProgressEx();
            tbClone(column);
            return column;
        }
    }
}
