// temporary inventory skeleton (device helper), replaced by real files
namespace Welmero.Device
{
    public partial class iPhoneDevice : DeviceFunction { }
    public class DeviceFunction { }
    public interface IMobileDeviceManager { }
    public class MobileDeviceManager : IMobileDeviceManager { }
    public class ConnectionChangedEventArgs : System.EventArgs { }
    public enum DeviceAction { }
    public class iPhoneRecoveryDevice { }
    public class RecoveryConnectionChangedEventArgs : System.EventArgs { }
    public class iPhoneFile { }
    public class iPhoneFileInfo { }
    public class DataTransferEventArgs : System.EventArgs { }
    public delegate void DataTransferEventHandler(DataTransferEventArgs e);
    public enum kAMDError { }
    public enum ErrorType { }
    public enum HouseArrestType { }
    public class iPhoneInstallHelper { }
    public class InstallApplicationEventArgs : System.EventArgs { }
    public delegate void InstallApplicationEventHandler(object sender, InstallApplicationEventArgs e);
    public class InstallApplicationCompletedEventArgs : System.EventArgs { }
    public class UninstallApplicationCompletedEventArgs : System.EventArgs { }
    public enum InstallapplicationProgress { }
    public class TalkingStatusEventArgs : System.EventArgs { }
    public delegate void TalkingStatusEventHandler(TalkingStatusEventArgs e);
    public class CoreFoundation { }
}
namespace Welmero.CoreFoundation
{
    public class PackageInfo { }
    public class FileSharingPackageInfo : PackageInfo { }
    public enum FileSharingType { }
    public enum UIDeviceFamily { }
    public enum PackageType { }
    public enum ApplicationType { }
    public class tbDeviceInfo { }
}
