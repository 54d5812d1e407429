/*
 * Cdecl callback signature through which native code passes two raw pointers to managed code.
 */
using System;
using System.Runtime.InteropServices;
namespace Callbacks
{
	[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
	internal delegate void TwoPointerCallback(IntPtr p0, IntPtr p1);
}
