// Stand-in for the System.Data.OleDb members that 001_MemberDB/src/Form1.cs calls. Mono does not implement
// OleDb and the Jet OLE DB 4.0 provider can't be had here, so the Jet database is a SQLite file: the one whose
// name ends the connection string's Data Source, looked up in the current directory. The SQL runs on it as
// written, through Mono.Data.Sqlite; Fill and Update are DbDataAdapter's own.
namespace System.Data.OleDb
{
	using System.Data.Common;
	using Mono.Data.Sqlite;

	public enum OleDbType
	{
		VarChar = 129
	}

	public sealed class OleDbConnection : DbConnection
	{
		internal readonly SqliteConnection Sqlite = new SqliteConnection();

		public override string ConnectionString { get; set; }
		public override string Database => this.Sqlite.Database;
		public override string DataSource => this.Sqlite.DataSource;
		public override string ServerVersion => this.Sqlite.ServerVersion;
		public override ConnectionState State => this.Sqlite.State;

		public override void Open()
		{
			string source = (string)new DbConnectionStringBuilder { ConnectionString = this.ConnectionString }["Data Source"];
			this.Sqlite.ConnectionString = "Data Source=" + source.Substring(source.LastIndexOf('\\') + 1) + ";FailIfMissing=True";
			this.Sqlite.Open();
		}

		public override void Close() => this.Sqlite.Close();
		public override void ChangeDatabase(string databaseName) => this.Sqlite.ChangeDatabase(databaseName);
		protected override DbTransaction BeginDbTransaction(IsolationLevel isolationLevel) => this.Sqlite.BeginTransaction(isolationLevel);
		protected override DbCommand CreateDbCommand() => new OleDbCommand { Connection = this };
	}

	public sealed class OleDbCommand : DbCommand
	{
		private readonly SqliteCommand sqlite = new SqliteCommand();
		private OleDbConnection connection;

		public OleDbCommand()
		{
			this.Parameters = new OleDbParameterCollection(this.sqlite.Parameters);
		}

		public new OleDbParameterCollection Parameters { get; }
		public override string CommandText { get => this.sqlite.CommandText; set => this.sqlite.CommandText = value; }
		public override int CommandTimeout { get => this.sqlite.CommandTimeout; set => this.sqlite.CommandTimeout = value; }
		public override CommandType CommandType { get => this.sqlite.CommandType; set => this.sqlite.CommandType = value; }
		public override bool DesignTimeVisible { get => this.sqlite.DesignTimeVisible; set => this.sqlite.DesignTimeVisible = value; }
		public override UpdateRowSource UpdatedRowSource { get => this.sqlite.UpdatedRowSource; set => this.sqlite.UpdatedRowSource = value; }
		protected override DbParameterCollection DbParameterCollection => this.sqlite.Parameters;
		protected override DbTransaction DbTransaction { get => this.sqlite.Transaction; set => this.sqlite.Transaction = (SqliteTransaction)value; }

		protected override DbConnection DbConnection
		{
			get => this.connection;
			set
			{
				this.connection = (OleDbConnection)value;
				this.sqlite.Connection = this.connection?.Sqlite;
			}
		}

		public override void Cancel() => this.sqlite.Cancel();
		public override int ExecuteNonQuery() => this.sqlite.ExecuteNonQuery();
		public override object ExecuteScalar() => this.sqlite.ExecuteScalar();
		public override void Prepare() => this.sqlite.Prepare();
		protected override DbParameter CreateDbParameter() => this.sqlite.CreateParameter();
		protected override DbDataReader ExecuteDbDataReader(CommandBehavior behavior) => this.sqlite.ExecuteReader(behavior);
	}

	// Unnamed, so that SQLite binds the parameters to the command's ? markers in the order they were added.
	public sealed class OleDbParameter
	{
		internal readonly SqliteParameter Sqlite;

		public OleDbParameter(string name, OleDbType dataType, int size, string srcColumn)
			: this(name, dataType, size, ParameterDirection.Input, false, 0, 0, srcColumn, DataRowVersion.Current, null)
		{
		}

		// OleDbType.VarChar, the one type that Form1 uses, is DbType.AnsiString.
		public OleDbParameter(string parameterName, OleDbType dbType, int size, ParameterDirection direction, bool isNullable, byte precision, byte scale, string srcColumn, DataRowVersion srcVersion, object value)
		{
			this.Sqlite = new SqliteParameter(null, DbType.AnsiString, size, direction, isNullable, precision, scale, srcColumn, srcVersion, value);
		}
	}

	public sealed class OleDbParameterCollection
	{
		private readonly SqliteParameterCollection sqlite;

		internal OleDbParameterCollection(SqliteParameterCollection sqlite)
		{
			this.sqlite = sqlite;
		}

		public OleDbParameter Add(OleDbParameter value)
		{
			this.sqlite.Add(value.Sqlite);
			return value;
		}
	}

	public sealed class OleDbDataAdapter : DbDataAdapter
	{
	}
}
