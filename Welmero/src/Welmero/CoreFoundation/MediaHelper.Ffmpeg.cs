using System.IO;

namespace Welmero.CoreFoundation
{
    public static partial class MediaHelper
    {
        /// <summary>The video tool the video plugin brings (unpacked into the plugin folder).</summary>
        public static string ffmpeg
        {
            get { return Path.Combine(Folder.Plugins, "ffmpeg.exe"); }
        }
    }
}
