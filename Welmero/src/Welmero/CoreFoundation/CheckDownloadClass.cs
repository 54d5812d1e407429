using System;
using System.Collections.Generic;
using System.Data.SQLite;
using System.Globalization;
using System.IO;
using System.Text;
using System.Web;

namespace Welmero.CoreFoundation
{
    /// <summary>
    /// The packages waiting to be installed on a device once their download ends (install
    /// tasks), kept in a SQLite file of the user's program data.
    /// </summary>
    public partial class MultiThreadDownloadDB
    {
        private static MultiThreadDownloadDB sInstance;
        private static readonly object InstanceLock = new object();
        private readonly object mLock = new object();
        private readonly SQLiteConnection mConn;

        private MultiThreadDownloadDB(string dbFile)
        {
            mConn = SQLiteClass.CreateConnectionFromFile(dbFile);
            SQLiteClass.ExecuteNoneQuery("CREATE TABLE IF NOT EXISTS InstallTask (FilePath TEXT COLLATE NOCASE, DeviceId TEXT, PRIMARY KEY (FilePath, DeviceId))", mConn);
        }

        public static MultiThreadDownloadDB GetInstance()
        {
            lock (InstanceLock)
            {
                if (sInstance == null)
                    sInstance = new MultiThreadDownloadDB(Path.Combine(Folder.AppDataFolder, "Download.db"));
                return sInstance;
            }
        }

        private int Execute(string sql, params object[] args)
        {
            lock (mLock)
            {
                using (SQLiteCommand cmd = new SQLiteCommand(sql, mConn))
                {
                    for (int i = 0; i < args.Length; i++)
                        cmd.Parameters.AddWithValue("@p" + i, args[i] ?? DBNull.Value);
                    return cmd.ExecuteNonQuery();
                }
            }
        }

        /// <summary>Notes that the package the download writes is to be installed on the device.</summary>
        public void Insert_InstallTask(string filePath, string deviceId)
        {
            if (string.IsNullOrEmpty(filePath) || string.IsNullOrEmpty(deviceId))
                return;
            Execute("INSERT OR IGNORE INTO InstallTask (FilePath, DeviceId) VALUES (@p0, @p1)", filePath, deviceId);
        }

        /// <summary>The devices the package is to be installed on.</summary>
        public List<string> Get_InstallTask_PhoneIdentifier_ByFilePath(string filePath)
        {
            List<string> list = new List<string>();
            lock (mLock)
            {
                using (SQLiteCommand cmd = new SQLiteCommand("SELECT DeviceId FROM InstallTask WHERE FilePath = @p0", mConn))
                {
                    cmd.Parameters.AddWithValue("@p0", filePath ?? string.Empty);
                    using (SQLiteDataReader r = cmd.ExecuteReader())
                    {
                        while (r.Read())
                            list.Add(Convert.ToString(r[0], CultureInfo.InvariantCulture));
                    }
                }
            }
            return list;
        }

        public void Delete_InstallTask(string filePath, string deviceId)
        {
            Execute("DELETE FROM InstallTask WHERE FilePath = @p0 AND DeviceId = @p1", filePath, deviceId);
        }

        /// <summary>Another name of <see cref="Delete_InstallTask"/>.</summary>
        public void Remove_InstallTask(string filePath, string deviceId)
        {
            Delete_InstallTask(filePath, deviceId);
        }

        /// <summary>Whether the download manager holds a task for the app.</summary>
        public bool IsExists(string identifier)
        {
            if (string.IsNullOrEmpty(identifier))
                return false;
            return MultiThreadDownload.Instance().GetItems(ResourceClass.All, ResourceType.All, TaskState.All, TaskSource.All, identifier).Count > 0;
        }
    }

    /// <summary>Makes download tasks of the addresses the program's pages and update lists give.</summary>
    public static class CheckDownloadClass
    {
        /// <summary>
        /// Hands the task to the download manager; with a device, the package is noted to be
        /// installed on it when the download ends.
        /// </summary>
        public static MultiThreadDownloadItem NewTask(bool isUpdate, MultiThreadDownload downloader, MultiThreadDownloadItemInfo info, string deviceId)
        {
            if (downloader == null || info == null)
                return null;
            info.IsUpdate = isUpdate;
            if (!string.IsNullOrEmpty(deviceId))
            {
                info.DeviceId = deviceId;
                MultiThreadDownloadDB.GetInstance().Insert_InstallTask(info.FilePath, deviceId);
            }
            return downloader.NewTask(info);
        }

