using System.Drawing;

namespace Welmero.Device
{
    /// <summary>What the other version's file screen (quameVik.frmFile) asks of the device.</summary>
    public partial class iPhoneDevice
    {
        /// <summary>The home screen icon of the installed app (of the version given; the phone keeps one per app), or null.</summary>
        public Image GetAppIconByIdentifier(string identifier, string version)
        {
            if (!IsConnected || string.IsNullOrEmpty(identifier))
                return null;
            return GetIconPNGData(identifier);
        }

        /// <summary>The phone's places as the root file service names them (under /var/mobile/Media).</summary>
        public iPhonePath AfcPath
        {
            get { return new iPhonePath(true); }
        }
    }
}
