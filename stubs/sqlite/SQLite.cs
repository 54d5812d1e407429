// Stand-in for the System.Data.SQLite ADO.NET provider (System.Data.SQLite.dll with its native
// SQLite.Interop), whose NuGet builds carry no native part that runs under Mono on Linux Arm.
// The classes keep the System.Data.SQLite names and hand every call on to Mono's own provider,
// Mono.Data.Sqlite (Debian package libmono-sqlite4.0-cil, which uses the system libsqlite3.so.0
// on any architecture). The source is compiled into Welmero.dll, so quameVik sees it through
// its reference to Welmero.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using Inner = Mono.Data.Sqlite;

namespace System.Data.SQLite
{
    public class SQLiteException : DbException
    {
        public SQLiteException() { }
        public SQLiteException(string message) : base(message) { }
        public SQLiteException(string message, Exception inner) : base(message, inner) { }

        internal static Exception Wrap(Exception e)
        {
            return e is Inner.SqliteException ? new SQLiteException(e.Message, e) : e;
        }
    }

    public class SQLiteConnection : DbConnection, ICloneable
    {
        internal readonly Inner.SqliteConnection Inner;

        public SQLiteConnection() { Inner = new Inner.SqliteConnection(); }
        public SQLiteConnection(string connectionString) { Inner = new Inner.SqliteConnection(connectionString); }

        public static void CreateFile(string databaseFileName) { Mono.Data.Sqlite.SqliteConnection.CreateFile(databaseFileName); }

        public override string ConnectionString { get { return Inner.ConnectionString; } set { Inner.ConnectionString = value; } }
        public override string Database { get { return Inner.Database; } }
        public override string DataSource { get { return Inner.DataSource; } }
        public override string ServerVersion { get { return Inner.ServerVersion; } }
        public override ConnectionState State { get { return Inner.State; } }

        public override void Open()
        {
            try { Inner.Open(); }
            catch (Exception e) { throw SQLiteException.Wrap(e); }
            OnStateChange(new StateChangeEventArgs(ConnectionState.Closed, ConnectionState.Open));
        }

        public override void Close()
        {
            ConnectionState old = Inner.State;
            Inner.Close();
            if (old != ConnectionState.Closed)
                OnStateChange(new StateChangeEventArgs(old, ConnectionState.Closed));
        }

        public override void ChangeDatabase(string databaseName) { Inner.ChangeDatabase(databaseName); }
        public void ChangePassword(string newPassword) { Inner.ChangePassword(newPassword); }
        public void SetPassword(string databasePassword) { Inner.SetPassword(databasePassword); }
        public override DataTable GetSchema() { return Inner.GetSchema(); }
        public override DataTable GetSchema(string collectionName) { return Inner.GetSchema(collectionName); }

        public new SQLiteTransaction BeginTransaction() { return BeginTransaction(IsolationLevel.Serializable); }
        public new SQLiteTransaction BeginTransaction(IsolationLevel isolationLevel)
        {
            try { return new SQLiteTransaction(this, Inner.BeginTransaction(isolationLevel)); }
            catch (Exception e) { throw SQLiteException.Wrap(e); }
        }
        protected override DbTransaction BeginDbTransaction(IsolationLevel isolationLevel) { return BeginTransaction(isolationLevel); }

        public new SQLiteCommand CreateCommand() { return new SQLiteCommand(null, this); }
        protected override DbCommand CreateDbCommand() { return CreateCommand(); }

        public object Clone() { return new SQLiteConnection(ConnectionString); }

        protected override void Dispose(bool disposing)
        {
            if (disposing) Inner.Dispose();
            base.Dispose(disposing);
        }
    }

    public class SQLiteTransaction : DbTransaction
    {
        private readonly SQLiteConnection _connection;
        internal readonly Inner.SqliteTransaction Inner;

        internal SQLiteTransaction(SQLiteConnection connection, Inner.SqliteTransaction inner)
        {
            _connection = connection;
            Inner = inner;
        }

        public new SQLiteConnection Connection { get { return _connection; } }
        protected override DbConnection DbConnection { get { return _connection; } }
        public override IsolationLevel IsolationLevel { get { return Inner.IsolationLevel; } }
        public override void Commit() { Inner.Commit(); }
        public override void Rollback() { Inner.Rollback(); }

        protected override void Dispose(bool disposing)
        {
            if (disposing) Inner.Dispose();
            base.Dispose(disposing);
        }
    }

