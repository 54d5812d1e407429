using System;
using System.Diagnostics;
using System.Runtime.InteropServices;
using System.Threading;

namespace SingleInstanceLauncher
{
    /// <summary>
    /// The single-instance launcher of the package installer: a second instance hands its
    /// package path to the running one in a WM_COPYDATA message (PkgInfoForm.NotifyRunningInstance
    /// and DefWndProc).
    /// </summary>
    internal static class NativeLauncher
    {
        /// <summary>The WM_COPYDATA payload: an id, the length of the data and the text itself.</summary>
        [StructLayout(LayoutKind.Sequential, CharSet = CharSet.Auto)]
        internal struct CopyDataStruct
        {
            public IntPtr DataId;
            public int DataLength;
            [MarshalAs(UnmanagedType.LPStr)]
            public string DataPayload;
        }

        private static Mutex instanceMutex;

        /// <summary>
        /// Marks this process as a running instance of its program (a named mutex held until the
        /// process ends); true when no other instance held it before.
        /// </summary>
        internal static bool Initialize()
        {
            if (instanceMutex != null)
            {
                return true;
            }
            bool createdNew;
            instanceMutex = new Mutex(true, "SingleInstanceLauncher." + Process.GetCurrentProcess().ProcessName, out createdNew);
            return createdNew;
        }
    }
}
