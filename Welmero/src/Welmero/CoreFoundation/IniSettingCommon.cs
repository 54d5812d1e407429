using System.Collections.Generic;

namespace Welmero.CoreFoundation
{
    /// <summary>
    /// Settings that the library itself reads and writes in the user's settings file
    /// (<see cref="Folder.ConfigIniFile"/>).
    /// </summary>
    public static partial class IniSettingCommon
    {
        private const string SectionFolder = "Folder";
        private const string SectionScreenshot = "Screenshot";
        private const string SectionAccount = "115Account";
        private const string SectionNetwork = "Network";

        /// <summary>The folder that downloaded software goes to; the default one when none is set.</summary>
        public static string GetDownloadSoftFolder()
        {
            string folder = IniClass.GetIniSectionKey(SectionFolder, "DownloadSoftFolder", Folder.ConfigIniFile);
            if (folder.Length == 0)
                folder = Folder.SoftwareFolder;
            Folder.CheckFolder(folder);
            return folder;
        }

        /// <summary>Whether screenshots are taken inside the device's shell picture (default yes).</summary>
        public static bool GetScreenshotShell()
        {
            return IniClass.GetIniSectionKey(SectionScreenshot, "Shell", Folder.ConfigIniFile) != "No";
        }

        public static void SetScreenshotShell(bool value)
        {
            IniClass.SetIniSectionKey(SectionScreenshot, "Shell", value ? "Yes" : "No", Folder.ConfigIniFile);
        }

        private static KeyValuePair<string, string> GetAccount(string prefix)
        {
            string user = IniClass.GetIniSectionKey(SectionAccount, prefix + "User", Folder.ConfigIniFile);
            if (user.Length == 0)
                return default(KeyValuePair<string, string>);
            return new KeyValuePair<string, string>(user, IniClass.GetIniSectionKey(SectionAccount, prefix + "Password", Folder.ConfigIniFile));
        }

        private static void SetAccount(string prefix, KeyValuePair<string, string> account)
        {
            IniClass.SetIniSectionKey(SectionAccount, prefix + "User", account.Key ?? string.Empty, Folder.ConfigIniFile);
            IniClass.SetIniSectionKey(SectionAccount, prefix + "Password", account.Value ?? string.Empty, Folder.ConfigIniFile);
        }

        private static void RemoveAccount(string prefix)
        {
            IniClass.DeleteSectionKey(SectionAccount, prefix + "User", Folder.ConfigIniFile);
            IniClass.DeleteSectionKey(SectionAccount, prefix + "Password", Folder.ConfigIniFile);
        }

        /// <summary>The user's own net-disk account; Key is null when none is stored.</summary>
        public static KeyValuePair<string, string> GetUser115Account() { return GetAccount(""); }
        public static void SetUser115Account(KeyValuePair<string, string> account) { SetAccount("", account); }
        public static void DeleteUser115Account() { RemoveAccount(""); }

        /// <summary>The account handed out by the server; Key is null when none is stored.</summary>
        public static KeyValuePair<string, string> GetServer115Account() { return GetAccount("Server"); }
        public static void SetServer115Account(KeyValuePair<string, string> account) { SetAccount("Server", account); }
        public static void RemoveServer115Account() { RemoveAccount("Server"); }

        /// <summary>The user's network provider as last reported by the server ("" when unknown).</summary>
        public static string GetISP()
        {
            return IniClass.GetIniSectionKey(SectionNetwork, "ISP", Folder.ConfigIniFile);
        }

        public static void SetISP(string isp)
        {
            IniClass.SetIniSectionKey(SectionNetwork, "ISP", isp, Folder.ConfigIniFile);
        }
    }
}
