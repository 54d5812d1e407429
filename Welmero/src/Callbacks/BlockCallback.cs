/*
 * Cdecl callback through which native code passes a 128-byte block by reference.
 */
using System.Runtime.InteropServices;
namespace Callbacks
{
	[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
	internal delegate void BlockCallback(ref global::Buffers.ByteBlock128 p0);
}
