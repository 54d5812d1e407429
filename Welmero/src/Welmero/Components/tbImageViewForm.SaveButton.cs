using System.Collections.Generic;
using System.Windows.Forms;

namespace Welmero.Components
{
    public partial class tbImageViewForm
    {
        /// <summary>Whether the "save as" button stands on the tool bar.</summary>
        public bool SaveButtonState
        {
            get { return mButtons[ToolBarButtonType.Download].Available; }
            set { mButtons[ToolBarButtonType.Download].Available = value; }
        }

        /// <summary>
        /// The tool bar buttons shown (several or-ed together; the others are hidden). With
        /// ViewButtonInvariable the view buttons (rotate, actual size) stay as they are.
        /// </summary>
        public ToolBarButtonType ToolBarButtonType
        {
            get
            {
                ToolBarButtonType shown = ToolBarButtonType.tbbSingle;
                foreach (KeyValuePair<ToolBarButtonType, ToolStripButton> pair in mButtons)
                    if (pair.Value.Available) shown |= pair.Key;
                return shown;
            }
            set
            {
                const ToolBarButtonType view = ToolBarButtonType.Rotate | ToolBarButtonType.ZoomRatio;
                bool keepView = (value & ToolBarButtonType.ViewButtonInvariable) != 0;
                foreach (KeyValuePair<ToolBarButtonType, ToolStripButton> pair in mButtons)
                {
                    if (keepView && (pair.Key & view) != 0) continue;
                    pair.Value.Available = (value & pair.Key) != 0;
                }
            }
        }
    }
}
