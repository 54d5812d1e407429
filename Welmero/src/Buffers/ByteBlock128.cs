/*
 * Packed struct whose payload is marshalled inline as exactly 128 contiguous bytes.
 */
using System.Runtime.InteropServices;
using System.CodeDom.Compiler;
using System.Xml.Serialization;
namespace Buffers
{
	[StructLayout(LayoutKind.Sequential, Pack=1)]
	internal struct ByteBlock128
	{
		[MarshalAs(UnmanagedType.ByValArray, SizeConst=128)]
		public byte[] Payload;
	}
}
