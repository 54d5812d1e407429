using System.Data.Common;

namespace System.Data.SQLite3
{
    /// <summary>The provider's classes under the names the photo database code takes them by.</summary>
    public class SQLiteConnection : System.Data.SQLite.SQLiteConnection
    {
        public SQLiteConnection(string connectionString) : base(connectionString) { }

        public new SQLiteTransaction BeginTransaction()
        {
            return new SQLiteTransaction(base.BeginTransaction());
        }
    }

    /// <summary>A transaction of a connection, handing on to the provider's.</summary>
    public class SQLiteTransaction : DbTransaction
    {
        internal readonly System.Data.SQLite.SQLiteTransaction Inner;

        internal SQLiteTransaction(System.Data.SQLite.SQLiteTransaction inner)
        {
            Inner = inner;
        }

        protected override DbConnection DbConnection { get { return Inner.Connection; } }
        public override IsolationLevel IsolationLevel { get { return Inner.IsolationLevel; } }
        public override void Commit() { Inner.Commit(); }
        public override void Rollback() { Inner.Rollback(); }
    }

    public class SQLiteParameter : System.Data.SQLite.SQLiteParameter
    {
    }

    /// <summary>The database helpers of the photo database code.</summary>
    public static class SQLiteClass3
    {
        public static SQLiteConnection CreateConnectionFromFile(string dbFile)
        {
            SQLiteConnection connection = new SQLiteConnection("Data Source=" + dbFile);
            connection.Open();
            return connection;
        }

        public static DataTable ExecuteSQL(string sql, SQLiteConnection conn)
        {
            DataTable table = new DataTable();
            using (System.Data.SQLite.SQLiteDataReader reader = new System.Data.SQLite.SQLiteCommand(sql, conn).ExecuteReader())
            {
                table.Load(reader);
            }
            return table;
        }

        /// <summary>Runs the statements with their parameters in the transaction; on failure strError says why and -1 comes back.</summary>
        public static int ExecuteNoneQuery(string sql, SQLiteConnection conn, SQLiteParameter[] parameters, SQLiteTransaction tran, ref string strError)
        {
            try
            {
                System.Data.SQLite.SQLiteCommand command = new System.Data.SQLite.SQLiteCommand(sql, conn, tran == null ? null : tran.Inner);
                if (parameters != null) foreach (SQLiteParameter parameter in parameters) command.Parameters.Add(parameter);
                return command.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                strError = ex.Message;
                return -1;
            }
        }

        /// <summary>A text made safe inside a quoted SQL literal (quotes doubled).</summary>
        public static string ReplaceSqlStr(string text)
        {
            return text == null ? string.Empty : text.Replace("'", "''");
        }
    }
}
