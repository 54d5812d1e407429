using System.IO;

namespace Welmero.CoreFoundation
{
    /// <summary>What kind of path a dropped or typed text is.</summary>
    public static class PathEx
    {
        private const string DevicePrefix = "iPhoneDevice:";

        /// <summary>A path on the phone, as the program's own drags carry it ("iPhoneDevice:\...").</summary>
        public static bool IsIDevice(string path)
        {
            return path != null && path.StartsWith(DevicePrefix, System.StringComparison.OrdinalIgnoreCase);
        }

        /// <summary>A full path of this computer (rooted, with no character a path can't hold).</summary>
        public static bool IsPath(string path)
        {
            if (string.IsNullOrEmpty(path) || path.IndexOfAny(Path.GetInvalidPathChars()) >= 0)
                return false;
            return Path.IsPathRooted(path);
        }
    }
}
