using System;

namespace Welmero.Device
{
    /// <summary>What the other version's file screen (quameVik.frmFile) asks of the device.</summary>
    public partial class iPhoneDevice
    {
        /// <summary>
        /// The identifier the program installs its own app store app under on the phone
        /// (CheckDownloadUrlHelper.DownloadTbTui installs it as this identifier).
        /// </summary>
        public string GetTuiAppSKU()
        {
            return "com.example.tbtui";
        }

        /// <summary>A connection to an app's shared area (house arrest): GetAfcByFileSharing.</summary>
        public IntPtr GetHouseArrestAfc(string identifier, HouseArrestType type, bool refresh)
        {
            return GetAfcByFileSharing(identifier, type, refresh);
        }

        /// <summary>Whether the phone now stands in recovery mode (it is among the manager's recovery devices).</summary>
        public bool IsInRecoveryMode
        {
            get
            {
                string serial = SerialNumber;
                if (string.IsNullOrEmpty(serial))
                    return false;
                foreach (iPhoneRecoveryDevice recovery in MobileDeviceManager.Instance().RecoveryDevices)
                {
                    if (string.Equals(recovery.SerialNumber, serial, StringComparison.OrdinalIgnoreCase))
                        return true;
                }
                return false;
            }
        }

        /// <summary>Whether the phone is joined by cable (paths of it can be copied and its folders opened).</summary>
        public bool SupportLocalConnection
        {
            get { return IsConnected && ConnectMode == ConnectMode.USB; }
        }

        /// <summary>The connection to the phone's disk area (the Documents folder of the U-disk mode): the default one.</summary>
        public IntPtr GetUDiskHandle()
        {
            return DefaultAfcHandle;
        }

        /// <summary>The phone's system version (ProductVersion).</summary>
        public string FirmwareVersion
        {
            get { return ProductVersion; }
        }

        /// <summary>The phone's paths: the file screens cast the device to them.</summary>
        public static explicit operator iPhonePath(iPhoneDevice device)
        {
            return device == null ? null : device.iPath;
        }

        /// <summary>Whether the folder holds folders of its own (the file tree shows an expand mark for it).</summary>
        public bool HasDirectories(IntPtr afc, string path)
        {
            string[] folders = GetDirectories(afc, path);
            return folders != null && folders.Length > 0;
        }

        /// <summary>
        /// The part the phone's app icon file names carry for its screen: "~ipad" on an iPad,
        /// "@2x" on other phones of system 4 or later (the double-size icons), "" before.
        /// </summary>
        public string ImagePathEx
        {
            get
            {
                string type = ProductType ?? string.Empty;
                if (type.StartsWith("iPad", StringComparison.OrdinalIgnoreCase))
                    return "~ipad";
                return VersionNumber >= 400 ? "@2x" : string.Empty;
            }
        }
    }
}
