/*
 * Declares a byte-packed struct whose only field marshals as an inline byte array.
 */
using System.Runtime.InteropServices;

namespace App.Native
{
    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    internal struct PackedBuffer
    {
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 0)]
        private byte[] Data;
    }
}
