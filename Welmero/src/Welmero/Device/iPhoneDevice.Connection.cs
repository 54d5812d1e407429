using System;
using System.Collections.Generic;
using System.Drawing;
using System.Globalization;
using DeviceInterop;

namespace Welmero.Device
{
    /// <summary>
    /// The phone: its connection, its values and its identity.
    /// </summary>
    public partial class iPhoneDevice : IApplePackageInstaller
    {
        private readonly IntPtr mHandle;
        private readonly string mIdentifier;
        private readonly object mLock = new object();
        private bool mConnected;
        private bool mSession;
        private bool mNeedSession = true;
        private string mProductType;
        private string mProductVersion;
        private string mSerialNumber;

        /// <summary>
        /// Raised after the device's name was changed through DeviceName.
        /// </summary>
        public event EventHandler DeviceNameChanged;

        internal iPhoneDevice(IntPtr handle)
        {
            mHandle = handle;
            MobileDeviceInterop.DeviceRetain(handle);
            IntPtr id = MobileDeviceInterop.DeviceCopyDeviceIdentifier(handle);
            mIdentifier = CoreFoundation.CFStringToString(id) ?? string.Empty;
            CoreFoundation.CFRelease(id);
        }

        internal IntPtr Handle { get { return mHandle; } }

        /// <summary>
        /// Connects, pairs when needed and starts a session. False when the phone does not
        /// answer.
        /// </summary>
        public bool Connect()
        {
            lock (mLock)
            {
                if (mConnected)
                {
                    return true;
                }
                if (MobileDeviceInterop.DeviceConnect(mHandle) != 0)
                {
                    return false;
                }
                if (MobileDeviceInterop.DeviceIsPaired(mHandle) == 0 && MobileDeviceInterop.DevicePair(mHandle) != 0)
                {
                    MobileDeviceInterop.DeviceDisconnect(mHandle);
                    return false;
                }
                if (MobileDeviceInterop.DeviceValidatePairing(mHandle) != 0)
                {
                    MobileDeviceInterop.DeviceDisconnect(mHandle);
                    return false;
                }
                mConnected = true;
                if (mNeedSession)
                {
                    StartSession(false);
                }
                mProductType = null;
                mProductVersion = null;
                mSerialNumber = null;
                return true;
            }
        }

        public void Disconnect()
        {
            lock (mLock)
            {
                CloseServices();
                if (mSession)
                {
                    StopSession();
                }
                if (mConnected)
                {
                    MobileDeviceInterop.DeviceDisconnect(mHandle);
                }
                mConnected = false;
            }
        }

        /// <summary>
        /// Starts a session; with reconnect a lost connection is made again first.
        /// </summary>
        public bool StartSession(bool reconnect)
        {
            if (reconnect && !mConnected && !Connect())
            {
                return false;
            }
            if (mSession)
            {
                return true;
            }
            mSession = MobileDeviceInterop.DeviceStartSession(mHandle) == 0;
            return mSession;
        }

        public bool StartSession()
        {
            return StartSession(false);
        }

        public void StopSession()
        {
            if (mSession)
            {
                MobileDeviceInterop.DeviceStopSession(mHandle);
                mSession = false;
            }
        }

        /// <summary>
        /// Whether Connect starts a session by itself.
        /// </summary>
        public void SetNeedSession(bool value)
        {
            mNeedSession = value;
        }

        /// <summary>
        /// The phone is connected and paired.
        /// </summary>
        public bool Prepaired()
        {
            return mConnected && MobileDeviceInterop.DeviceIsPaired(mHandle) != 0;
        }

        /// <summary>
        /// Called by the manager when the phone has gone.
        /// </summary>
        internal void OnDisconnected()
        {
            lock (mLock)
            {
                CloseServices();
                mSession = false;
                mConnected = false;
            }
        }

        public bool IsConnected { get { return mConnected; } }

        public bool IsOnline { get { return mConnected; } }

        public bool IsPaired { get { return MobileDeviceInterop.DeviceIsPaired(mHandle) != 0; } }

        public ConnectMode ConnectMode
        {
            get { return MobileDeviceInterop.DeviceGetInterfaceType(mHandle) == 2 ? ConnectMode.WiFi : ConnectMode.USB; }
        }

        public string Identifier { get { return mIdentifier; } }

        public string DeviceIdentifier { get { return mIdentifier; } }

        public string UniqueDeviceID { get { return mIdentifier; } }

        public string DeviceUniqueIdentifier { get { return mIdentifier; } }

        public string DeviceID { get { return mIdentifier; } }

        public string uuid { get { return mIdentifier; } }

        public string GetDeviceID()
        {
            return mIdentifier;
        }

        /// <summary>
        /// A device value of the default domain, as the phone gives it (string.Empty when it has
        /// none).
        /// </summary>
        public object GetDeviceValue(DeviceInfoKey key)
        {
            return GetDeviceValue(null, key.ToString());
        }

        public object GetDeviceValue(string key)
        {
            return GetDeviceValue(null, key);
        }

        public object GetDeviceValue(string domain, string key)
        {
            if (!mConnected && !Connect())
            {
                return string.Empty;
            }
            return MobileDeviceInterop.CopyDeviceValue(mHandle, domain, key);
        }

        public bool SetDeviceValue(string domain, string key, object value)
        {
            return MobileDeviceInterop.TrySetDeviceValue(mHandle, domain, key, value);
        }

        private string StringValue(string key)
        {
            object value = GetDeviceValue(null, key);
            return value == null ? string.Empty : Convert.ToString(value, CultureInfo.InvariantCulture);
        }

