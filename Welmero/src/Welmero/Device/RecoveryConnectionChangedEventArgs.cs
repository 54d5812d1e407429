using System;

namespace Welmero.Device
{
    public delegate void RecoveryConnectionChangedEventHandler(object sender, RecoveryConnectionChangedEventArgs e);

    public class RecoveryConnectionChangedEventArgs : EventArgs
    {
        private readonly iPhoneRecoveryDevice mDevice;
        private readonly DeviceAction mAction;
        private readonly string mSerialNumber;

        public RecoveryConnectionChangedEventArgs(iPhoneRecoveryDevice device, DeviceAction action)
        {
            mDevice = device;
            mAction = action;
            mSerialNumber = device != null ? device.SerialNumber : null;
        }

        public iPhoneRecoveryDevice Device { get { return mDevice; } }

        public DeviceAction Action { get { return mAction; } }

        public string DeviceSerialNumber { get { return mSerialNumber; } }
    }
}
