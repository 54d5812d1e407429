/*
 * Packed header whose field order and sizes must match the native structure exactly.
 */
using System.Runtime.InteropServices;
using System.Runtime.CompilerServices;
using System;
namespace Headers
{
	[StructLayout(LayoutKind.Sequential, Pack=1)]
	internal struct HeaderRecord
	{
		uint Size;
		uint Version;
		uint Flags;
		/// <summary>
		/// A delegate field marshals as a native function pointer.
		/// </summary>
		global::Contexts.RefCallbackHandler Callback;
		uint Reserved;
	}
}
