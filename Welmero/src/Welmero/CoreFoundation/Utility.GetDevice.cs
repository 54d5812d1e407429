using System;
using System.Text;

namespace Welmero.CoreFoundation
{
    public static partial class Utility
    {
        /// <summary>
        /// The sales information of a phone (its serial number) from the maker's service: when it
        /// was bought, first used, how long it is covered and where it was sold; null when the
        /// service gives none.
        /// </summary>
        public static SalesInfoPara GetDevice(string serialNumber)
        {
            if (string.IsNullOrEmpty(serialNumber))
            {
                return null;
            }
            string text = Http.Get(WebUrl.ServerHost + "/device/salesinfo?serial=" + Uri.EscapeDataString(serialNumber), Encoding.UTF8, 30000);
            if (string.IsNullOrEmpty(text) || !(Json.ParseJson(text) is JsonObject json) || json.Count == 0)
            {
                return null;
            }
            return new SalesInfoPara
            {
                PurchaseDate = Value(json, "Original Purchase Date"),
                LastUnbrickDate = Value(json, "Purchased Boot Up"),
                CovEndDate = Value(json, "Activation Date"),
                PurchCountry = Value(json, "Purchased Country")
            };
        }

        private static string Value(JsonObject json, string key)
        {
            return json.TryGetValue(key, out object value) && value is JsonString s ? s.Value : string.Empty;
        }
    }
}
