using System.Drawing;

namespace Welmero.CoreFoundation
{
    public partial class LanguageInterface
    {
        /// <summary>The family name of the font texts fall back to when a chosen family can't be made.</summary>
        public static string DefaultFont
        {
            get { return SystemFonts.DefaultFont.FontFamily.Name; }
        }
    }
}
