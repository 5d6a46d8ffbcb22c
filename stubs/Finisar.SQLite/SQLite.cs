// Stand-in for the Finisar.SQLite ADO.NET provider (not served by any registry): the classes and
// members that the project's parts call, each handing its work on to Mono.Data.Sqlite, which runs
// real queries on real database files through the system libsqlite3.
// Connection strings keep the Finisar form "Data Source=file;Version=3;New=True;Password=...":
// New=True creates a missing file, New=False (or no New) opens only an existing one; a backslash
// path is read with this system's separator; Password and the other keys are not handed on
// (the system libsqlite3 has no encryption), so the files are written unencrypted.
using System;
using System.Collections;
using System.Data;
using System.Data.Common;
using System.IO;
using Mono.Data.Sqlite;

namespace Finisar.SQLite
{
    public sealed class SQLiteConnection : DbConnection
    {
        internal readonly SqliteConnection Inner = new SqliteConnection();
        internal SQLiteTransaction Current;
        private string connectionString = "";

        public SQLiteConnection() { }
        public SQLiteConnection(string connectionString) { ConnectionString = connectionString; }

        public override string ConnectionString
        {
            get { return connectionString; }
            set
            {
                connectionString = value ?? "";
                string source = "", create = "False";
                foreach (string pair in connectionString.Split(';'))
                {
                    int eq = pair.IndexOf('=');
                    if (eq < 0) continue;
                    string key = pair.Substring(0, eq).Trim(), val = pair.Substring(eq + 1).Trim();
                    if (key.Equals("Data Source", StringComparison.OrdinalIgnoreCase)) source = val;
                    else if (key.Equals("New", StringComparison.OrdinalIgnoreCase)) create = val;
                }
                if (Path.DirectorySeparatorChar != '\\') source = source.Replace('\\', Path.DirectorySeparatorChar);
                bool isNew = create.Equals("True", StringComparison.OrdinalIgnoreCase);
                Inner.ConnectionString = "Data Source=" + source + ";Version=3;FailIfMissing=" + (!isNew);
            }
        }

        public override string Database { get { return Inner.Database; } }
        public override string DataSource { get { return Inner.DataSource; } }
        public override string ServerVersion { get { return Inner.ServerVersion; } }
        public override ConnectionState State { get { return Inner.State; } }
        public override void ChangeDatabase(string databaseName) { Inner.ChangeDatabase(databaseName); }
        public static void ClearAllPools() { SqliteConnection.ClearAllPools(); }
        public override void Open() { Inner.Open(); }
        public override void Close() { Current = null; Inner.Close(); }

        public new SQLiteTransaction BeginTransaction()
        {
            Current = new SQLiteTransaction(this, Inner.BeginTransaction());
            return Current;
        }

        protected override DbTransaction BeginDbTransaction(IsolationLevel isolationLevel) { return BeginTransaction(); }

        public new SQLiteCommand CreateCommand() { return new SQLiteCommand("", this); }
        protected override DbCommand CreateDbCommand() { return CreateCommand(); }

        protected override void Dispose(bool disposing)
        {
            if (disposing) { Current = null; Inner.Dispose(); }
            base.Dispose(disposing);
        }
    }

    public sealed class SQLiteTransaction : DbTransaction
    {
        private readonly SQLiteConnection connection;
        private readonly SqliteTransaction inner;

        internal SQLiteTransaction(SQLiteConnection connection, SqliteTransaction inner)
        {
            this.connection = connection;
            this.inner = inner;
        }

        internal SqliteTransaction Inner { get { return inner; } }
        protected override DbConnection DbConnection { get { return connection; } }
        public override IsolationLevel IsolationLevel { get { return inner.IsolationLevel; } }
        public override void Commit() { End(); inner.Commit(); }
        public override void Rollback() { End(); inner.Rollback(); }
        private void End() { if (connection.Current == this) connection.Current = null; }
    }

    public sealed class SQLiteCommand : DbCommand
    {
        private readonly SqliteCommand inner = new SqliteCommand();
        private SQLiteConnection connection;
        private SQLiteTransaction transaction;

        public SQLiteCommand() { }
        public SQLiteCommand(string commandText) { CommandText = commandText; }
        public SQLiteCommand(string commandText, SQLiteConnection connection) { CommandText = commandText; Connection = connection; }
        public SQLiteCommand(SQLiteConnection connection) { Connection = connection; }

        public override string CommandText { get { return inner.CommandText; } set { inner.CommandText = value; } }
        public override int CommandTimeout { get { return inner.CommandTimeout; } set { inner.CommandTimeout = value; } }
        public override CommandType CommandType { get { return inner.CommandType; } set { inner.CommandType = value; } }
        public override bool DesignTimeVisible { get; set; }
        public override UpdateRowSource UpdatedRowSource { get { return inner.UpdatedRowSource; } set { inner.UpdatedRowSource = value; } }

        public new SQLiteConnection Connection { get { return connection; } set { connection = value; } }
        protected override DbConnection DbConnection { get { return connection; } set { connection = (SQLiteConnection)value; } }

        /// <summary>The transaction given to the command, else the one its connection has open.</summary>
        public new SQLiteTransaction Transaction
        {
            get { return transaction != null && connection != null && connection.Current == transaction ? transaction : connection == null ? transaction : connection.Current; }
            set { transaction = value; }
        }
        protected override DbTransaction DbTransaction { get { return Transaction; } set { transaction = (SQLiteTransaction)value; } }