    public class SQLiteParameter : DbParameter, ICloneable
    {
        private string _name;
        private object _value;
        private DbType _dbType = DbType.Object;
        private bool _typeSet;
        private ParameterDirection _direction = ParameterDirection.Input;
        private int _size;
        private string _sourceColumn;
        private bool _sourceColumnNullMapping;
        private DataRowVersion _sourceVersion = DataRowVersion.Current;

        public SQLiteParameter() { }
        public SQLiteParameter(string parameterName) { _name = parameterName; }
        public SQLiteParameter(string parameterName, object value) { _name = parameterName; _value = value; }
        public SQLiteParameter(DbType dbType) { DbType = dbType; }
        public SQLiteParameter(DbType dbType, object value) { DbType = dbType; _value = value; }
        public SQLiteParameter(string parameterName, DbType dbType) { _name = parameterName; DbType = dbType; }
        public SQLiteParameter(string parameterName, DbType dbType, int size) : this(parameterName, dbType) { _size = size; }
        public SQLiteParameter(string parameterName, DbType dbType, int size, string sourceColumn) : this(parameterName, dbType, size) { _sourceColumn = sourceColumn; }
        public SQLiteParameter(string parameterName, DbType dbType, string sourceColumn) : this(parameterName, dbType) { _sourceColumn = sourceColumn; }

        public override DbType DbType { get { return _dbType; } set { _dbType = value; _typeSet = true; } }
        public override ParameterDirection Direction { get { return _direction; } set { _direction = value; } }
        public override bool IsNullable { get; set; }
        public override string ParameterName { get { return _name; } set { _name = value; } }
        public override int Size { get { return _size; } set { _size = value; } }
        public override string SourceColumn { get { return _sourceColumn; } set { _sourceColumn = value; } }
        public override bool SourceColumnNullMapping { get { return _sourceColumnNullMapping; } set { _sourceColumnNullMapping = value; } }
        public override DataRowVersion SourceVersion { get { return _sourceVersion; } set { _sourceVersion = value; } }
        public override object Value { get { return _value; } set { _value = value; } }
        public override void ResetDbType() { _dbType = DbType.Object; _typeSet = false; }

        public object Clone()
        {
            return MemberwiseClone();
        }

        internal Inner.SqliteParameter ToInner()
        {
            Inner.SqliteParameter p = new Inner.SqliteParameter();
            p.ParameterName = _name;
            if (_typeSet) p.DbType = _dbType;
            p.Direction = _direction;
            p.Size = _size;
            p.Value = _value ?? DBNull.Value;
            return p;
        }
    }

    public class SQLiteParameterCollection : DbParameterCollection
    {
        private readonly List<SQLiteParameter> _items = new List<SQLiteParameter>();

        public int Add(SQLiteParameter parameter) { _items.Add(parameter); return _items.Count - 1; }
        public override int Add(object value) { return Add((SQLiteParameter)value); }
        public SQLiteParameter Add(string parameterName, DbType parameterType)
        {
            SQLiteParameter p = new SQLiteParameter(parameterName, parameterType);
            Add(p);
            return p;
        }
        public SQLiteParameter AddWithValue(string parameterName, object value)
        {
            SQLiteParameter p = new SQLiteParameter(parameterName, value);
            Add(p);
            return p;
        }
        public void AddRange(SQLiteParameter[] values) { foreach (SQLiteParameter p in values) Add(p); }
        public override void AddRange(Array values) { foreach (object p in values) Add(p); }

        public new SQLiteParameter this[int index] { get { return _items[index]; } set { _items[index] = value; } }
        public new SQLiteParameter this[string parameterName]
        {
            get { int i = IndexOf(parameterName); return i < 0 ? null : _items[i]; }
            set { int i = IndexOf(parameterName); if (i < 0) Add(value); else _items[i] = value; }
        }

        public override int Count { get { return _items.Count; } }
        public override object SyncRoot { get { return ((ICollection)_items).SyncRoot; } }
        public override void Clear() { _items.Clear(); }
        public override bool Contains(object value) { return _items.Contains(value as SQLiteParameter); }
        public override bool Contains(string value) { return IndexOf(value) >= 0; }
        public override void CopyTo(Array array, int index) { ((ICollection)_items).CopyTo(array, index); }
        public override IEnumerator GetEnumerator() { return _items.GetEnumerator(); }
        public override int IndexOf(object value) { return _items.IndexOf(value as SQLiteParameter); }
        public override int IndexOf(string parameterName)
        {
            for (int i = 0; i < _items.Count; i++)
                if (string.Equals(_items[i].ParameterName, parameterName, StringComparison.OrdinalIgnoreCase))
                    return i;
            return -1;
        }
        public override void Insert(int index, object value) { _items.Insert(index, (SQLiteParameter)value); }
        public override void Remove(object value) { _items.Remove(value as SQLiteParameter); }
        public override void RemoveAt(int index) { _items.RemoveAt(index); }
        public override void RemoveAt(string parameterName) { int i = IndexOf(parameterName); if (i >= 0) _items.RemoveAt(i); }
        protected override DbParameter GetParameter(int index) { return _items[index]; }
        protected override DbParameter GetParameter(string parameterName) { return this[parameterName]; }
        protected override void SetParameter(int index, DbParameter value) { _items[index] = (SQLiteParameter)value; }
        protected override void SetParameter(string parameterName, DbParameter value) { this[parameterName] = (SQLiteParameter)value; }
    }

