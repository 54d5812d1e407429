using System.Collections;
using System.Collections.Generic;

namespace Welmero.Device
{
    public partial class iPhoneDevice
    {
        /// <summary>
        /// The accounts the phone syncs its contacts with (an iCloud account among them once an
        /// Apple ID is set up): the sources the phone lists for its contacts in the data-sync
        /// domain; empty when it lists none.
        /// </summary>
        public List<string> ICloudAccounts
        {
            get
            {
                List<string> accounts = new List<string>();
                IDictionary contacts = GetDeviceValue("com.apple.mobile.data_sync", "Contacts") as IDictionary;
                IEnumerable sources = contacts == null ? null : contacts["Sources"] as IEnumerable;
                if (sources == null || sources is string) return accounts;
                foreach (object source in sources)
                {
                    if (source != null && source.ToString().Length > 0) accounts.Add(source.ToString());
                }
                return accounts;
            }
        }
    }
}
