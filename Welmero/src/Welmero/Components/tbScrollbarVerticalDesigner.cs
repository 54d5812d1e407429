using System.Windows.Forms.Design;

namespace Welmero.Components
{
    /// <summary>
    /// Designer of a vertical scroll bar: in the form designer it can be moved and made taller or
    /// shorter, not wider (its width is the width of its pictures).
    /// </summary>
    public class tbScrollbarVerticalDesigner : ControlDesigner
    {
        public override SelectionRules SelectionRules
        {
            get { return SelectionRules.Moveable | SelectionRules.Visible | SelectionRules.TopSizeable | SelectionRules.BottomSizeable; }
        }
    }
}
