using System;
using System.Web;

namespace Welmero.CoreFoundation
{
    public static partial class Utility
    {
        /// <summary>
        /// Whether Apple's mobile device support is there: its libraries are present and load.
        /// </summary>
        public static bool CheckAppleMobileDeviceSupport()
        {
            return Welmero.Device.CoreFoundation.CheckiTunesVersion();
        }

        /// <summary>
        /// The value of a query parameter; with toEnd the value runs to the end of the query (a
        /// value that is itself an address with a query of its own, such as url=...).
        /// </summary>
        public static string GetParamValueFromQuery(string name, string query, string separator, bool isUrlDecode, bool toEnd)
        {
            if (!toEnd)
                return GetParamValueFromQuery(name, query, separator, isUrlDecode);
            if (string.IsNullOrEmpty(query) || string.IsNullOrEmpty(name))
                return string.Empty;
            int mark = query.IndexOf('?');
            string q = mark >= 0 ? query.Substring(mark + 1) : query;
            if (string.IsNullOrEmpty(separator))
                separator = "&";
            int start = 0;
            while (start <= q.Length)
            {
                string key = name + "=";
                if (string.Compare(q, start, key, 0, key.Length, StringComparison.OrdinalIgnoreCase) == 0)
                {
                    string value = q.Substring(start + key.Length);
                    return isUrlDecode ? HttpUtility.UrlDecode(value) : value;
                }
                int next = q.IndexOf(separator, start, StringComparison.Ordinal);
                if (next < 0)
                    break;
                start = next + separator.Length;
            }
            return string.Empty;
        }
    }
}
