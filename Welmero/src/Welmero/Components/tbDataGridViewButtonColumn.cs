/*
 * Gives the button column a Clone that returns a copy of its own derived type.
 */
using System.Windows.Forms;

namespace Welmero.Components {
	public partial class tbDataGridViewButtonColumn : tbDataGridViewColumn {
		public override object Clone() {
			tbDataGridViewButtonColumn result = new tbDataGridViewButtonColumn();
			// The new instance goes through the base tbClone before it is returned.
			base.tbClone(result);
			return result;
		}
	}
}
