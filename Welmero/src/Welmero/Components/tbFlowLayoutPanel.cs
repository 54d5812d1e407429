using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>Flow layout panel that paints without flicker while its items are added and moved.</summary>
    public class tbFlowLayoutPanel : FlowLayoutPanel
    {
        public tbFlowLayoutPanel()
        {
            SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.AllPaintingInWmPaint, true);
        }
    }
}
