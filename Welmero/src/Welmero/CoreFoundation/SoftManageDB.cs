using System;
using System.Collections.Generic;
using System.Data.SQLite;
using System.Globalization;
using System.IO;
using System.Reflection;
using System.Text;

namespace Welmero.CoreFoundation
{
    /// <summary>
    /// The database of the local software library (a SQLite file of the user's program data): the
    /// packages found on this computer with what was read from them, the app store ids and
    /// genres learned, the favourites and the devices seen.
    /// </summary>
    public partial class SoftManageDB
    {
        /// <summary>Stored for a value that could not be read from a package (it is read again).</summary>
        public const string NOVALUE = "#NOVALUE#";

        /// <summary>The language the genre names are wanted in.</summary>
        public enum LanguageType
        {
            EN = 0,
            CN = 1,
            TW = 2
        }

        /// <summary>State of a stored package that is no longer listed (PackageInfo's states are 0 and up).</summary>
        private const int StateUninstalled = 100;
        private const int StateUserRemove = 101;

        private static SoftManageDB sInstance;
        private static readonly object InstanceLock = new object();

        private readonly object mLock = new object();
        private readonly SQLiteConnection mConn;

        /// <summary>What is kept of a package: its plain public values that can be set again.</summary>
        private static readonly PropertyInfo[] Stored = Array.FindAll(typeof(PackageInfo).GetProperties(BindingFlags.Public | BindingFlags.Instance),
            p => p.CanRead && p.CanWrite && p.GetIndexParameters().Length == 0 && p.GetSetMethod() != null &&
                 (p.PropertyType == typeof(string) || p.PropertyType == typeof(long) || p.PropertyType == typeof(int) || p.PropertyType == typeof(bool) ||
                  p.PropertyType == typeof(DateTime) || p.PropertyType.IsEnum));

        private SoftManageDB(string dbFile)
        {
            mConn = SQLiteClass.CreateConnectionFromFile(dbFile);
            SQLiteClass.ExecuteNoneQuery(
                "CREATE TABLE IF NOT EXISTS SoftInfo (PackagePath TEXT PRIMARY KEY COLLATE NOCASE, Identifier TEXT, State INTEGER, Data TEXT);" +
                "CREATE TABLE IF NOT EXISTS SkuItem (Identifier TEXT PRIMARY KEY, ItemId TEXT, GenreId TEXT);" +
                "CREATE TABLE IF NOT EXISTS Genre (GenreId TEXT, Lang INTEGER, Name TEXT, PRIMARY KEY (GenreId, Lang));" +
                "CREATE TABLE IF NOT EXISTS Favourite (PackagePath TEXT PRIMARY KEY COLLATE NOCASE, Identifier TEXT);" +
                "CREATE TABLE IF NOT EXISTS DeviceId (Id TEXT PRIMARY KEY, FirstSeen TEXT)", mConn);
        }

        public static SoftManageDB GetInstance()
        {
            lock (InstanceLock)
            {
                if (sInstance == null)
                    sInstance = new SoftManageDB(Path.Combine(Folder.AppDataFolder, "Soft.db"));
                return sInstance;
            }
        }

        #region Plumbing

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

        private List<string[]> Rows(string sql, params object[] args)
        {
            List<string[]> rows = new List<string[]>();
            lock (mLock)
            {
                using (SQLiteCommand cmd = new SQLiteCommand(sql, mConn))
                {
                    for (int i = 0; i < args.Length; i++)
                        cmd.Parameters.AddWithValue("@p" + i, args[i] ?? DBNull.Value);
                    using (SQLiteDataReader r = cmd.ExecuteReader())
                    {
                        while (r.Read())
                        {
                            string[] row = new string[r.FieldCount];
                            for (int c = 0; c < row.Length; c++)
                                row[c] = r.IsDBNull(c) ? string.Empty : Convert.ToString(r.GetValue(c), CultureInfo.InvariantCulture);
                            rows.Add(row);
                        }
                    }
                }
            }
            return rows;
        }

        private static string Encode(PackageInfo info)
        {
            StringBuilder sb = new StringBuilder();
            foreach (PropertyInfo p in Stored)
            {
                object v = p.GetValue(info, null);
                if (v == null)
                    continue;
                string text = v is DateTime ? ((DateTime)v).ToString("o", CultureInfo.InvariantCulture) : Convert.ToString(v, CultureInfo.InvariantCulture);
                sb.Append(p.Name).Append('=').Append(Uri.EscapeDataString(text)).Append('\n');
            }
            return sb.ToString();
        }