    public class SQLiteCommand : DbCommand, ICloneable
    {
        private string _commandText;
        private SQLiteConnection _connection;
        private SQLiteTransaction _transaction;
        private readonly SQLiteParameterCollection _parameters = new SQLiteParameterCollection();
        private int _timeout = 30;

        public SQLiteCommand() { }
        public SQLiteCommand(string commandText) { _commandText = commandText; }
        public SQLiteCommand(SQLiteConnection connection) { _connection = connection; }
        public SQLiteCommand(string commandText, SQLiteConnection connection) { _commandText = commandText; _connection = connection; }
        public SQLiteCommand(string commandText, SQLiteConnection connection, SQLiteTransaction transaction) : this(commandText, connection) { _transaction = transaction; }

        public override string CommandText { get { return _commandText; } set { _commandText = value; } }
        public override int CommandTimeout { get { return _timeout; } set { _timeout = value; } }
        public override CommandType CommandType { get; set; } = CommandType.Text;
        public override bool DesignTimeVisible { get; set; }
        public override UpdateRowSource UpdatedRowSource { get; set; }
        public new SQLiteConnection Connection { get { return _connection; } set { _connection = value; } }
        protected override DbConnection DbConnection { get { return _connection; } set { _connection = (SQLiteConnection)value; } }
        public new SQLiteParameterCollection Parameters { get { return _parameters; } }
        protected override DbParameterCollection DbParameterCollection { get { return _parameters; } }
        public new SQLiteTransaction Transaction { get { return _transaction; } set { _transaction = value; } }
        protected override DbTransaction DbTransaction { get { return _transaction; } set { _transaction = (SQLiteTransaction)value; } }

        public override void Cancel() { }
        public override void Prepare() { }
        public new SQLiteParameter CreateParameter() { return new SQLiteParameter(); }
        protected override DbParameter CreateDbParameter() { return CreateParameter(); }

        // Builds the provider's command for one execution from this command's current state,
        // so values set on the parameters after Prepare reach the statement.
        private Inner.SqliteCommand BuildInner()
        {
            if (_connection == null) throw new InvalidOperationException("No connection associated with this command");
            Inner.SqliteCommand cmd = new Inner.SqliteCommand(_commandText, _connection.Inner);
            cmd.CommandTimeout = _timeout;
            cmd.CommandType = CommandType;
            if (_transaction != null) cmd.Transaction = _transaction.Inner;
            foreach (SQLiteParameter p in _parameters)
                cmd.Parameters.Add(p.ToInner());
            return cmd;
        }

        public override int ExecuteNonQuery()
        {
            using (Inner.SqliteCommand cmd = BuildInner())
            {
                try { return cmd.ExecuteNonQuery(); }
                catch (Exception e) { throw SQLiteException.Wrap(e); }
            }
        }

        public override object ExecuteScalar()
        {
            using (Inner.SqliteCommand cmd = BuildInner())
            {
                try { return cmd.ExecuteScalar(); }
                catch (Exception e) { throw SQLiteException.Wrap(e); }
            }
        }

        public new SQLiteDataReader ExecuteReader() { return ExecuteReader(CommandBehavior.Default); }
        public new SQLiteDataReader ExecuteReader(CommandBehavior behavior)
        {
            Inner.SqliteCommand cmd = BuildInner();
            try { return new SQLiteDataReader(cmd.ExecuteReader(behavior), cmd); }
            catch (Exception e) { cmd.Dispose(); throw SQLiteException.Wrap(e); }
        }
        protected override DbDataReader ExecuteDbDataReader(CommandBehavior behavior) { return ExecuteReader(behavior); }

