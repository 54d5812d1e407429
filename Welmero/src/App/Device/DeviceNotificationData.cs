/*
 * Lays out a byte-packed native record holding a pointer, a connection notification message and
 * flags.
 */
using System.Runtime.InteropServices;

using Welmero.Device;

namespace App.Device
{
    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    internal struct DeviceNotificationData
    {
        internal nint Pointer;

        public ConnectNotificationMessage ConnectNotification;

        public uint Flags;
    }
}