        private static PackageInfo Decode(string data)
        {
            PackageInfo info = new PackageInfo();
            foreach (string line in (data ?? string.Empty).Split('\n'))
            {
                int eq = line.IndexOf('=');
                if (eq <= 0)
                    continue;
                PropertyInfo p = Array.Find(Stored, x => x.Name == line.Substring(0, eq));
                if (p == null)
                    continue;
                string text = Uri.UnescapeDataString(line.Substring(eq + 1));
                try
                {
                    object value;
                    if (p.PropertyType == typeof(string))
                        value = text;
                    else if (p.PropertyType.IsEnum)
                        value = Enum.Parse(p.PropertyType, text);
                    else if (p.PropertyType == typeof(DateTime))
                        value = DateTime.Parse(text, CultureInfo.InvariantCulture, DateTimeStyles.RoundtripKind);
                    else
                        value = Convert.ChangeType(text, p.PropertyType, CultureInfo.InvariantCulture);
                    p.SetValue(info, value, null);
                }
                catch (Exception)
                {
                    // A value of an older form is left at its default; the package is read again.
                }
            }
            return info;
        }

        private static string Key(string path)
        {
            return (path ?? string.Empty).ToLowerInvariant();
        }

        #endregion

        #region Packages

        /// <summary>The stored packages that are listed, by path in lower case.</summary>
        public Dictionary<string, PackageInfo> Get_AllSoft_info()
        {
            return Load("SELECT PackagePath, Data FROM SoftInfo WHERE State < @p0", StateUninstalled);
        }

        /// <summary>
        /// The stored packages that are listed and in one of the states (a combination of
        /// SoftWatchState flags; Normal, being 0, always counts), by path in lower case.
        /// </summary>
        public Dictionary<string, PackageInfo> Get_AllSoft_info(SoftWatchState states)
        {
            Dictionary<string, PackageInfo> result = new Dictionary<string, PackageInfo>();
            foreach (KeyValuePair<string, PackageInfo> kv in Get_AllSoft_info())
            {
                int s = Convert.ToInt32(kv.Value.SoftWatchState, CultureInfo.InvariantCulture);
                if (s == 0 || (s & Convert.ToInt32(states, CultureInfo.InvariantCulture)) != 0)
                    result[kv.Key] = kv.Value;
            }
            return result;
        }

        private Dictionary<string, PackageInfo> Load(string sql, params object[] args)
        {
            Dictionary<string, PackageInfo> dict = new Dictionary<string, PackageInfo>();
            foreach (string[] row in Rows(sql, args))
            {
                PackageInfo info = Decode(row[1]);
                info.PackagePath = row[0];
                dict[Key(row[0])] = info;
            }
            return dict;
        }

        public void Insert_soft_info(List<PackageInfo> packages)
        {
            Update_soft_info(packages);
        }

        /// <summary>Stores the packages (replacing what was stored for their paths) and the genres they name.</summary>
        public void Update_soft_info(List<PackageInfo> packages)
        {
            foreach (PackageInfo p in packages ?? new List<PackageInfo>())
            {
                if (p == null || string.IsNullOrEmpty(p.PackagePath))
                    continue;
                Execute("INSERT OR REPLACE INTO SoftInfo (PackagePath, Identifier, State, Data) VALUES (@p0, @p1, @p2, @p3)",
                    p.PackagePath, p.Identifier, Convert.ToInt32(p.SoftWatchState, CultureInfo.InvariantCulture), Encode(p));
                if (!string.IsNullOrEmpty(p.GenreId) && !string.IsNullOrEmpty(p.Genre))
                    Execute("INSERT OR IGNORE INTO Genre (GenreId, Lang, Name) VALUES (@p0, @p1, @p2)", p.GenreId, (int)LanguageType.EN, p.Genre);
            }
        }

        /// <summary>
        /// Sets the state of the packages of the paths: a package the user removed from the list
        /// (the name of <paramref name="state"/> says so) stays away when its folder is read
        /// again; one that is gone is simply no longer listed.
        /// </summary>
        public void Update_SoftInfo_Status(SoftWatchState state, List<string> paths)
        {
            string name = state.ToString();
            int value = name == "UserRemove" ? StateUserRemove : name == "Uninstalled" ? StateUninstalled : Convert.ToInt32(state, CultureInfo.InvariantCulture);
            foreach (string path in paths ?? new List<string>())
                Execute("UPDATE SoftInfo SET State = @p1 WHERE PackagePath = @p0", path, value);
        }

        /// <summary>The paths of the packages the user removed from the list.</summary>
        public List<string> Get_UserRemoveSoft_FilePaths()
        {
            List<string> list = new List<string>();
            foreach (string[] row in Rows("SELECT PackagePath FROM SoftInfo WHERE State = @p0", StateUserRemove))
                list.Add(row[0]);
            return list;
        }

        #endregion

        #region Store ids and genres

        /// <summary>The app store ids known, by app identifier.</summary>
        public Dictionary<string, string> Get_SKU_ITEM()
        {
            Dictionary<string, string> dict = new Dictionary<string, string>();
            foreach (string[] row in Rows("SELECT Identifier, ItemId FROM SkuItem"))
                dict[row[0]] = row[1];
            return dict;
        }

