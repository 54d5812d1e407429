using Welmero.CoreFoundation;

namespace Welmero.Components
{
    /// <summary>
    /// What the media screens of the other version (quameVik) ask of the program beyond
    /// IApplication, done with what the program has.
    /// </summary>
    public static class IApplicationMediaExtensions
    {
        /// <summary>Opens the named site's page (a site of the other version's site list) in the browser.</summary>
        public static void GotoSite(this IApplication application, string name, string url)
        {
            if (!string.IsNullOrEmpty(url))
                Common.OpenUrl(url);
        }
    }
}
