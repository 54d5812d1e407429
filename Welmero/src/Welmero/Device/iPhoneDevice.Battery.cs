namespace Welmero.Device
{
    public partial class iPhoneDevice
    {
        /// <summary>Percent of charge left, -1 when the phone does not tell.</summary>
        public int BatteryCurrentCapacity()
        {
            return BatteryLevel;
        }

        /// <summary>Whether the phone is charging now.</summary>
        public bool BatteryIsCharging()
        {
            object value = GetDeviceValue("com.apple.mobile.battery", "BatteryIsCharging");
            return value is bool charging && charging;
        }
    }
}
