using System;
using System.Collections.Generic;

namespace Welmero.Device
{
    public abstract partial class DeviceFunction
    {
        /// <summary>
        /// Raised when pictures are handed to the device as wallpapers (FuncAddWallpaper); the
        /// device's photo page puts them into the photo library.
        /// </summary>
        public event EventHandler<FuncFilesEventArgs> AddWallpaperFiles;

        /// <summary>Hands wallpaper pictures to the device's photo page; false when no page takes them.</summary>
        public bool FuncAddWallpaper(List<string> files)
        {
            EventHandler<FuncFilesEventArgs> handler = AddWallpaperFiles;
            if (handler == null || files == null || files.Count == 0)
            {
                return false;
            }
            handler(this, new FuncFilesEventArgs(files));
            return true;
        }
    }
}
