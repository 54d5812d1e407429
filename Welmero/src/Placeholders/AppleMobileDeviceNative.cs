using System.Runtime.InteropServices;

namespace Placeholders
{
    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    internal struct EmptyByteBlock
    {
        /// <summary>
        /// SizeConst = 0 marshals to zero bytes.
        /// </summary>
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 0)]
        private byte[] Data;
    }
}

namespace Holders
{
    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    internal struct ByteHolder
    {
        internal byte Value;
    }
}

namespace Blocks
{
    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    internal struct ByteBlockHolder128
    {
        [MarshalAs(UnmanagedType.ByValArray, SizeConst = 128)]
        public byte[] Bytes;
    }
}

namespace Headers
{
    /// <summary>
    /// Pack = 1 lays these fields end to end with no padding.
    /// </summary>
    [StructLayout(LayoutKind.Sequential, Pack = 1)]
    internal struct InteropHeader
    {
        private uint Unknown0;
        private uint Unknown1;
        private uint Unknown2;
        /// <summary>
        /// Marshals as a native function pointer; the delegate must stay referenced while native
        /// code can call it.
        /// </summary>
        private Callbacks.UnmanagedStructCallback Callback;
        private uint Unknown3;
    }
}
