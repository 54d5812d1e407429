using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using DeviceInterop;

namespace Welmero.Device
{
    /// <summary>
    /// Listens for phones coming and going (also in recovery mode) and keeps the connected
    /// ones. Its events are raised on the device library's thread, not on the UI thread.
    /// </summary>
    public partial class MobileDeviceManager : IMobileDeviceManager
    {
        private static MobileDeviceManager sInstance;
        private static readonly object sInstanceLock = new object();
        // The device library keeps calling the callbacks it was given (it has no call to take the
        // recovery ones back), so they are kept for the life of the process.
        private static readonly List<Delegate> sCallbacks = new List<Delegate>();

        private readonly List<iPhoneDevice> mDevices = new List<iPhoneDevice>();
        private readonly List<iPhoneRecoveryDevice> mRecoveryDevices = new List<iPhoneRecoveryDevice>();
        private readonly object mLock = new object();
        private bool mListening;
        private IntPtr mNotification;
        private IntPtr mRestoreContext;
        // The library calls these back for as long as the subscriptions live, so they are kept here.
        private Contexts.RefCallbackHandler mDeviceCallback;
        private App.Interop.ProcessCallback mRecoveryConnectCallback;
        private App.Interop.ProcessCallback mRecoveryDisconnectCallback;
        private Callbacks.BlockCallback mDfuCallback;

        public event ConnectionChangedEventHandler ConnectionChanged;

        public event RecoveryConnectionChangedEventHandler RecoveryConnectionChanged;

        /// <summary>
        /// A phone came but could not be connected (it does not answer or will not pair).
        /// </summary>
        public event EventHandler ConnectFailed;

        public MobileDeviceManager()
        {
            lock (sInstanceLock)
            {
                if (sInstance == null)
                {
                    sInstance = this;
                }
            }
        }

        /// <summary>
        /// The manager of the process (the first one made).
        /// </summary>
        public static MobileDeviceManager Instance()
        {
            lock (sInstanceLock)
            {
                if (sInstance == null)
                {
                    sInstance = new MobileDeviceManager();
                }
                return sInstance;
            }
        }

        public List<iPhoneDevice> ConnectedDevices
        {
            get
            {
                lock (mLock)
                {
                    return new List<iPhoneDevice>(mDevices);
                }
            }
        }

        public List<IApplePackageInstaller> PackageInstaller
        {
            get
            {
                return ConnectedDevices.ConvertAll<IApplePackageInstaller>(d => d);
            }
        }

        public List<iPhoneRecoveryDevice> RecoveryDevices
        {
            get
            {
                lock (mLock)
                {
                    return new List<iPhoneRecoveryDevice>(mRecoveryDevices);
                }
            }
        }

        /// <summary>
        /// Subscribes to the device library's notifications; phones already there are reported
        /// at once. A second call does nothing.
        /// </summary>
        public void StartListen()
        {
            lock (mLock)
            {
                if (mListening)
                {
                    return;
                }
                mListening = true;
                mDeviceCallback = OnDeviceNotification;
                mRecoveryConnectCallback = OnRecoveryConnect;
                mRecoveryDisconnectCallback = OnRecoveryDisconnect;
                mDfuCallback = OnDfuNotification;
            }
            lock (sInstanceLock)
            {
                sCallbacks.AddRange(new Delegate[] { mDeviceCallback, mRecoveryConnectCallback, mRecoveryDisconnectCallback, mDfuCallback });
            }
            MobileDeviceInterop.MobileSInitialize();
            MobileDeviceInterop.DeviceNotificationSubscribe(mDeviceCallback, 0, 0, 0, ref mNotification);
            MobileDeviceInterop.RestoreRegisterForDeviceNotifications(mDfuCallback, mRecoveryConnectCallback, mDfuCallback, mRecoveryDisconnectCallback, 0, ref mRestoreContext);
            OnDeviceServiceChanged();
        }

        public void StopListen()
        {
            lock (mLock)
            {
                if (!mListening)
                {
                    return;
                }
                mListening = false;
            }
            MobileDeviceInterop.DeviceNotificationUnsubscribe(mNotification);
            OnDeviceServiceChanged();
        }

        private void OnDeviceNotification(ref App.Device.DeviceNotificationData data)
        {
            IntPtr handle = data.Pointer;
            switch (data.ConnectNotification)
            {
                case ConnectNotificationMessage.Connected:
                    OnDeviceArrived(handle);
                    break;
                case ConnectNotificationMessage.Disconnected:
                    iPhoneDevice gone = null;
                    lock (mLock)
                    {
                        gone = mDevices.Find(d => d.Handle == handle);
                        if (gone != null)
                        {
                            mDevices.Remove(gone);
                        }
                    }
                    if (gone != null)
                    {
                        OnRemoveDevice(gone, 0);
                    }
                    break;
            }
        }

        private void OnDeviceArrived(IntPtr handle)
        {
            iPhoneDevice device = new iPhoneDevice(handle);
            if (!device.Connect())
            {
                ConnectFailed?.Invoke(this, EventArgs.Empty);
                return;
            }
            lock (mLock)
            {
                mDevices.RemoveAll(d => d.Identifier == device.Identifier);
                mDevices.Add(device);
            }
            ConnectionChanged?.Invoke(this, new ConnectionChangedEventArgs(device, 0, DeviceAction.Alive));
        }

        /// <summary>
        /// Drops a phone that has gone (or is given up) and reports it.
        /// </summary>
        public void OnRemoveDevice(iPhoneDevice device, int errorCode)
        {
            if (device == null)
            {
                return;
            }
            lock (mLock)
            {
                mDevices.Remove(device);
            }
            ConnectionChangedEventArgs args = new ConnectionChangedEventArgs(device, errorCode, DeviceAction.Death);
            device.OnDisconnected();
            ConnectionChanged?.Invoke(this, args);
        }

        private void OnRecoveryConnect(ref Buffers.ByteBlock128 data)
        {
            iPhoneRecoveryDevice device = new iPhoneRecoveryDevice(data.Payload);
            byte[] block = data.Payload;
            lock (mLock)
            {
                mRecoveryDevices.RemoveAll(d => d.SameDevice(block));
                mRecoveryDevices.Add(device);
            }
            RecoveryConnectionChanged?.Invoke(this, new RecoveryConnectionChangedEventArgs(device, DeviceAction.Alive));
        }

        private void OnRecoveryDisconnect(ref Buffers.ByteBlock128 data)
        {
            byte[] block = data.Payload;
            iPhoneRecoveryDevice gone;
            lock (mLock)
            {
                gone = mRecoveryDevices.Find(d => d.SameDevice(block));
            }
            OnRemoveDeviceRecovery(gone);
        }

        public void OnRemoveDeviceRecovery(iPhoneRecoveryDevice device)
        {
            if (device == null)
            {
                return;
            }
            lock (mLock)
            {
                mRecoveryDevices.Remove(device);
            }
            RecoveryConnectionChanged?.Invoke(this, new RecoveryConnectionChangedEventArgs(device, DeviceAction.Death));
        }

        /// <summary>
        /// DFU mode is not reported to the program; the library's DFU notifications are taken
        /// and dropped.
        /// </summary>
        private void OnDfuNotification(ref Buffers.ByteBlock128 data)
        {
        }
    }
}
