/*
 * Wraps one byte in a byte-packed sequential struct for native marshaling.
 */
using System.Runtime.InteropServices;

namespace App.Native.Values
{
    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    internal struct PackedByte
    {
        internal byte Value;
    }
}
