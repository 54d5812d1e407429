using System.IO;

namespace Welmero.CoreFoundation
{
    /// <summary>
    /// The settings file kept beside the program (defaults shipped with it and the options that
    /// belong to this copy of the program rather than to the user).
    /// </summary>
    public static class AppSetting
    {
        public static string GetConfigIni()
        {
            return Path.Combine(Folder.AppFolder, "AppSetting.ini");
        }
    }
}
