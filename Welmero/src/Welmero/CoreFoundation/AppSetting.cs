namespace Welmero.CoreFoundation
{
    /// <summary>
    /// The program's settings file. It is the user's settings file (<see cref="Folder.ConfigIniFile"/>):
    /// the settings code writes a value through one of the two names and reads it through the other.
    /// </summary>
    public static class AppSetting
    {
        public static string GetConfigIni()
        {
            return Folder.ConfigIniFile;
        }
    }
}
