using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SQLite;

namespace Welmero.CoreFoundation
{
    /// <summary>
    /// What the start's import of an earlier install's music database (quameVik CheckImport)
    /// reads from that file and writes into this one. The earlier file holds the same tables
    /// (MusicInfo, MonitoredFolder, FavoritePath); its favourite paths belong to no device.
    /// </summary>
    public partial class MusicDB
    {
        private static List<T> QueryOld<T>(SQLiteConnection conn, string sql, Func<IDataRecord, T> read)
        {
            List<T> list = new List<T>();
            using (SQLiteCommand cmd = new SQLiteCommand(sql, conn))
            using (SQLiteDataReader reader = cmd.ExecuteReader())
            {
                while (reader.Read())
                    list.Add(read(reader));
            }
            return list;
        }

        /// <summary>The songs of the earlier database.</summary>
        public List<MusicInfo> GetAll_MusicInfo_Old(SQLiteConnection conn)
        {
            return QueryOld(conn, "SELECT " + MusicColumns + " FROM MusicInfo ORDER BY ID", ReadMusic);
        }

        /// <summary>The music folders of the earlier database.</summary>
        public List<FolderInfo> GetAll_MonitoredFolder_Old(SQLiteConnection conn)
        {
            return QueryOld(conn, "SELECT MusicFolder, Category, MonitorState FROM MonitoredFolder ORDER BY MusicFolder", ReadFolder);
        }

        /// <summary>The favourite paths of the earlier database, each with whether it was added on a jailbroken device.</summary>
        public Dictionary<string, bool> Get_FavoritePath_Old(SQLiteConnection conn)
        {
            Dictionary<string, bool> dict = new Dictionary<string, bool>();
            foreach (KeyValuePair<string, bool> kv in QueryOld(conn, "SELECT Path, Jailbreak FROM FavoritePath",
                r => new KeyValuePair<string, bool>(Text(r, "Path"), Number(r, "Jailbreak") != 0)))
                dict[kv.Key] = kv.Value;
            return dict;
        }

        /// <summary>Adds the songs (or replaces the records of their files).</summary>
        public void Insert_MusicInfo(List<MusicInfo> infos)
        {
            foreach (MusicInfo info in infos ?? new List<MusicInfo>())
                Insert_MusicInfo(info);
        }

        /// <summary>Adds the earlier database's favourite paths, which belong to no device.</summary>
        public void Insert_FavoritePath_Old(Dictionary<string, bool> paths)
        {
            foreach (KeyValuePair<string, bool> kv in paths ?? new Dictionary<string, bool>())
                Insert_FavoritePath(string.Empty, kv.Value, kv.Key);
        }
    }
}
