using System.ComponentModel;
using System.Windows.Forms;

namespace Welmero.Components
{
    public partial class tbDataGridView
    {
        private bool mShowMenuOnBlankRow = true;

        /// <summary>
        /// Whether the grid's context menu opens on a right click where no row is (below the
        /// rows); when false it opens over a row only.
        /// </summary>
        [DefaultValue(true)]
        public bool tbShowMenuOnBlankRow
        {
            get { return mShowMenuOnBlankRow; }
            set { mShowMenuOnBlankRow = value; }
        }

        /// <summary>Two rows are compared for a sort (SortCompare under the name the pages use).</summary>
        public event DataGridViewSortCompareEventHandler Sorting
        {
            add { SortCompare += value; }
            remove { SortCompare -= value; }
        }

        protected override void WndProc(ref Message m)
        {
            const int WM_CONTEXTMENU = 0x7B;
            if (m.Msg == WM_CONTEXTMENU && !mShowMenuOnBlankRow && HitTest(PointToClient(MousePosition).X, PointToClient(MousePosition).Y).RowIndex < 0)
                return;
            base.WndProc(ref m);
        }
    }
}
