/*
 * Cdecl callback through which native code passes device notification data by reference.
 */
using System.Runtime.InteropServices;
namespace Contexts
{
	[UnmanagedFunctionPointer(CallingConvention.Cdecl)]
	internal delegate void RefCallbackHandler(ref global::App.Device.DeviceNotificationData p0);
}
