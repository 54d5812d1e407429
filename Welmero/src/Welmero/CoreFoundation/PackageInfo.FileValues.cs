using System.IO;

namespace Welmero.CoreFoundation
{
    public partial class PackageInfo
    {
        public PackageInfo()
        {
        }

        /// <summary>
        /// A package that a newer version of the same application replaces: the newer version and
        /// the path of its package (the settings' clean-up of older versions lists these).
        /// </summary>
        public PackageInfo(string newerVersion, string newerPackagePath)
        {
            LocalHighestVersion = newerVersion ?? string.Empty;
            NewerPackagePath = newerPackagePath ?? string.Empty;
        }

        /// <summary>The package of the newer version (see the constructor).</summary>
        public string NewerPackagePath { get; set; } = string.Empty;

        /// <summary>The size of the package file as shown, read from the file when it is there.</summary>
        public string GetFileSize()
        {
            return FormatSize(File.Exists(PackagePath) ? new FileInfo(PackagePath).Length : FileSize);
        }

        /// <summary>What replaces the package: the newer version and its package.</summary>
        public string GetDescription()
        {
            return Name + " " + Version + " < " + LocalHighestVersion + " (" + Path.GetFileName(NewerPackagePath) + ")";
        }
    }
}
