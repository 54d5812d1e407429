using System;
using System.Collections.Generic;

namespace Welmero.CoreFoundation
{
    /// <summary>
    /// What the summary page shows of a phone, kept so that it can be shown again while the
    /// phone is in recovery mode.
    /// </summary>
    public partial class tbDeviceInfo
    {
        public string Key = string.Empty;
        public string Identifier = string.Empty;
        public string UniqueID = string.Empty;
        public string UniqueDeviceID = string.Empty;
        public string UniqueChipID = string.Empty;
        public string ECID = string.Empty;
        public string SerialNumber = string.Empty;
        public string DeviceName = string.Empty;
        public string PhoneName = string.Empty;
        public string DeviceClass = string.Empty;
        public string DeviceColor = string.Empty;
        public string PhonoeColor = string.Empty;
        public string ProductType = string.Empty;
        public string ProductVersion = string.Empty;
        public string BuildVersion = string.Empty;
        public string FirmwareVersion = string.Empty;
        public string HardwareModel = string.Empty;
        public string ModelNumber = string.Empty;
        public string RegionInfo = string.Empty;
        public string ActivationDate = string.Empty;
        public string ActivationState = string.Empty;
        public string JailbreakStatus = string.Empty;
        public string BasebandBootloaderVersion = string.Empty;
        public string BasebandGoldCertId = string.Empty;
        public string BasebandSerialNumber = string.Empty;
        public string BasebandVersion = string.Empty;
        public string BluetoothAddress = string.Empty;
        public string WiFiAddress = string.Empty;
        public string PhoneNumber = string.Empty;
        public string IntegratedCircuitCardIdentity = string.Empty;
        public string InternationalMobileEquipmentIdentity = string.Empty;
        public string InternationalMobileSubscriberIdentity = string.Empty;
        public string mac = string.Empty;
        public int uid;
        public DateTime startTime;

        private static readonly Dictionary<string, string> Names = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase)
        {
            { "iPhone1,1", "iPhone" }, { "iPhone1,2", "iPhone 3G" }, { "iPhone2,1", "iPhone 3GS" },
            { "iPhone3,1", "iPhone 4" }, { "iPhone3,2", "iPhone 4" }, { "iPhone3,3", "iPhone 4" }, { "iPhone4,1", "iPhone 4S" },
            { "iPhone5,1", "iPhone 5" }, { "iPhone5,2", "iPhone 5" }, { "iPhone5,3", "iPhone 5c" }, { "iPhone5,4", "iPhone 5c" },
            { "iPhone6,1", "iPhone 5s" }, { "iPhone6,2", "iPhone 5s" }, { "iPhone7,1", "iPhone 6 Plus" }, { "iPhone7,2", "iPhone 6" },
            { "iPad1,1", "iPad" }, { "iPad2,1", "iPad2" }, { "iPad2,2", "iPad2" }, { "iPad2,3", "iPad2" }, { "iPad2,4", "iPad2" },
            { "iPad2,5", "iPad mini" }, { "iPad2,6", "iPad mini" }, { "iPad2,7", "iPad mini" },
            { "iPad3,1", "iPad 3" }, { "iPad3,2", "iPad 3" }, { "iPad3,3", "iPad 3" }, { "iPad3,4", "iPad 4" }, { "iPad3,5", "iPad 4" }, { "iPad3,6", "iPad 4" },
            { "iPad4,1", "iPad Air" }, { "iPad4,2", "iPad Air" }, { "iPad4,4", "iPad mini 2" }, { "iPad4,5", "iPad mini 2" },
            { "iPod1,1", "iPod touch" }, { "iPod2,1", "iPod touch 2" }, { "iPod3,1", "iPod touch 3" }, { "iPod4,1", "iPod touch 4" }, { "iPod5,1", "iPod touch 5" }
        };

        /// <summary>
        /// The model's name for a phone's product type ("iPhone4,1" is "iPhone 4S"); the product
        /// type itself for a model not known here.
        /// </summary>
        public static string GetDeviceName(Welmero.Device.iPhoneDevice device)
        {
            string productType = device == null ? string.Empty : device.ProductType;
            return Names.TryGetValue(productType, out string name) ? name : productType;
        }
    }
}
