using System.Windows.Forms;

using System.Runtime.CompilerServices;

namespace Welmero.Components
{
    public class tbDataGridViewButtonColumn : tbDataGridViewColumn
    {
        [MethodImpl(MethodImplOptions.NoInlining)] // Advising the JIT engine to not embed
        public override object Clone()
        {
            // Creates the copy as this same column type, so a cloned column keeps button behavior.
            tbDataGridViewButtonColumn col = new tbDataGridViewButtonColumn();
            // Copies this column's settings onto the new column before it is returned.
            this.tbClone(col);
            return col;
        }
    }
}
