using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SQLite;
using System.Globalization;

namespace Welmero.CoreFoundation
{
    /// <summary>
    /// The start's import of an earlier install's download database (quameVik CheckImport): that
    /// file kept the download tasks in a table Task (one row a task: Url, Name, SaveFolder, Type,
    /// Class, Identifier, Version, ResourceSize, IsUpdate); this version keeps them in the download
    /// manager's own list, so imported tasks are handed to it.
    /// </summary>
    public partial class MultiThreadDownloadDB
    {
        /// <summary>The download tasks of the earlier database (none when it has no task table).</summary>
        public List<MultiThreadDownloadItemInfo> GetAll_Task_Old(SQLiteConnection conn)
        {
            List<MultiThreadDownloadItemInfo> list = new List<MultiThreadDownloadItemInfo>();
            using (SQLiteCommand check = new SQLiteCommand("SELECT COUNT(*) FROM sqlite_master WHERE type = 'table' AND name = 'Task'", conn))
            {
                if (Convert.ToInt64(check.ExecuteScalar(), CultureInfo.InvariantCulture) == 0)
                    return list;
            }
            using (SQLiteCommand cmd = new SQLiteCommand("SELECT * FROM Task", conn))
            using (SQLiteDataReader r = cmd.ExecuteReader())
            {
                while (r.Read())
                {
                    MultiThreadDownloadItemInfo info = new MultiThreadDownloadItemInfo();
                    info.Url = OldText(r, "Url");
                    info.Name = OldText(r, "Name");
                    info.SaveFolder = OldText(r, "SaveFolder");
                    info.Identifier = OldText(r, "Identifier");
                    info.Version = OldText(r, "Version");
                    info.Type = (ResourceType)OldNumber(r, "Type");
                    info.Class = (ResourceClass)OldNumber(r, "Class");
                    info.ResourceSize = OldNumber(r, "ResourceSize");
                    info.IsUpdate = OldNumber(r, "IsUpdate") != 0;
                    if (!string.IsNullOrEmpty(info.Url))
                        list.Add(info);
                }
            }
            return list;
        }

        /// <summary>Hands the tasks to the download manager (a task it holds already goes on as it is).</summary>
        public void Insert_Task(List<MultiThreadDownloadItemInfo> infos)
        {
            MultiThreadDownload downloader = MultiThreadDownload.Instance();
            foreach (MultiThreadDownloadItemInfo info in infos ?? new List<MultiThreadDownloadItemInfo>())
                downloader.NewTask(info);
        }

        private static int OldOrdinal(IDataRecord r, string name)
        {
            for (int i = 0; i < r.FieldCount; i++)
                if (string.Equals(r.GetName(i), name, StringComparison.OrdinalIgnoreCase))
                    return i;
            return -1;
        }

        private static string OldText(IDataRecord r, string name)
        {
            int i = OldOrdinal(r, name);
            return i < 0 || r.IsDBNull(i) ? string.Empty : Convert.ToString(r.GetValue(i), CultureInfo.InvariantCulture);
        }

        private static long OldNumber(IDataRecord r, string name)
        {
            int i = OldOrdinal(r, name);
            long v;
            return i < 0 || r.IsDBNull(i) || !long.TryParse(Convert.ToString(r.GetValue(i), CultureInfo.InvariantCulture), out v) ? 0 : v;
        }
    }
}
