using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>What the other version's file screen (quameVik frmFile) asks of the program.</summary>
    public static class IApplicationFileExtensions
    {
        /// <summary>Shows the page (a form the program's main container holds) by its name.</summary>
        public static void ShowChildForm(this IApplication application, Form form)
        {
            if (application == null || form == null || form.IsDisposed)
                return;
            application.ShowSubForm(form.Name);
        }
    }
}
