using Welmero.CoreFoundation;

namespace Welmero.Components
{
    /// <summary>Shared helpers of the windows: the language the program runs in.</summary>
    public static class Utils
    {
        public static LanguageInterface Language
        {
            get { return LanguageInterface.Instance(); }
        }
    }
}
