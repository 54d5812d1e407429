/*
 * Declares a cdecl callback for native code that receives a ByteBlock128 by reference, so it can
 * change the caller's block.
 */
using System.Runtime.InteropServices;

namespace App.Interop
{
    [UnmanagedFunctionPointer(CallingConvention.Cdecl)]
    internal delegate void ProcessCallback(ref Buffers.ByteBlock128 data);
}
