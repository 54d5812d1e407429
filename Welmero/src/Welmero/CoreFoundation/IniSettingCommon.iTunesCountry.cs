namespace Welmero.CoreFoundation
{
    public static partial class IniSettingCommon
    {
        /// <summary>The App Store country the user's store pages open in ("" until one was found).</summary>
        public static string GetiTunesCountry()
        {
            return IniClass.GetIniSectionKey("iTunes", "Country", Folder.ConfigIniFile);
        }

        public static void SetiTunesCountry(string country)
        {
            IniClass.SetIniSectionKey("iTunes", "Country", country ?? string.Empty, Folder.ConfigIniFile);
        }
    }
}
