using System;
using System.IO;
using DeviceInterop;

namespace Welmero.Device
{
    /// <summary>
    /// A file on the phone, read or written through a file service (AFC) connection.
    /// </summary>
    public class iPhoneFile : Stream
    {
        private const int ModeRead = 1;
        private const int ModeWrite = 3;
        private readonly IntPtr mAfc;
        private readonly bool mWrite;
        private long mHandle;
        private long mLength;

        private iPhoneFile(IntPtr afc, long handle, bool write, long length)
        {
            mAfc = afc;
            mHandle = handle;
            mWrite = write;
            mLength = length;
        }

        private static iPhoneFile Open(iPhoneDevice device, IntPtr afc, string path, int mode)
        {
            if (afc == IntPtr.Zero)
            {
                throw new IOException("The phone's file service is not open.");
            }
            long handle = 0;
            IntPtr p = iPhoneDevice.NativeString(path);
            int result;
            try
            {
                result = MobileDeviceInterop.AfcFileRefOpen(afc, p, mode, 0, ref handle);
            }
            finally
            {
                System.Runtime.InteropServices.Marshal.FreeHGlobal(p);
            }
            if (result != 0)
            {
                throw new IOException(string.Format("{0} could not be opened on the phone (file service error {1}).", path, result));
            }
            long length = mode == ModeRead ? device.FileSize(afc, path) : 0;
            return new iPhoneFile(afc, handle, mode != ModeRead, length);
        }

        public static iPhoneFile OpenRead(iPhoneDevice device, IntPtr afc, string path)
        {
            return Open(device, afc, path, ModeRead);
        }

        /// <summary>
        /// Creates the file, or empties it when it is there.
        /// </summary>
        public static iPhoneFile OpenWrite(iPhoneDevice device, IntPtr afc, string path)
        {
            return Open(device, afc, path, ModeWrite);
        }

        public override bool CanRead { get { return !mWrite && mHandle != 0; } }

        public override bool CanSeek { get { return mHandle != 0; } }

        public override bool CanWrite { get { return mWrite && mHandle != 0; } }

        public override long Length { get { return mLength; } }

        public override long Position
        {
            get
            {
                long position = 0;
                MobileDeviceInterop.AfcFileRefTell(mAfc, mHandle, ref position);
                return position;
            }
            set { Seek(value, SeekOrigin.Begin); }
        }

        public override int Read(byte[] buffer, int offset, int count)
        {
            byte[] block = offset == 0 ? buffer : new byte[count];
            uint length = (uint)count;
            int result = MobileDeviceInterop.AfcFileRefRead(mAfc, mHandle, block, ref length);
            if (result != 0)
            {
                throw new IOException(string.Format("Reading from the phone failed (file service error {0}).", result));
            }
            if (offset != 0)
            {
                Array.Copy(block, 0, buffer, offset, (int)length);
            }
            return (int)length;
        }

        public override void Write(byte[] buffer, int offset, int count)
        {
            byte[] block = buffer;
            if (offset != 0 || count != buffer.Length)
            {
                block = new byte[count];
                Array.Copy(buffer, offset, block, 0, count);
            }
            int result = MobileDeviceInterop.AfcFileRefWrite(mAfc, mHandle, block, (uint)count);
            if (result != 0)
            {
                throw new IOException(string.Format("Writing to the phone failed (file service error {0}).", result));
            }
            mLength = Math.Max(mLength, Position);
        }

        public override long Seek(long offset, SeekOrigin origin)
        {
            MobileDeviceInterop.AfcFileRefSeek(mAfc, mHandle, offset, (uint)origin);
            return Position;
        }

        public override void SetLength(long value)
        {
            MobileDeviceInterop.AfcFileRefSetFileSize(mAfc, mHandle, (uint)value);
            mLength = value;
        }

        public override void Flush()
        {
            MobileDeviceInterop.AfcFlushData(mAfc, mHandle);
        }

        protected override void Dispose(bool disposing)
        {
            if (mHandle != 0)
            {
                MobileDeviceInterop.AfcFileRefClose(mAfc, mHandle);
                mHandle = 0;
            }
            base.Dispose(disposing);
        }
    }
}
