using System;
using System.Collections.Generic;

namespace Welmero.Device
{
    /// <summary>What kind of media files are handed to a device's media library.</summary>
    public enum MediaKind
    {
        Music,
        Song = Music,
        Ringtone,
        Ringtones = Ringtone,
        Video,
    }

    /// <summary>
    /// Media files of this computer handed to a device (DeviceFunction.FuncAddMedia): the
    /// device's media page puts them into the library and tells in Result whether they went in.
    /// </summary>
    public class FuncMediaFilesEventArgs : EventArgs
    {
        public FuncMediaFilesEventArgs(List<string> files, MediaKind mediaKind)
        {
            Files = files ?? new List<string>();
            MediaKind = mediaKind;
        }

        public List<string> Files { get; private set; }

        public MediaKind MediaKind { get; private set; }

        public bool Result { get; set; }
    }
}
