using System;
using System.Collections.Generic;
using System.IO;

namespace Welmero.CoreFoundation
{
    /// <summary>
    /// The program's folders. Every folder path ends with the directory separator, because callers
    /// join names to it with plain string concatenation (Folder.TempFolder &amp; "x.png").
    /// Program files (language files, plugins shipped with the program) sit beside the program;
    /// settings, caches and temp files under the user's application data; downloads and backups
    /// under the user's documents.
    /// </summary>
    public static class Folder
    {
        private const string ProductName = "Welmero";

        private static string WithSeparator(string path)
        {
            if (string.IsNullOrEmpty(path))
                return path;
            char last = path[path.Length - 1];
            if (last == Path.DirectorySeparatorChar || last == Path.AltDirectorySeparatorChar || last == '\\')
                return path;
            return path + Path.DirectorySeparatorChar;
        }

        private static string Sub(string parent, string name)
        {
            return WithSeparator(Path.Combine(parent, name));
        }

        /// <summary>The folder of the program itself.</summary>
        public static string AppFolder
        {
            get { return WithSeparator(AppDomain.CurrentDomain.BaseDirectory); }
        }

        /// <summary>The language files (one XML file per language) beside the program.</summary>
        public static string LangFolder
        {
            get { return Sub(AppFolder, "Lang"); }
        }

        /// <summary>The user's own data of the program: settings, databases, caches.</summary>
        internal static string AppDataFolder
        {
            get { return Sub(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData, Environment.SpecialFolderOption.DoNotVerify), ProductName); }
        }

        /// <summary>The folder of the user's files made by the program (downloads, backups, databases).</summary>
        public static string DocumentFolder
        {
            get
            {
                string docs = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments, Environment.SpecialFolderOption.DoNotVerify);
                if (string.IsNullOrEmpty(docs))
                    docs = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile);
                return Sub(docs, ProductName);
            }
        }

        public static string ConfigIniFile
        {
            get { return Path.Combine(AppDataFolder, "Setting.ini"); }
        }

        public static string CacheFolder { get { return Sub(AppDataFolder, "Cache"); } }
        public static string TempFolder { get { return Sub(AppDataFolder, "Temp"); } }
        public static string Plugins { get { return Sub(AppDataFolder, "Plugins"); } }
        public static string AlbumThumbsFolder { get { return Sub(CacheFolder, "AlbumThumbs"); } }
        internal static string AppIconFolder { get { return Sub(CacheFolder, "AppIcon"); } }
        public static string UnimportantFileFolder { get { return Sub(CacheFolder, "Unimportant"); } }

        public static string DownloadFolder { get { return Sub(DocumentFolder, "Download"); } }

        /// <summary>Another name of <see cref="DownloadFolder"/>.</summary>
        public static string Download { get { return DownloadFolder; } }

        public static string BackupFolder { get { return Sub(DocumentFolder, "Backup"); } }
        internal static string SoftwareFolder { get { return Sub(DownloadFolder, "Software"); } }
        public static string RingtoneFolder { get { return Sub(DownloadFolder, "Ringtone"); } }
        public static string WallPaperFolder { get { return Sub(DownloadFolder, "Wallpaper"); } }
        public static string VideoFolder { get { return Sub(DownloadFolder, "Video"); } }
        public static string Mp4Folder { get { return Sub(DownloadFolder, "Mp4"); } }

        /// <summary>The folder where iTunes keeps the .ipa files it downloaded.</summary>
        public static string iTunesMobileApplications
        {
            get
            {
                string music = Environment.GetFolderPath(Environment.SpecialFolder.MyMusic, Environment.SpecialFolderOption.DoNotVerify);
                if (string.IsNullOrEmpty(music))
                    music = Environment.GetFolderPath(Environment.SpecialFolder.UserProfile);
                return WithSeparator(Path.Combine(Path.Combine(Path.Combine(music, "iTunes"), "iTunes Media"), "Mobile Applications"));
            }
        }

        /// <summary>Creates every folder of the program that does not exist yet.</summary>
        public static void CheckFolder()
        {
            foreach (string f in new[] { AppDataFolder, DocumentFolder, CacheFolder, TempFolder, Plugins, AlbumThumbsFolder, AppIconFolder,
                UnimportantFileFolder, DownloadFolder, BackupFolder, SoftwareFolder, RingtoneFolder, WallPaperFolder, VideoFolder, Mp4Folder })
            {
                CheckFolder(f);
            }
        }

        /// <summary>Creates the folder (and its parents) when it does not exist.</summary>
        public static bool CheckFolder(string strFolder)
        {
            if (string.IsNullOrEmpty(strFolder))
                return false;
            try
            {
                if (!Directory.Exists(strFolder))
                    Directory.CreateDirectory(strFolder);
                return true;
            }
            catch (Exception ex)
            {
                Common.LogException(ex.ToString());
                return false;
            }
        }

        /// <summary>Deletes the files and sub folders inside the folder; the folder itself stays.</summary>
        public static void ClearFolder(string strFolder)
        {
            if (string.IsNullOrEmpty(strFolder) || !Directory.Exists(strFolder))
                return;
            foreach (string file in Directory.GetFiles(strFolder))
            {
                try { File.Delete(file); }
                catch (Exception) { }
            }
            foreach (string dir in Directory.GetDirectories(strFolder))
            {
                try { Directory.Delete(dir, true); }
                catch (Exception) { }
            }
        }

        /// <summary>A new, unused file name in the temp folder (the file is not created).</summary>
        public static string GetTempFilePath()
        {
            CheckFolder(TempFolder);
            return TempFolder + Guid.NewGuid().ToString("N");
        }

        /// <summary>The cached icon file of an app, by its identifier and version.</summary>
        public static string GetAppIconPath(string identifier, string version)
        {
            CheckFolder(AppIconFolder);
            string name = string.IsNullOrEmpty(version) ? identifier : identifier + "_" + version;
            return AppIconFolder + Common.ReplaceWinIllegalName(name) + ".png";
        }

        /// <summary>The monitored music folder that holds the path, or a new folder info for it.</summary>
        public static FolderInfo GetFolder(string strFolder)
        {
            FolderInfo info = MusicDB.Instance().Get_MonitoredFolder(strFolder);
            if (info == null)
                info = FolderInfo.CreateOtherFolderInfo(strFolder);
            return info;
        }
    }
}
