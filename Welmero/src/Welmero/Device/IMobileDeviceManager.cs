using System.Collections.Generic;

namespace Welmero.Device
{
    /// <summary>
    /// The connected phones, as the program's screens ask the service container for them.
    /// </summary>
    public interface IMobileDeviceManager
    {
        List<iPhoneDevice> ConnectedDevices { get; }

        /// <summary>
        /// The connected phones as package installers.
        /// </summary>
        List<IApplePackageInstaller> PackageInstaller { get; }
    }
}
