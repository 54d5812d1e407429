using System.Windows.Forms;

namespace Welmero.Components
{
    /// <summary>What the other version's media pages (quameVik frmMediaOthers) ask of the program.</summary>
    public static class IApplicationWelcomeExtensions
    {
        /// <summary>
        /// Leaves a page that is going away (its device was disconnected): the program's main
        /// container shows the first other page it holds instead.
        /// </summary>
        public static void GotoWelcome(this IApplication application, object frmTag)
        {
            Control page = frmTag as Control;
            if (application == null || page == null || page.Parent == null)
                return;
            foreach (Control other in page.Parent.Controls)
            {
                if (!ReferenceEquals(other, page) && !string.IsNullOrEmpty(other.Name))
                {
                    application.ShowSubForm(other.Name);
                    return;
                }
            }
        }
    }
}
