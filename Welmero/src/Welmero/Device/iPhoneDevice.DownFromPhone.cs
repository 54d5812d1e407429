using System;
using System.Collections.Generic;
using System.Globalization;

namespace Welmero.Device
{
    /// <summary>What the other version's media screens (quameVik frmMediaBase) call on the phone.</summary>
    public partial class iPhoneDevice
    {
        /// <summary>
        /// Copies a phone file or folder to the PC over the media connection; each file copied is
        /// added to written (when given).
        /// </summary>
        public bool DownFromPhoneByAFC(string pathOnPhone, string pathOnPC, DataTransferEventHandler handler, List<string> written)
        {
            return DownFromPhone(MobileAfcHandle, pathOnPhone, pathOnPC, handler, written);
        }

        /// <summary>
        /// As above; a cancel already asked for (cancel True) copies nothing, and a copy the
        /// handler cancels sets cancel.
        /// </summary>
        public bool DownFromPhoneByAFC(string pathOnPhone, string pathOnPC, DataTransferEventHandler handler, List<string> written, ref bool cancel)
        {
            if (cancel)
            {
                return false;
            }
            bool cancelled = false;
            DataTransferEventHandler watch = delegate (DataTransferEventArgs e)
            {
                if (handler != null)
                {
                    handler(e);
                }
                if (e.Cancel)
                {
                    cancelled = true;
                }
            };
            bool ok = DownFromPhone(MobileAfcHandle, pathOnPhone, pathOnPC, watch, written);
            if (cancelled)
            {
                cancel = true;
            }
            return ok;
        }

        /// <summary>The names of the files and folders in a phone folder (media connection).</summary>
        public string[] GetFilesByAFC(string path)
        {
            return GetFilesByAFC(path, true);
        }

        /// <summary>
        /// The phone's disk values of the last GetDeviceUsageCapacity, by key (bytes);
        /// DeviceAvaibleCapacity is the space free for media.
        /// </summary>
        public Dictionary<CapacityInfoKey, long> DictCapacity
        {
            get
            {
                Dictionary<CapacityInfoKey, long> result = new Dictionary<CapacityInfoKey, long>();
                Dictionary<object, object> usage = mDiskUsage;
                if (usage == null)
                {
                    return result;
                }
                foreach (CapacityInfoKey key in new[] { CapacityInfoKey.TotalDiskCapacity, CapacityInfoKey.TotalDataCapacity, CapacityInfoKey.TotalDataAvailable, CapacityInfoKey.AmountDataAvailable })
                {
                    object value;
                    if (usage.TryGetValue(key.ToString(), out value) && value != null)
                    {
                        result[key] = Convert.ToInt64(value, CultureInfo.InvariantCulture);
                    }
                }
                long free;
                if (result.TryGetValue(CapacityInfoKey.AmountDataAvailable, out free))
                {
                    result[CapacityInfoKey.DeviceAvaibleCapacity] = free;
                }
                return result;
            }
        }
    }
}
