using System.Windows.Forms;

namespace Welmero.Components
{
    public partial class tbTabPanelPage
    {
        /// <summary>The control (a page form or panel) the page shows.</summary>
        public Control PageFrom
        {
            get { return mControl; }
        }
    }
}
