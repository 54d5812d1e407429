using System.Windows.Forms;

namespace Welmero.CoreFoundation
{
    public static partial class Utility
    {
        /// <summary>
        /// Hosts a page handed over as an object: a window goes into the panel as the typed
        /// overload puts it; anything else (the main window is also handed the makers of pages,
        /// funcMusic and funcWebSite, which host their pages themselves) stays out of the panel.
        /// </summary>
        public static void AddForm2Panel(object form, Control panel, bool isShowNow = true)
        {
            AddForm2Panel(form as Form, panel, isShowNow);
        }
    }
}