        /// <summary>
        /// The name the owner gave the phone; setting it renames the phone.
        /// </summary>
        public string DeviceName
        {
            get { return StringValue("DeviceName"); }
            set
            {
                if (SetDeviceValue(null, "DeviceName", value))
                {
                    DeviceNameChanged?.Invoke(this, EventArgs.Empty);
                }
            }
        }

        public string Name { get { return DeviceName; } }

        public string ProductType
        {
            get
            {
                if (string.IsNullOrEmpty(mProductType))
                {
                    mProductType = StringValue("ProductType");
                }
                return mProductType;
            }
        }

        public string DeviceProductType { get { return ProductType; } }

        public string ProductVersion
        {
            get
            {
                if (string.IsNullOrEmpty(mProductVersion))
                {
                    mProductVersion = StringValue("ProductVersion");
                }
                return mProductVersion;
            }
        }

        public string iOSVersion { get { return ProductVersion; } }

        public string ProductProperty { get { return ProductVersion; } }

        /// <summary>
        /// The system version as a number: 4.3.1 is 431, 5.0 is 500.
        /// </summary>
        public int VersionNumber
        {
            get
            {
                string[] parts = ProductVersion.Split('.');
                int number = 0;
                for (int i = 0; i < 3; i++)
                {
                    int part = 0;
                    if (i < parts.Length)
                    {
                        int.TryParse(parts[i], out part);
                    }
                    number = number * 10 + Math.Min(part, 9);
                }
                return number;
            }
        }

        public int getFirmwareInt()
        {
            return VersionNumber;
        }

        public string SerialNumber
        {
            get
            {
                if (string.IsNullOrEmpty(mSerialNumber))
                {
                    mSerialNumber = StringValue("SerialNumber");
                }
                return mSerialNumber;
            }
        }

        public string RegionInfo { get { return StringValue("RegionInfo"); } }

        /// <summary>
        /// Percent of charge left, -1 when the phone does not tell.
        /// </summary>
        public int BatteryLevel
        {
            get
            {
                object value = GetDeviceValue("com.apple.mobile.battery", "BatteryCurrentCapacity");
                return value is int level ? level : -1;
            }
        }

        public PHBDeviceColorVariation DeviceColor { get { return ColorOf(StringValue("DeviceColor")); } }

        public PHBDeviceColorVariation DeviceEnclosureColor { get { return ColorOf(StringValue("DeviceEnclosureColor")); } }

        private static PHBDeviceColorVariation ColorOf(string value)
        {
            switch ((value ?? string.Empty).Trim().ToLowerInvariant())
            {
                case "black":
                case "#3b3b3c":
                case "#272728":
                    return PHBDeviceColorVariation.Black;
                case "white":
                case "#fafcfc":
                    return PHBDeviceColorVariation.White;
                case "silver":
                case "#e1e4e3":
                case "#d7d9d8":
                    return PHBDeviceColorVariation.WhiteAndSilver;
                case "space gray":
                case "#99989b":
                case "#b4b5b9":
                    return PHBDeviceColorVariation.SpaceGray;
                case "gold":
                case "#d4c5b3":
                case "#e1ccb5":
                case "#e1ccb7":
                    return PHBDeviceColorVariation.Gold;
                case "rose gold":
                case "#e4c1b9":
                    return PHBDeviceColorVariation.RoseGold;
                case "red":
                case "#e1e4e3-red":
                    return PHBDeviceColorVariation.Red;
            }
            return PHBDeviceColorVariation.Unknown;
        }

        /// <summary>
        /// Free or total space and the space used by kind, in bytes (see CapacityInfoKey).
        /// </summary>
        public long GetDeviceUsageCapacity(CapacityInfoKey key)
        {
            switch (key)
            {
                case CapacityInfoKey.TotalDiskCapacity:
                case CapacityInfoKey.TotalDataCapacity:
                case CapacityInfoKey.TotalDataAvailable:
                case CapacityInfoKey.AmountDataAvailable:
                    return DiskUsageValue(key.ToString());
                case CapacityInfoKey.DeviceAvaibleCapacity:
                    return DiskUsageValue("AmountDataAvailable");
            }
            return UsedSpace(key);
        }

        /// <summary>
        /// All the disk usage values of the phone; with refresh they are asked again.
        /// </summary>
        public Dictionary<object, object> GetDeviceUsageCapacity(bool refresh)
        {
            if (refresh || mDiskUsage == null)
            {
                mDiskUsage = GetDeviceValue("com.apple.disk_usage", null) as Dictionary<object, object> ?? new Dictionary<object, object>();
            }
            return mDiskUsage;
        }

        private Dictionary<object, object> mDiskUsage;

        private long DiskUsageValue(string key)
        {
            Dictionary<object, object> usage = GetDeviceUsageCapacity(true);
            return usage.TryGetValue(key, out object value) && value != null ? Convert.ToInt64(value, CultureInfo.InvariantCulture) : 0;
        }

        public override Image FuncDeviceIcon()
        {
            return ProductType.StartsWith("iPad", StringComparison.OrdinalIgnoreCase) ? Welmero.Components.My.Resources.Resources.PkgInstall_IconiPad : Welmero.Components.My.Resources.Resources.PkgInstall_IconiPhone;
        }

        public Image DeviceImage { get { return FuncDeviceIcon(); } }

        public Image DeviceTypeIcon { get { return FuncDeviceIcon(); } }

        /// <summary>
        /// Asks the phone to restart into recovery mode; the manager then reports it gone and a
        /// recovery device come.
        /// </summary>
        public bool DeviceEnterRecovery()
        {
            return MobileDeviceInterop.DeviceEnterRecovery(mHandle) == 0;
        }

        internal kAMDError ToAmdError(int code)
        {
            return (kAMDError)unchecked((uint)code);
        }

        public override string ToString()
        {
            return DeviceName;
        }
    }
}
