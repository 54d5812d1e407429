/*
 * Same packed 128-byte layout as ByteBlock128, but a distinct type for interop signatures.
 */
using System.CodeDom.Compiler;
using System.Runtime.InteropServices;
using System.Xml.Serialization;
namespace Buffers
{
	[StructLayout(LayoutKind.Sequential, Pack=1)]
	internal struct RawBlock128
	{
		[MarshalAs(UnmanagedType.ByValArray, SizeConst=128)]
		public byte[] Payload;
	}
}
