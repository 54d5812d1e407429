using System.IO;

namespace Welmero.CoreFoundation
{
    public static partial class Common
    {
        /// <summary>Removes the plam dynamic library (libplam.dll) from the program's folder.</summary>
        public static void RemoveLibPlam()
        {
            string path = Path.Combine(Folder.AppFolder, "libplam.dll");
            if (File.Exists(path))
            {
                File.Delete(path);
            }
        }
    }
}
