using System;
using System.Drawing;
using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>What a grid column holds; CreateDataGridColumn picks the column kind from it.</summary>
    public enum DataType
    {
        tbNone,
        Text,
        String,
        str,
        Normal,
        Object,
        Size,
        Time,
        GroupName,
        tbTextBox,
        System_String,
        System_Object,
        System_Int,
        System_Double,
        Boolean,
        System_Boolean,
        CheckBox,
        ImageCheckBoxTop,
        Image,
        tbPicture,
        Button,
        btn,
        tbButton,
        Progress,
        ImageComboBox,
    }

    /// <summary>Makes the columns of the program's grids.</summary>
    public class tbDataGridViewHelper
    {
        /// <summary>
        /// A column of the given kind: a column type is made as it is; a value type gives a check
        /// box (Boolean), picture (Image) or text column. isFill makes the column take the rest of
        /// the width; isSort lets a header click sort it; sortOrder shows its sort sign; a given
        /// cellStyle becomes the column's default style.
        /// </summary>
        public static tbDataGridViewColumn CreateDataGridColumn(Type columnType, string name, string headerText, int width, bool isVisible, bool isFill,
            DataGridViewContentAlignment alignment = DataGridViewContentAlignment.MiddleLeft, bool isSort = true,
            DataGridViewTriState resizable = DataGridViewTriState.NotSet, SortOrder sortOrder = SortOrder.None, DataGridViewCellStyle cellStyle = null)
        {
            tbDataGridViewColumn column;
            if (columnType != null && typeof(tbDataGridViewColumn).IsAssignableFrom(columnType))
                column = (tbDataGridViewColumn)Activator.CreateInstance(columnType);
            else if (columnType == typeof(bool))
                column = new tbDataGridViewCheckBoxColumn();
            else if (columnType != null && typeof(Image).IsAssignableFrom(columnType))
                column = new tbDataGridViewImageColumn();
            else
            {
                column = new tbDataGridViewTextBoxColumn();
                if (columnType != null && columnType != typeof(string) && columnType != typeof(object)) column.ValueType = columnType;
            }
            return Setup(column, name, headerText, width, isVisible, isFill, alignment, isSort, resizable, sortOrder, cellStyle);
        }

        public static tbDataGridViewColumn CreateDataGridColumn(DataType type, string name, string headerText, int width, bool isVisible, bool isFill,
            DataGridViewContentAlignment alignment = DataGridViewContentAlignment.MiddleLeft, bool isSort = true,
            DataGridViewTriState resizable = DataGridViewTriState.NotSet, SortOrder sortOrder = SortOrder.None, DataGridViewCellStyle cellStyle = null)
        {
            return CreateDataGridColumn(ColumnTypeOf(type), name, headerText, width, isVisible, isFill, alignment, isSort, resizable, sortOrder, cellStyle);
        }

        /// <summary>A text column of the update lists (their text cells show two lines).</summary>
        public static tbDataGridViewTextBoxColumn CreateUpdateDataGridColumn(DataType type, string name, string headerText, int width, bool isVisible, bool isFill,
            DataGridViewContentAlignment alignment = DataGridViewContentAlignment.MiddleLeft, bool isSort = true,
            DataGridViewTriState resizable = DataGridViewTriState.NotSet, SortOrder sortOrder = SortOrder.None, DataGridViewCellStyle cellStyle = null)
        {
            tbDataGridViewTextBoxColumn column = new tbDataGridViewTextBoxColumn();
            Type valueType = ColumnTypeOf(type);
            if (valueType == typeof(int) || valueType == typeof(double)) column.ValueType = valueType;
            return (tbDataGridViewTextBoxColumn)Setup(column, name, headerText, width, isVisible, isFill, alignment, isSort, resizable, sortOrder, cellStyle);
        }

        /// <summary>The column type (or value type) a DataType stands for.</summary>
        internal static Type ColumnTypeOf(DataType type)
        {
            switch (type)
            {
                case DataType.Boolean:
                case DataType.System_Boolean:
                case DataType.CheckBox:
                case DataType.ImageCheckBoxTop:
                    return typeof(tbDataGridViewCheckBoxColumn);
                case DataType.Image:
                case DataType.tbPicture:
                    return typeof(tbDataGridViewImageColumn);
                case DataType.Button:
                case DataType.btn:
                case DataType.tbButton:
                    return typeof(tbDataGridViewButtonColumn);
                case DataType.Progress:
                    return typeof(tbDataGridViewProgressColumn);
                case DataType.System_Int:
                    return typeof(int);
                case DataType.System_Double:
                    return typeof(double);
                default:
                    return typeof(string);
            }
        }

        private static tbDataGridViewColumn Setup(tbDataGridViewColumn column, string name, string headerText, int width, bool isVisible, bool isFill,
            DataGridViewContentAlignment alignment, bool isSort, DataGridViewTriState resizable, SortOrder sortOrder, DataGridViewCellStyle cellStyle)
        {
            column.Name = name;
            column.HeaderText = headerText;
            column.MinimumWidth = 2;
            column.Width = Math.Max(2, width);
            column.Visible = isVisible;
            if (isFill) column.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            if (cellStyle != null) column.DefaultCellStyle = cellStyle;
            column.DefaultCellStyle.Alignment = alignment;
            column.HeaderCell.Style.Alignment = alignment;
            column.SortMode = isSort ? DataGridViewColumnSortMode.Automatic : DataGridViewColumnSortMode.NotSortable;
            column.Resizable = resizable;
            if (sortOrder != SortOrder.None) column.HeaderCell.SortGlyphDirection = sortOrder;
            return column;
        }
    }
}
