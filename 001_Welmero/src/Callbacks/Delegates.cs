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
