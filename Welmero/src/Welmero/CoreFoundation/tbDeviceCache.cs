using System;
using System.Collections.Generic;
using System.Text;

namespace Welmero.CoreFoundation
{
    /// <summary>
    /// What the program knows of the phones seen: their info (kept by tbDeviceInfoCache, so a
    /// phone in recovery mode can still be named) and the applications installed on them, which
    /// SendInstalledSoft hands to the maker's statistics.
    /// </summary>
    public partial class tbDeviceCache
    {
        private static tbDeviceCache sInstance;
        private static readonly object sLock = new object();
        private readonly Dictionary<string, List<string>> mSoft = new Dictionary<string, List<string>>(StringComparer.OrdinalIgnoreCase);
        private readonly Dictionary<string, tbDeviceInfo> mSoftDevices = new Dictionary<string, tbDeviceInfo>(StringComparer.OrdinalIgnoreCase);

        public static tbDeviceCache GetInstanse()
        {
            lock (sLock)
            {
                if (sInstance == null)
                {
                    sInstance = new tbDeviceCache();
                }
                return sInstance;
            }
        }

        public static tbDeviceCache GetInstance()
        {
            return GetInstanse();
        }

        /// <summary>The phone seen last, null when none was.</summary>
        public tbDeviceInfo GetLastDeviceInfo()
        {
            List<tbDeviceInfo> all = tbDeviceInfoCache.GetInstanse().Datas;
            return all.Count == 0 ? null : all[all.Count - 1];
        }

        /// <summary>The phone of that serial number (the last seen when the serial is empty).</summary>
        public tbDeviceInfo GetLastDeviceInfo(string serialNumber)
        {
            return string.IsNullOrEmpty(serialNumber) ? GetLastDeviceInfo() : GetDeviceSnCache(serialNumber);
        }

        /// <summary>The phone of that serial number, null when it was never seen.</summary>
        public tbDeviceInfo GetDeviceSnCache(string serialNumber)
        {
            return tbDeviceInfoCache.GetInstanse().GetDeviceInfo(serialNumber);
        }

        /// <summary>Keeps the applications installed on a phone.</summary>
        public void AddSoft(ref List<PackageInfo> packages, tbDeviceInfo device)
        {
            if (packages == null || device == null)
            {
                return;
            }
            string key = device.SerialNumber.Length > 0 ? device.SerialNumber : device.Identifier;
            List<string> ids = new List<string>();
            foreach (PackageInfo package in packages)
            {
                if (package != null && package.Identifier.Length > 0 && !ids.Contains(package.Identifier))
                {
                    ids.Add(package.Identifier);
                }
            }
            lock (mSoft)
            {
                mSoft[key] = ids;
                mSoftDevices[key] = device;
            }
        }

        /// <summary>
        /// Sends the kept application lists to the maker's statistics (one request a phone) and
        /// forgets those that went.
        /// </summary>
        public void SendInstalledSoft()
        {
            List<KeyValuePair<string, List<string>>> all;
            lock (mSoft)
            {
                all = new List<KeyValuePair<string, List<string>>>(mSoft);
            }
            string mac = Common.GetMacAddress();
            foreach (KeyValuePair<string, List<string>> entry in all)
            {
                tbDeviceInfo device;
                lock (mSoft)
                {
                    device = mSoftDevices[entry.Key];
                }
                string url = string.Format(WebUrl.DeviceUrlFormat, WebUrl.ServerHost + "/report/devicesoft?type=" + Uri.EscapeDataString(device.ProductType),
                    Uri.EscapeDataString(device.SerialNumber), Uri.EscapeDataString(mac), Uri.EscapeDataString(device.Identifier),
                    Uri.EscapeDataString(string.Join(",", entry.Value)));
                if (Http.GetBytes(url, 30000) != null)
                {
                    lock (mSoft)
                    {
                        mSoft.Remove(entry.Key);
                        mSoftDevices.Remove(entry.Key);
                    }
                }
            }
        }
    }
}
