namespace Welmero.CoreFoundation
{
    public static partial class IniSettingCommon
    {
        /// <summary>Sets the folder downloaded packages go to (the settings dialog's software folder).</summary>
        public static void SetDownloadSoftFolder(string folder)
        {
            IniClass.SetIniSectionKey(SectionFolder, "DownloadSoftFolder", folder ?? string.Empty, Folder.ConfigIniFile);
        }
    }
}
