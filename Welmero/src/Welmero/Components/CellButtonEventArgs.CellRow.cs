using System.Windows.Forms;

namespace Welmero.Components
{
    public partial class CellButtonEventArgs
    {
        /// <summary>The cell whose button was clicked (its RowIndex names the row).</summary>
        public DataGridViewCell CellRow
        {
            get { return Cell; }
        }
    }
}
