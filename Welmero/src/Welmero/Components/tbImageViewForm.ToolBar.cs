using System.Collections.Generic;
using System.Windows.Forms;

namespace Welmero.Components
{
    public partial class tbImageViewForm
    {
        /// <summary>Whether the tool bar stands above the picture.</summary>
        public bool ToolBarVisible
        {
            get { return mToolBar.Visible; }
            set { mToolBar.Visible = value; }
        }

        /// <summary>
        /// Sets the tool bar's buttons up again: each shown unless HideButton names it, and
        /// usable as given (false while the picture is still coming).
        /// </summary>
        public void BuildBarButton(bool enabled)
        {
            foreach (KeyValuePair<ToolBarButtonType, ToolStripButton> pair in mButtons)
            {
                pair.Value.Visible = (mHideButton & pair.Key) == 0;
                pair.Value.Enabled = enabled;
            }
            UpdateMainButton();
        }
    }
}
