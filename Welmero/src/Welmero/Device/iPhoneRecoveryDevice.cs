using System;
using System.Collections.Generic;
using System.Globalization;
using DeviceInterop;

namespace Welmero.Device
{
    /// <summary>
    /// A phone in recovery mode, as the device library hands it over (a 128-byte block).
    /// </summary>
    public class iPhoneRecoveryDevice
    {
        private readonly byte[] mBlock;

        internal iPhoneRecoveryDevice(byte[] block)
        {
            mBlock = (byte[])block.Clone();
        }

        internal bool SameDevice(byte[] block)
        {
            return BitConverter.ToInt64(mBlock, 0) == BitConverter.ToInt64(block, 0);
        }

        public string SerialNumber
        {
            get
            {
                IntPtr value = MobileDeviceInterop.RecoveryModeDeviceCopySerialNumber(mBlock);
                string serial = CoreFoundation.CFStringToString(value) ?? string.Empty;
                CoreFoundation.CFRelease(value);
                return serial;
            }
        }

        /// <summary>
        /// The chip's unique id (ECID) in hexadecimal, empty when the phone does not tell.
        /// </summary>
        public string ECID
        {
            get
            {
                IntPtr options = MobileDeviceInterop.RecoveryModeDeviceCopyAuthInstallPreflightOptions(mBlock, IntPtr.Zero, IntPtr.Zero);
                object value = CoreFoundation.ManagedTypeFromCFType(ref options);
                CoreFoundation.CFRelease(options);
                if (value is Dictionary<object, object> dict && dict.TryGetValue("ApECID", out object ecid) && ecid != null)
                {
                    return Convert.ToInt64(ecid, CultureInfo.InvariantCulture).ToString("X", CultureInfo.InvariantCulture);
                }
                return string.Empty;
            }
        }

        public int LocationId { get { return MobileDeviceInterop.RecoveryModeDeviceGetLocationId(mBlock); } }

        public int ProductId { get { return MobileDeviceInterop.RecoveryModeDeviceGetProductId(mBlock); } }

        /// <summary>
        /// Leaves recovery mode: boots the system again.
        /// </summary>
        public bool exitRecovery()
        {
            return MobileDeviceInterop.RecoveryModeDeviceSetAutoBoot(mBlock, 1) == 0 && MobileDeviceInterop.RecoveryModeDeviceReboot(mBlock) == 0;
        }
    }
}