        private static string NameFromUrl(string url, string name)
        {
            string file = string.Empty;
            try
            {
                file = HttpUtility.UrlDecode(Path.GetFileName(new Uri(url).AbsolutePath));
            }
            catch (UriFormatException)
            {
            }
            if (!string.IsNullOrEmpty(file) && Path.HasExtension(file))
                return Common.ReplaceWinIllegalName(file);
            string baseName = string.IsNullOrEmpty(name) ? (string.IsNullOrEmpty(file) ? Common.GenerateGuid() : file) : name;
            return Common.ReplaceWinIllegalName(baseName) + ".ipa";
        }

        /// <summary>
        /// A task for a package's download address: the app's identifier, version and name,
        /// whether it is an older version (<paramref name="isBackInfo"/>), the server's id of
        /// the address, the page or share address it came from, its referrer and cookies, into
        /// the software folder.
        /// </summary>
        public static MultiThreadDownloadItemInfo GetNewDownloadInfo(string url, string identifier, string version, string name, bool isBackInfo, string urlId,
            string iconUrl, string sourceUrl, string referrer, List<KeyValuePair<string, string>> cookies, bool isFamilySharing, TaskSource source)
        {
            MultiThreadDownloadItemInfo info = new MultiThreadDownloadItemInfo();
            info.Url = url;
            info.Identifier = identifier ?? string.Empty;
            info.Version = version ?? string.Empty;
            info.Title = string.IsNullOrEmpty(name) ? null : name;
            info.Name = NameFromUrl(url, string.IsNullOrEmpty(name) ? identifier : name + (string.IsNullOrEmpty(version) ? string.Empty : "_" + version));
            info.UrlId = urlId ?? string.Empty;
            info.IconPath = iconUrl;
            info.SourceUrl = string.IsNullOrEmpty(sourceUrl) ? url : sourceUrl;
            info.ReferenceUrl = referrer;
            if (cookies != null && cookies.Count > 0)
            {
                StringBuilder sb = new StringBuilder();
                foreach (KeyValuePair<string, string> c in cookies)
                {
                    if (sb.Length > 0)
                        sb.Append("; ");
                    sb.Append(c.Key).Append('=').Append(c.Value);
                }
                info.Cookie = sb.ToString();
            }
            info.Class = ResourceClass.Software;
            info.Type = ResourceType.App;
            info.Source = source;
            info.SavePath = IniSettingCommon.GetDownloadSoftFolder();
            return info;
        }

        public static MultiThreadDownloadItemInfo GetNewDownloadInfo(string url, string identifier, string version, string name, bool isBackInfo, string urlId, string sourceUrl = "")
        {
            return GetNewDownloadInfo(url, identifier, version, name, isBackInfo, urlId, string.Empty, sourceUrl, string.Empty, null, false, TaskSource.Web);
        }

        /// <summary>A task for an update of the package.</summary>
        public static MultiThreadDownloadItemInfo GetNewDownloadInfo(string url, bool isBackInfo, string urlId, PackageInfo package)
        {
            MultiThreadDownloadItemInfo info = package == null
                ? GetNewDownloadInfo(url, string.Empty, string.Empty, string.Empty, isBackInfo, urlId)
                : GetNewDownloadInfo(url, package.Identifier, package.Version, package.Name, isBackInfo, urlId, package.AppIconUrl, url, string.Empty, null, false, TaskSource.Web);
            if (package != null)
                info.ItemId = package.ItemId;
            return info;
        }

        /// <summary>A task for an address a share page resolved.</summary>
        public static MultiThreadDownloadItemInfo GetNewDownloadInfo(string url, bool isBackInfo, string urlId, string identifier, string sourceUrl, bool isUpdate)
        {
            MultiThreadDownloadItemInfo info = GetNewDownloadInfo(url, identifier, string.Empty, string.Empty, isBackInfo, urlId, sourceUrl);
            info.IsUpdate = isUpdate;
            return info;
        }

        /// <summary>The text an interface address answers ("" when it cannot be had).</summary>
        public static string GetContentFromInterface(string url)
        {
            return Http.Get(url, Encoding.UTF8, 20000).Trim();
        }

        /// <summary>The download address an interface address answers: the answer itself, or its "q" value.</summary>
        public static string GetUrlFromInterface(string url)
        {
            string content = GetContentFromInterface(url);
            if (content.StartsWith("http://", StringComparison.OrdinalIgnoreCase) || content.StartsWith("https://", StringComparison.OrdinalIgnoreCase))
                return content;
            return Utility.GetParamValueFromQuery("q", content, "&", true);
        }
    }
}
