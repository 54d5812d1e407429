using System.ComponentModel;

namespace Welmero.Components
{
    public partial class tbLabel
    {
        /// <summary>The number of items of the list the label counts (the other version's photo screen sets it).</summary>
        [Browsable(false), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)]
        public int SelectedItemCount { get; set; }
    }
}
