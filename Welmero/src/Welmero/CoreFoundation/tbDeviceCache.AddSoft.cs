using System.Collections.Generic;

namespace Welmero.CoreFoundation
{
    public partial class tbDeviceCache
    {
        /// <summary>Keeps the applications installed on the phone of that serial number (a phone seen before).</summary>
        public void AddSoft(Dictionary<string, FileSharingPackageInfo> apps, string serialNumber)
        {
            tbDeviceInfo device = GetDeviceSnCache(serialNumber);
            if (apps == null || device == null)
            {
                return;
            }
            List<PackageInfo> packages = new List<PackageInfo>();
            foreach (FileSharingPackageInfo app in apps.Values)
            {
                packages.Add(app);
            }
            AddSoft(ref packages, device);
        }
    }
}
