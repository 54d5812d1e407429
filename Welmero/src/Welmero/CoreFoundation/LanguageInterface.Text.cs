using System.Globalization;

namespace Welmero.CoreFoundation
{
    public partial class LanguageInterface
    {
        /// <summary>The text of a numbered key (the key is the number).</summary>
        public string Text(int id)
        {
            return GetString(id.ToString(CultureInfo.InvariantCulture));
        }
    }
}
