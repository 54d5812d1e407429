using System;
using System.Collections.Generic;
using System.Globalization;

namespace Welmero.Device
{
    public partial class iPhoneDevice
    {
        /// <summary>
        /// The version of the carrier bundle the phone uses (its CarrierBundleInfoArray): the
        /// entry whose identifier names the carrier flag, else the first one; string.Empty when
        /// the phone reports none.
        /// </summary>
        public string Carrier(string carrierFlag)
        {
            object[] bundles = GetDeviceValue("CarrierBundleInfoArray") as object[];
            if (bundles == null)
                return string.Empty;
            Dictionary<object, object> found = null;
            foreach (object item in bundles)
            {
                Dictionary<object, object> bundle = item as Dictionary<object, object>;
                if (bundle == null)
                    continue;
                if (found == null)
                    found = bundle;
                object id;
                if (!string.IsNullOrEmpty(carrierFlag) && bundle.TryGetValue("CFBundleIdentifier", out id) && id != null
                    && Convert.ToString(id, CultureInfo.InvariantCulture).IndexOf(carrierFlag, StringComparison.OrdinalIgnoreCase) >= 0)
                {
                    found = bundle;
                    break;
                }
            }
            object version;
            if (found == null || !found.TryGetValue("CFBundleVersion", out version) || version == null)
                return string.Empty;
            return Convert.ToString(version, CultureInfo.InvariantCulture);
        }
    }
}
