using System;
using System.Diagnostics;

namespace Welmero.Components
{
    /// <summary>
    /// kernel32's working-set calls as the program makes them (the main window and the tray host trim their memory
    /// now and then). Mono has no kernel32: trimming the working set (-1, -1) lets the garbage
    /// collector give back what it can.
    /// </summary>
    public static class NativeMethods
    {
        public static IntPtr GetCurrentProcess()
        {
            return Process.GetCurrentProcess().Handle;
        }

        public static bool SetProcessWorkingSetSize(IntPtr process, int minimumWorkingSetSize, int maximumWorkingSetSize)
        {
            GC.Collect();
            GC.WaitForPendingFinalizers();
            GC.Collect();
            return true;
        }
    }
}
