using System.Windows.Forms;

namespace Welmero.CoreFoundation
{
    public static partial class Utility
    {
        /// <summary>
        /// Gives the form's controls (and theirs, all the way down) the texts the language file has
        /// under "form name.control name"; a control whose key the file lacks keeps its text.
        /// </summary>
        public static void Localize(Control form)
        {
            if (form == null)
                return;
            LocalizeChildren(form.Name, form);
        }

        private static void LocalizeChildren(string formName, Control parent)
        {
            LanguageInterface language = LanguageInterface.Instance();
            foreach (Control c in parent.Controls)
            {
                if (!string.IsNullOrEmpty(c.Name))
                {
                    string key = formName + "." + c.Name;
                    string text = language.GetString(key);
                    if (text != key)
                        c.Text = text;
                }
                LocalizeChildren(formName, c);
            }
        }
    }
}
