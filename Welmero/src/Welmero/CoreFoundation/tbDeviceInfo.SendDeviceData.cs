using System.Globalization;

namespace Welmero.CoreFoundation
{
    public partial class tbDeviceInfo
    {
        /// <summary>Sends the record of the phone to the program's report service; true when it was taken.</summary>
        public bool SendDeviceData()
        {
            return HtmlHelper.Post("/log/device", "key", Key, "serial", SerialNumber, "udid", UniqueDeviceID, "name", DeviceName,
                "type", ProductType, "version", ProductVersion, "build", BuildVersion, "color", DeviceColor, "activation", ActivationState,
                "jailbreak", JailbreakStatus, "mac", mac, "uid", uid.ToString(CultureInfo.InvariantCulture),
                "start", startTime.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)).Length > 0;
        }
    }
}
