using System;
using System.Drawing;
using System.Globalization;

namespace Welmero.Device
{
    /// <summary>What the phone tells of its screen (ScreenWidth/ScreenHeight of the com.apple.mobile.iTunes domain).</summary>
    public class DeviceActivationInfo
    {
        public DeviceActivationInfo(Size dimensions)
        {
            Dimensions = dimensions;
        }

        /// <summary>The screen size in pixels (empty when the phone tells none).</summary>
        public Size Dimensions { get; private set; }
    }

    public partial class iPhoneDevice
    {
        /// <summary>The phone's screen as it tells it.</summary>
        public DeviceActivationInfo ActivationInfoDictionary
        {
            get
            {
                return new DeviceActivationInfo(new Size(IntValue("com.apple.mobile.iTunes", "ScreenWidth"), IntValue("com.apple.mobile.iTunes", "ScreenHeight")));
            }
        }

        /// <summary>Whether the program's Tui helper is on the phone (its web clip profile).</summary>
        public bool CheckTuiApp()
        {
            return AuthorizeHelper.GetInstance(this).CheckTuiMC();
        }

        private int IntValue(string domain, string key)
        {
            object value = GetDeviceValue(domain, key);
            int result;
            return value != null && int.TryParse(Convert.ToString(value, CultureInfo.InvariantCulture), out result) ? result : 0;
        }
    }
}
