using System;
using System.Collections.Generic;
using System.IO;
using System.Xml.Serialization;

namespace Welmero.CoreFoundation
{
    /// <summary>
    /// The phones seen on this computer, as the summary page read them (tbDeviceInfo), kept in
    /// the cache folder (DeviceInfo.xml) until they are sent to the maker's statistics.
    /// </summary>
    public partial class tbDeviceInfoCache
    {
        public class Store
        {
            public DateTime UploadTime = DateTime.MinValue;
            public List<tbDeviceInfo> Devices = new List<tbDeviceInfo>();
        }

        private static tbDeviceInfoCache sInstance;
        private static readonly object sLock = new object();
        private Store mStore;

        private tbDeviceInfoCache()
        {
            mStore = Load();
        }

        public static tbDeviceInfoCache GetInstanse()
        {
            lock (sLock)
            {
                if (sInstance == null)
                {
                    sInstance = new tbDeviceInfoCache();
                }
                return sInstance;
            }
        }

        public static tbDeviceInfoCache GetInstance()
        {
            return GetInstanse();
        }

        private static string FilePath
        {
            get { return Path.Combine(Folder.CacheFolder, "DeviceInfo.xml"); }
        }

        private static Store Load()
        {
            try
            {
                if (File.Exists(FilePath))
                {
                    using (FileStream stream = File.OpenRead(FilePath))
                    {
                        return (Store)new XmlSerializer(typeof(Store)).Deserialize(stream) ?? new Store();
                    }
                }
            }
            catch (InvalidOperationException)
            {
                // a damaged cache starts again
            }
            catch (IOException)
            {
            }
            return new Store();
        }

        /// <summary>The phones kept, the last seen at the end.</summary>
        public List<tbDeviceInfo> Datas
        {
            get { lock (sLock) { return new List<tbDeviceInfo>(mStore.Devices); } }
        }

        /// <summary>Keeps a phone's info; an earlier one of the same serial number is replaced.</summary>
        public void AddOrUpdateDeviceInfo(tbDeviceInfo info)
        {
            if (info == null)
            {
                return;
            }
            lock (sLock)
            {
                mStore.Devices.RemoveAll(d => string.Equals(d.SerialNumber, info.SerialNumber, StringComparison.OrdinalIgnoreCase));
                mStore.Devices.Add(info);
            }
        }

        /// <summary>The phone of that serial number, null when none is kept.</summary>
        public tbDeviceInfo GetDeviceInfo(string serialNumber)
        {
            lock (sLock)
            {
                for (int i = mStore.Devices.Count - 1; i >= 0; i--)
                {
                    if (string.Equals(mStore.Devices[i].SerialNumber, serialNumber, StringComparison.OrdinalIgnoreCase))
                    {
                        return mStore.Devices[i];
                    }
                }
                return null;
            }
        }

        /// <summary>When the kept phones were last sent ("never": DateTime.MinValue).</summary>
        public DateTime GetUploadTime()
        {
            lock (sLock)
            {
                return mStore.UploadTime;
            }
        }

        /// <summary>Marks the kept phones as sent now.</summary>
        public void SetUploadTime(DateTime time)
        {
            lock (sLock)
            {
                mStore.UploadTime = time;
            }
        }

        /// <summary>Drops the phone kept under that key (its Key or serial number); false when none was.</summary>
        public bool RemoveCacheData(string key)
        {
            lock (sLock)
            {
                return mStore.Devices.RemoveAll(d => d.Key == key || string.Equals(d.SerialNumber, key, StringComparison.OrdinalIgnoreCase)) > 0;
            }
        }

        /// <summary>Writes the cache to its file.</summary>
        public void Save()
        {
            lock (sLock)
            {
                Directory.CreateDirectory(Path.GetDirectoryName(FilePath));
                using (FileStream stream = File.Create(FilePath))
                {
                    new XmlSerializer(typeof(Store)).Serialize(stream, mStore);
                }
            }
        }
    }
}
