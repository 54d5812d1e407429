using System.Windows.Forms;

using System.Runtime.CompilerServices;

namespace Welmero.Components
{
    // Clone stood here as well, with the same body as in tbDataGridViewButtonColumn.cs; that copy is kept.
    public partial class tbDataGridViewButtonColumn : tbDataGridViewColumn
    {
        protected override DataGridViewCell NewCellTemplate()
        {
            return new tbDataGridViewButtonCell();
        }
    }
}
