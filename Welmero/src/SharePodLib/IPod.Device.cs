using System;
using System.Collections.Generic;
using System.IO;
using App.Sync.PlayCounts;
using PodDatabase.Records;
using Welmero.Device;

namespace SharePodLib
{
    /// <summary>
    /// The device side of IPod: getting one per device, and moving its files over the device's
    /// file connection (AFC).
    /// </summary>
    public partial class IPod
    {
        private static readonly Dictionary<iPhoneDevice, IPod> Instances = new Dictionary<iPhoneDevice, IPod>();

        /// <summary>The library of a device, read once and kept; refresh reads it again.</summary>
        public static IPod Instance(iPhoneDevice device, bool refresh)
        {
            return Instance(device, refresh, null);
        }

        public static IPod Instance(iPhoneDevice device, bool refresh, string serialNumber)
        {
            lock (Instances)
            {
                IPod iPod;
                if (!Instances.TryGetValue(device, out iPod))
                {
                    iPod = new IPod(device);
                    iPod.MobileAfcHandle = device.DefaultAfcHandle;
                    iPod.Load();
                    Instances[device] = iPod;
                }
                else if (refresh)
                {
                    iPod.MobileAfcHandle = device.DefaultAfcHandle;
                    iPod.Refresh();
                }
                return iPod;
            }
        }

        partial void DeviceFetch(string devicePath, string localPath, ref bool fetched)
        {
            fetched = _device.Exists(_afcHandle, devicePath) && _device.DownFromPhone(_afcHandle, devicePath, localPath) && File.Exists(localPath);
        }

        partial void DevicePut(string localPath, string devicePath, ref bool stored)
        {
            // The folders on the way (a new music folder, the artwork folder) are made first.
            string folder = string.Empty;
            string[] parts = devicePath.Split(new[] { '/' }, StringSplitOptions.RemoveEmptyEntries);
            for (int i = 0; i < parts.Length - 1; i++)
            {
                folder += "/" + parts[i];
                _device.CheckFolder(folder, _afcHandle);
            }
            stored = _device.CopyToPhone(_afcHandle, localPath, devicePath);
        }

        partial void DeviceDelete(string devicePath)
        {
            if (_device.Exists(_afcHandle, devicePath))
            {
                _device.DeleteFile(_afcHandle, devicePath);
            }
        }

        partial void DeviceHasFile(string devicePath, ref bool exists)
        {
            exists = _device.Exists(_afcHandle, devicePath);
        }

        partial void DeviceDatabasePath(ref string devicePath)
        {
            devicePath = _device.iPath.iTunesControlFolder.TrimEnd('/') + "/iTunesDB";
        }

        partial void ReadDeviceName(ref string name)
        {
            name = _device.DeviceName;
        }

        /// <summary>
        /// Adds the plays and ratings the device counted since the last sync (its Play Counts
        /// file) to the tracks; PlayCountSyncer removes the file once they are in.
        /// </summary>
        partial void MergePlayCounts()
        {
            string local = CreateTempPath();
            bool fetched = false;
            DeviceFetch(_device.iPath.iTunesPlayCountsPlist, local, ref fetched);
            if (!fetched)
            {
                return;
            }
            ItemListElement playCounts = new ItemListElement();
            using (BinaryReader reader = new BinaryReader(File.OpenRead(local)))
            {
                playCounts.Read(this, reader);
            }
            new PlayCountSyncer(_iTunesDB, playCounts).SyncPlayCounts();
        }
    }
}
