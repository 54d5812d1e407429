using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SQLite;

namespace Welmero.CoreFoundation
{
    /// <summary>Files of the phone's own databases, read on the PC.</summary>
    public static class File3
    {
        /// <summary>
        /// The labels the phone keeps for its voice memos, by the memo's file name, from a copy
        /// of its recordings database; empty when the copy cannot be read.
        /// </summary>
        public static Dictionary<object, object> GetVoiceTypeFromDownload(string path)
        {
            Dictionary<object, object> labels = new Dictionary<object, object>();
            SQLiteConnection conn = null;
            try
            {
                conn = SQLiteClass.CreateConnectionFromFile(path);
                if (conn == null)
                    return labels;
                DataTable table = SQLiteClass.ExecuteSQL("select path, custom_label from recents where type=4", conn);
                if (table == null)
                    return labels;
                foreach (DataRow row in table.Rows)
                {
                    string file = Convert.ToString(row["path"]);
                    string label = row["custom_label"] == DBNull.Value ? string.Empty : Convert.ToString(row["custom_label"]);
                    if (!string.IsNullOrEmpty(file))
                        labels[System.IO.Path.GetFileName(file)] = label;
                }
            }
            catch (Exception ex)
            {
                Common.Log("GetVoiceTypeFromDownload: " + ex.Message);
            }
            finally
            {
                if (conn != null)
                    conn.Dispose();
            }
            return labels;
        }
    }
}
