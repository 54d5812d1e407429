using System;
using System.Drawing;

namespace Welmero.Components
{
    /// <summary>
    /// Which button of which cell a grid reports (clicked, or hovered for a tool tip). CellButton
    /// holds a value of the pages' CellButtonStyle (None is 0).
    /// </summary>
    public partial class CellButtonEventArgs : EventArgs
    {
        public CellButtonEventArgs(int cellButton) : this(cellButton, null)
        {
        }

        public CellButtonEventArgs(int cellButton, tbDataGridViewCell cell)
        {
            CellButton = cellButton;
            Cell = cell;
        }

        public int CellButton { get; set; }

        public tbDataGridViewCell Cell { get; set; }

        /// <summary>False unless a caller sets it.</summary>
        public bool IsCollect { get; set; }

        public Rectangle Bound { get; set; }
    }
}
