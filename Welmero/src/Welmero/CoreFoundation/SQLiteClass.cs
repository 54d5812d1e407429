using System.Data;
using System.Data.SQLite;
using System.IO;

namespace Welmero.CoreFoundation
{
    /// <summary>Plain access to SQLite database files (the phone's databases copied to the computer, the library files made for it).</summary>
    public static class SQLiteClass
    {
        /// <summary>An open connection to the database file (made empty when it does not exist).</summary>
        public static SQLiteConnection CreateConnectionFromFile(string dbFile)
        {
            string dir = Path.GetDirectoryName(Path.GetFullPath(dbFile));
            if (!Directory.Exists(dir))
                Directory.CreateDirectory(dir);
            SQLiteConnection conn = new SQLiteConnection("Data Source=" + dbFile + ";Version=3;");
            conn.Open();
            return conn;
        }

        /// <summary>Runs the statements; the number of rows they changed.</summary>
        public static int ExecuteNoneQuery(string sql, SQLiteConnection conn)
        {
            using (SQLiteCommand cmd = new SQLiteCommand(sql, conn))
                return cmd.ExecuteNonQuery();
        }

        /// <summary>The rows the query gives.</summary>
        public static DataTable ExecuteSQL(string sql, SQLiteConnection conn)
        {
            DataTable table = new DataTable();
            using (SQLiteCommand cmd = new SQLiteCommand(sql, conn))
            using (SQLiteDataReader reader = cmd.ExecuteReader())
                table.Load(reader);
            return table;
        }
    }
}