        public object Clone()
        {
            SQLiteCommand clone = new SQLiteCommand(_commandText, _connection, _transaction);
            clone.CommandTimeout = _timeout;
            clone.CommandType = CommandType;
            foreach (SQLiteParameter p in _parameters) clone.Parameters.Add((SQLiteParameter)p.Clone());
            return clone;
        }
    }

    public class SQLiteDataReader : DbDataReader
    {
        private readonly Inner.SqliteDataReader _inner;
        private readonly Inner.SqliteCommand _command;

        internal SQLiteDataReader(Inner.SqliteDataReader inner, Inner.SqliteCommand command)
        {
            _inner = inner;
            _command = command;
        }

        public override object this[int ordinal] { get { return _inner[ordinal]; } }
        public override object this[string name] { get { return _inner[name]; } }
        public override int Depth { get { return _inner.Depth; } }
        public override int FieldCount { get { return _inner.FieldCount; } }
        public override bool HasRows { get { return _inner.HasRows; } }
        public override bool IsClosed { get { return _inner.IsClosed; } }
        public override int RecordsAffected { get { return _inner.RecordsAffected; } }
        public override bool GetBoolean(int ordinal) { return _inner.GetBoolean(ordinal); }
        public override byte GetByte(int ordinal) { return _inner.GetByte(ordinal); }
        public override long GetBytes(int ordinal, long dataOffset, byte[] buffer, int bufferOffset, int length) { return _inner.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length); }
        public override char GetChar(int ordinal) { return _inner.GetChar(ordinal); }
        public override long GetChars(int ordinal, long dataOffset, char[] buffer, int bufferOffset, int length) { return _inner.GetChars(ordinal, dataOffset, buffer, bufferOffset, length); }
        public override string GetDataTypeName(int ordinal) { return _inner.GetDataTypeName(ordinal); }
        public override DateTime GetDateTime(int ordinal) { return _inner.GetDateTime(ordinal); }
        public override decimal GetDecimal(int ordinal) { return _inner.GetDecimal(ordinal); }
        public override double GetDouble(int ordinal) { return _inner.GetDouble(ordinal); }
        public override IEnumerator GetEnumerator() { return new DbEnumerator(this); }
        public override Type GetFieldType(int ordinal) { return _inner.GetFieldType(ordinal); }
        public override float GetFloat(int ordinal) { return _inner.GetFloat(ordinal); }
        public override Guid GetGuid(int ordinal) { return _inner.GetGuid(ordinal); }
        public override short GetInt16(int ordinal) { return _inner.GetInt16(ordinal); }
        public override int GetInt32(int ordinal) { return _inner.GetInt32(ordinal); }
        public override long GetInt64(int ordinal) { return _inner.GetInt64(ordinal); }
        public override string GetName(int ordinal) { return _inner.GetName(ordinal); }
        public override int GetOrdinal(string name) { return _inner.GetOrdinal(name); }
        public override DataTable GetSchemaTable() { return _inner.GetSchemaTable(); }
        public override string GetString(int ordinal) { return _inner.GetString(ordinal); }
        public override object GetValue(int ordinal) { return _inner.GetValue(ordinal); }
        public override int GetValues(object[] values) { return _inner.GetValues(values); }
        public override bool IsDBNull(int ordinal) { return _inner.IsDBNull(ordinal); }
        public override bool NextResult() { return _inner.NextResult(); }
        public override bool Read() { return _inner.Read(); }

        public override void Close()
        {
            _inner.Close();
            _command.Dispose();
        }
    }

    public class SQLiteDataAdapter : DbDataAdapter
    {
        public SQLiteDataAdapter() { }
        public SQLiteDataAdapter(SQLiteCommand selectCommand) { SelectCommand = selectCommand; }
        public SQLiteDataAdapter(string commandText, SQLiteConnection connection) { SelectCommand = new SQLiteCommand(commandText, connection); }
        public SQLiteDataAdapter(string commandText, string connectionString) { SelectCommand = new SQLiteCommand(commandText, new SQLiteConnection(connectionString)); }

        public new SQLiteCommand SelectCommand { get { return (SQLiteCommand)base.SelectCommand; } set { base.SelectCommand = value; } }
        public new SQLiteCommand InsertCommand { get { return (SQLiteCommand)base.InsertCommand; } set { base.InsertCommand = value; } }
        public new SQLiteCommand UpdateCommand { get { return (SQLiteCommand)base.UpdateCommand; } set { base.UpdateCommand = value; } }
        public new SQLiteCommand DeleteCommand { get { return (SQLiteCommand)base.DeleteCommand; } set { base.DeleteCommand = value; } }
    }
}
