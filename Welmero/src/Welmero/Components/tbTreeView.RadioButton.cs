using System.Windows.Forms;

namespace Welmero.Components
{
    public partial class tbTreeView_SelectedIndexChanged_EventArgs
    {
        /// <summary>The radio button (of a tree whose nodes carry one) whose choice changed the selection, when one did.</summary>
        public RadioButton RadioButton { get; set; }
    }
}