        public void Insert_SKU_ITEM(Dictionary<string, string> items)
        {
            foreach (KeyValuePair<string, string> kv in items ?? new Dictionary<string, string>())
                Execute("INSERT OR REPLACE INTO SkuItem (Identifier, ItemId, GenreId) VALUES (@p0, @p1, COALESCE((SELECT GenreId FROM SkuItem WHERE Identifier = @p0), ''))", kv.Key, kv.Value);
        }

        /// <summary>Stores an app's store id and genre (the genre's name under the language in use).</summary>
        public void Insert_SKU_ITEM(string identifier, string itemId, string genreId, string genre)
        {
            Execute("INSERT OR REPLACE INTO SkuItem (Identifier, ItemId, GenreId) VALUES (@p0, @p1, @p2)", identifier, itemId, genreId);
            if (!string.IsNullOrEmpty(genreId) && !string.IsNullOrEmpty(genre))
                Execute("INSERT OR REPLACE INTO Genre (GenreId, Lang, Name) VALUES (@p0, @p1, @p2)", genreId, (int)CurrentLanguageType(), genre);
        }

        /// <summary>What is known of the app in the store (its id and genre); null when nothing is.</summary>
        public PackageInfo SearchSKU(string identifier)
        {
            List<string[]> rows = Rows("SELECT Identifier, ItemId, GenreId FROM SkuItem WHERE Identifier = @p0", identifier);
            if (rows.Count == 0)
                return null;
            PackageInfo info = new PackageInfo();
            info.Identifier = rows[0][0];
            info.ItemId = rows[0][1];
            info.GenreId = rows[0][2];
            info.Genre = Get_GenreText_by_GenreId(info.GenreId, LanguageInterface.Instance().CurrentLanguage);
            return info;
        }

        private static LanguageType ToLanguageType(LangInfo lang)
        {
            string name = lang == null ? string.Empty : (lang.LangName ?? string.Empty).ToLowerInvariant();
            if (name == "zh-tw" || name == "zh-hk" || name.StartsWith("zh-hant"))
                return LanguageType.TW;
            if (name.StartsWith("zh"))
                return LanguageType.CN;
            return LanguageType.EN;
        }

        private static LanguageType CurrentLanguageType()
        {
            return ToLanguageType(LanguageInterface.Instance().CurrentLanguage);
        }

        /// <summary>The genres known, id to name, in the language (else in English).</summary>
        public Dictionary<string, string> Get_AllGenreType(LangInfo lang)
        {
            Dictionary<string, string> dict = new Dictionary<string, string>();
            LanguageType wanted = ToLanguageType(lang);
            foreach (string[] row in Rows("SELECT GenreId, Lang, Name FROM Genre ORDER BY GenreId"))
            {
                bool inWanted = row[1] == ((int)wanted).ToString(CultureInfo.InvariantCulture);
                if (inWanted || !dict.ContainsKey(row[0]))
                    dict[row[0]] = row[2];
            }
            return dict;
        }

        public string Get_GenreText_by_GenreId(string genreId, LangInfo lang)
        {
            string name;
            return !string.IsNullOrEmpty(genreId) && Get_AllGenreType(lang).TryGetValue(genreId, out name) ? name : string.Empty;
        }

        #endregion

        #region Favourites and devices

        public void Add2Favourite(List<PackageInfo> packages)
        {
            foreach (PackageInfo p in packages ?? new List<PackageInfo>())
                Execute("INSERT OR REPLACE INTO Favourite (PackagePath, Identifier) VALUES (@p0, @p1)", p.PackagePath, p.Identifier);
        }

        public void RemoveFromFavourite(List<PackageInfo> packages)
        {
            foreach (PackageInfo p in packages ?? new List<PackageInfo>())
                Execute("DELETE FROM Favourite WHERE PackagePath = @p0", p.PackagePath);
        }

        public List<string> GetAllFavouritePaths()
        {
            List<string> list = new List<string>();
            foreach (string[] row in Rows("SELECT PackagePath FROM Favourite"))
                list.Add(row[0]);
            return list;
        }

        public List<string> GetAllFavouriteIdentifier()
        {
            List<string> list = new List<string>();
            foreach (string[] row in Rows("SELECT DISTINCT Identifier FROM Favourite"))
                list.Add(row[0]);
            return list;
        }

        /// <summary>Notes a device that was connected.</summary>
        public void Insert_DeviceID(string deviceId)
        {
            if (!string.IsNullOrEmpty(deviceId))
                Execute("INSERT OR IGNORE INTO DeviceId (Id, FirstSeen) VALUES (@p0, @p1)", deviceId, DateTime.Now.ToString("o", CultureInfo.InvariantCulture));
        }

        #endregion
    }
}
