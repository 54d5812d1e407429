using System;

namespace Welmero.Device
{
    public delegate void ConnectionChangedEventHandler(object sender, ConnectionChangedEventArgs e);

    public class ConnectionChangedEventArgs : EventArgs
    {
        private readonly iPhoneDevice mDevice;
        private readonly DeviceAction mAction;
        private readonly int mErrorCode;
        private readonly string mIdentifier;
        private readonly string mSerialNumber;

        public ConnectionChangedEventArgs(iPhoneDevice device, int errorCode, DeviceAction action)
        {
            mDevice = device;
            mErrorCode = errorCode;
            mAction = action;
            if (device != null)
            {
                mIdentifier = device.Identifier;
                mSerialNumber = device.SerialNumber;
            }
        }

        public iPhoneDevice Device { get { return mDevice; } }

        public DeviceAction Action { get { return mAction; } }

        public int ErrorCode { get { return mErrorCode; } }

        /// <summary>
        /// Taken when the event is made, so it is still there after the device has gone.
        /// </summary>
        public string DeviceIdentifier { get { return mIdentifier; } }

        public string DeviceSerialNumber { get { return mSerialNumber; } }
    }
}
