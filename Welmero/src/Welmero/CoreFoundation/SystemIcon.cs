using System;
using System.Drawing;
using System.IO;

namespace Welmero.CoreFoundation
{
    /// <summary>
    /// The icon the system shows for a file or a folder. Windows' shell is not to be had here:
    /// a file on the PC gives the icon associated with it; anything else the system's default
    /// icon of an application (files) or of information (folders), at 16 or 32 pixels.
    /// </summary>
    public static class SystemIcon
    {
        public static Icon GetFileIcon(string path, bool large, bool isFolder)
        {
            Icon icon = null;
            if (!isFolder && !string.IsNullOrEmpty(path) && File.Exists(path))
            {
                try
                {
                    icon = Icon.ExtractAssociatedIcon(path);
                }
                catch (Exception)
                {
                    icon = null;
                }
            }
            if (icon == null)
                icon = isFolder ? SystemIcons.Information : SystemIcons.Application;
            int size = large ? 32 : 16;
            return new Icon(icon, size, size);
        }
    }
}
