using System;

namespace Welmero.CoreFoundation
{
    /// <summary>An address split into its parts: the address without the query, the query, and the site root.</summary>
    public class UrlArgs
    {
        public UrlArgs(string url)
        {
            url = url ?? string.Empty;
            int q = url.IndexOf('?');
            MainUrl = q < 0 ? url : url.Substring(0, q);
            ParaUrl = q < 0 ? string.Empty : url.Substring(q + 1);
            int scheme = MainUrl.IndexOf("://", StringComparison.Ordinal);
            int slash = MainUrl.IndexOf('/', scheme < 0 ? 0 : scheme + 3);
            RootUrl = (slash < 0 ? MainUrl : MainUrl.Substring(0, slash)) + "/";
        }

        /// <summary>The address up to the "?".</summary>
        public string MainUrl { get; private set; }

        /// <summary>The query after the "?" ("" when there is none).</summary>
        public string ParaUrl { get; private set; }

        /// <summary>Scheme and host of the address, with a closing "/".</summary>
        public string RootUrl { get; private set; }
    }
}
