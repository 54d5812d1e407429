/*
 * Groups a handle, a connection notification message kind and a context pointer.
 */
using System;

namespace App.Native.Records
{
    internal struct NativeRecord
    {
        public IntPtr Handle;

        public Welmero.Device.ConnectNotificationMessage Kind;

        public IntPtr Context;
    }
}
