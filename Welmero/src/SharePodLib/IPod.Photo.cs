using System.Collections.Generic;
using System.IO;
using SharePodLib.Parsers.Artwork;
using Welmero.Device;

namespace SharePodLib
{
    /// <summary>The photo side of a library: the photo folder of the device and the files its photo database sends.</summary>
    public partial class IPod
    {
        private static readonly Dictionary<iPhoneDevice, IPod> PhotoInstances = new Dictionary<iPhoneDevice, IPod>();
        private bool _isPhotoLibrary;
        private readonly List<string> _deletedPhotos = new List<string>();
        private readonly Dictionary<string, string> _localCopies = new Dictionary<string, string>();

        /// <summary>The library of a device's photos (its music database is not read); refresh starts it anew.</summary>
        public static IPod InstancePhoto(iPhoneDevice device, bool refresh)
        {
            lock (PhotoInstances)
            {
                IPod iPod;
                if (!PhotoInstances.TryGetValue(device, out iPod) || refresh)
                {
                    iPod = new IPod(device);
                    iPod._isPhotoLibrary = true;
                    iPod.MobileAfcHandle = device.DefaultAfcHandle;
                    iPod._counter = new IdCounter(100);
                    PhotoInstances[device] = iPod;
                }
                return iPod;
            }
        }

        /// <summary>The device's photo folder ("/Photos/").</summary>
        public string PhotoFolder
        {
            get { return _device.iPath.PhotosFolder; }
        }

        /// <summary>Files the photo database sends to the device: device path to local file.</summary>
        public Dictionary<string, string> DicUploadFilesPhoto
        {
            get { return _uploadFiles; }
        }

        /// <summary>Paths (under the photo folder) of the photos taken off the device.</summary>
        public List<string> DeletedPhotos
        {
            get { return _deletedPhotos; }
        }

        public void ClearPhoto()
        {
            _uploadFiles.Clear();
            _deletedPhotos.Clear();
        }

        /// <summary>The folder the artwork database of this library keeps its files in.</summary>
        internal string ArtworkFolderOnPhone
        {
            get { return _isPhotoLibrary ? PhotoFolder.TrimEnd('/') : ArtworkFolder; }
        }

        /// <summary>A local copy of a device file, fetched once; null when the device has no such file.</summary>
        internal string LocalCopy(string devicePath)
        {
            string local;
            if (_localCopies.TryGetValue(devicePath, out local) && File.Exists(local)) return local;
            local = CreateTempPath();
            bool fetched = false;
            DeviceFetch(devicePath, local, ref fetched);
            if (!fetched) return null;
            _localCopies[devicePath] = local;
            return local;
        }
    }
}
