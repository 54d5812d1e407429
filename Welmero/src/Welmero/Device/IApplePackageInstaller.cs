using System.Collections.Generic;
using System.Drawing;

namespace Welmero.Device
{
    public interface IApplePackageInstaller
    {
        string DeviceName { get; }

        string DeviceIdentifier { get; }

        Image DeviceTypeIcon { get; }
        
        Dictionary<string, string> InstallApplication(string packageFile);

        /// <summary>
        /// Batch form of the single-file overload; results come back as one string map.
        /// </summary>
        Dictionary<string, string> InstallApplication(string[] packages);
    }
}