        /// <summary>
        /// Parameters is Mono.Data.Sqlite's own collection, so it holds Mono's SqliteParameter
        /// objects, such as those CreateParameter gives. A Finisar SQLiteParameter from this file
        /// is not one of them, unlike Finisar, where the command's Parameters takes
        /// SQLiteParameter.
        /// </summary>
        protected override DbParameterCollection DbParameterCollection { get { return inner.Parameters; } }
        protected override DbParameter CreateDbParameter() { return inner.CreateParameter(); }

        private SqliteCommand Ready()
        {
            inner.Connection = connection == null ? null : connection.Inner;
            SQLiteTransaction open = Transaction;
            inner.Transaction = open == null ? null : open.Inner;
            return inner;
        }

        public override int ExecuteNonQuery() { return Ready().ExecuteNonQuery(); }
        public override object ExecuteScalar() { return Ready().ExecuteScalar(); }
        public new SQLiteDataReader ExecuteReader() { return ExecuteReader(CommandBehavior.Default); }
        public new SQLiteDataReader ExecuteReader(CommandBehavior behavior) { return new SQLiteDataReader(Ready().ExecuteReader(behavior)); }
        protected override DbDataReader ExecuteDbDataReader(CommandBehavior behavior) { return ExecuteReader(behavior); }
        public override void Prepare() { Ready().Prepare(); }
        public override void Cancel() { inner.Cancel(); }

        protected override void Dispose(bool disposing)
        {
            if (disposing) inner.Dispose();
            base.Dispose(disposing);
        }
    }

    public sealed class SQLiteDataReader : DbDataReader
    {
        private readonly SqliteDataReader inner;
        internal SQLiteDataReader(SqliteDataReader inner) { this.inner = inner; }

        public override object this[int ordinal] { get { return inner[ordinal]; } }
        public override object this[string name] { get { return inner[name]; } }
        public override int Depth { get { return inner.Depth; } }
        public override int FieldCount { get { return inner.FieldCount; } }
        public override bool HasRows { get { return inner.HasRows; } }
        public override bool IsClosed { get { return inner.IsClosed; } }
        public override int RecordsAffected { get { return inner.RecordsAffected; } }
        public override bool Read() { return inner.Read(); }
        public override bool NextResult() { return inner.NextResult(); }
        public override void Close() { inner.Close(); }
        public override DataTable GetSchemaTable() { return inner.GetSchemaTable(); }
        public override IEnumerator GetEnumerator() { return inner.GetEnumerator(); }
        public override string GetName(int ordinal) { return inner.GetName(ordinal); }
        public override int GetOrdinal(string name) { return inner.GetOrdinal(name); }
        public override string GetDataTypeName(int ordinal) { return inner.GetDataTypeName(ordinal); }
        public override Type GetFieldType(int ordinal) { return inner.GetFieldType(ordinal); }
        public override object GetValue(int ordinal) { return inner.GetValue(ordinal); }
        public override int GetValues(object[] values) { return inner.GetValues(values); }
        public override bool IsDBNull(int ordinal) { return inner.IsDBNull(ordinal); }
        public override bool GetBoolean(int ordinal) { return inner.GetBoolean(ordinal); }
        public override byte GetByte(int ordinal) { return inner.GetByte(ordinal); }
        public override long GetBytes(int ordinal, long dataOffset, byte[] buffer, int bufferOffset, int length) { return inner.GetBytes(ordinal, dataOffset, buffer, bufferOffset, length); }
        public override char GetChar(int ordinal) { return inner.GetChar(ordinal); }
        public override long GetChars(int ordinal, long dataOffset, char[] buffer, int bufferOffset, int length) { return inner.GetChars(ordinal, dataOffset, buffer, bufferOffset, length); }
        public override DateTime GetDateTime(int ordinal) { return inner.GetDateTime(ordinal); }
        public override decimal GetDecimal(int ordinal) { return inner.GetDecimal(ordinal); }
        public override double GetDouble(int ordinal) { return inner.GetDouble(ordinal); }
        public override float GetFloat(int ordinal) { return inner.GetFloat(ordinal); }
        public override Guid GetGuid(int ordinal) { return inner.GetGuid(ordinal); }
        public override short GetInt16(int ordinal) { return inner.GetInt16(ordinal); }
        public override int GetInt32(int ordinal) { return inner.GetInt32(ordinal); }
        public override long GetInt64(int ordinal) { return inner.GetInt64(ordinal); }
        public override string GetString(int ordinal) { return inner.GetString(ordinal); }

        protected override void Dispose(bool disposing)
        {
            if (disposing) inner.Dispose();
            base.Dispose(disposing);
        }
    }

    /// <summary>A named value of a command; the caller hands its name and value to the command's own parameters.</summary>
    public sealed class SQLiteParameter : DbParameter
    {
        public SQLiteParameter() { }
        public SQLiteParameter(string parameterName, object value) { ParameterName = parameterName; Value = value; }
        public SQLiteParameter(string parameterName, DbType dbType) { ParameterName = parameterName; DbType = dbType; }

        public override DbType DbType { get; set; }
        public override ParameterDirection Direction { get; set; }
        public override bool IsNullable { get; set; }
        public override string ParameterName { get; set; }
        public override int Size { get; set; }
        public override string SourceColumn { get; set; }
        public override bool SourceColumnNullMapping { get; set; }
        public override object Value { get; set; }
        public override void ResetDbType() { DbType = DbType.String; }
    }

    public sealed class SQLiteException : DbException
    {
        public SQLiteException(string message) : base(message) { }
    }

    public sealed class SQLiteDataAdapter : DbDataAdapter
    {
        public SQLiteDataAdapter(SQLiteCommand selectCommand) { SelectCommand = selectCommand; }
        public SQLiteDataAdapter(string selectCommandText, SQLiteConnection connection) { SelectCommand = new SQLiteCommand(selectCommandText, connection); }
    }
}
