using System;

namespace App.Native.Records
{
    /// <summary>
    /// A struct defaults to sequential layout, so field order is the native order. Do not reorder
    /// the fields.
    /// </summary>
    internal struct NativeRecord
    {
        public IntPtr Handle;

        public iHmVFEx1D7LD03wkkwa.ESF8YcxjtVjNS0bO4LN Kind;

        public IntPtr Context;
    }
}
