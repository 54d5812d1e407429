using System.Runtime.InteropServices;

namespace Callbacks
{
    /// <summary>
    /// Cdecl; ref passes a pointer, so changes to args reach native code.
    /// </summary>
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)]
    internal delegate void UnmanagedStructCallback(ref NativeArgs args);
}

namespace Downloads
{
    internal delegate void DownloadItemHandler(Welmero.CoreFoundation.MultiThreadDownloadItemInfo item);
}

namespace Callbacks
{
    /// <summary>
    /// The arguments a native callback hands back by reference: an opaque context and a status.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    internal struct NativeArgs
    {
        internal System.IntPtr Context;
        internal int Status;
    }
}
