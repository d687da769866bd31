/*
 * Generates T-SQL from the in-memory DB model (tables, fields, keys, indexes, procedures, views,
 * functions, triggers, scripts) and runs it on SQL Server, recording each DDL step as a DBEvents
 * row under a DBGenerate row. Most statements open their own connection through OpenConnection,
 * which needs LoginInfo set first and impersonates around Open when asked. RunDDL is the common
 * path: it executes, logs success or failure through LogEvent and rethrows SqlExceptions marked as
 * logged. Logging happens only once a DBGenerateID is stored and NoLog is off. Login, user and
 * role calls go through master and return result codes instead of throwing SqlExceptions.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Globalization;
using System.Reflection;
using System.Text;
using System.Windows.Forms;
using OPUS.General;
using OPUS.Main;

namespace OPUS.DataAccess
{
	/// <summary>
	/// The SQL Server data manager: turns the Table, Field, key, index, SP, View, Function,
	/// Trigger and Script objects of the DB into T-SQL, runs it on the database of LoginInfo and
	/// records each step as an event of the current DBGenerate row.
	/// </summary>
	internal partial class MSSQLDM : IDM
	{
		/// <summary>
		/// The model every script is built from; CreateDB and RepairDB replace it, so GetTable and
		/// the other lookups see whatever model was loaded last.
		/// </summary>
		private DB _db;
		private LoginInfo _loginInfo;
		private short _appVer;
		private byte _major;
		private byte _minor;
		private short _appBuild;
		/// <summary>
		/// Build the program expects; CheckBackup compares the database's build with it and skips
		/// that comparison while it is 0. Neither constructor sets it.
		/// </summary>
		private int _dbBuild;
		private short _revision;
		private bool _newDB;
		/// <summary>
		/// When true, LogEvent writes nothing, so DDL failures are only thrown and never stored as
		/// events.
		/// </summary>
		private bool _noLog;
		/// <summary>
		/// Identity of the DBGenerate row that events belong to; 0 means no row yet, and LogEvent
		/// then skips logging. InsertDBGenerate sets it and UpdateDBGenerate rewrites that row.
		/// </summary>
		private int _dbGenerateID;
		private OpusAppVer _currentAppVer;
		private short _currentDBVer;
		private OpusBuild _currentBuild;

		#region Constructors

		/// <summary>
		/// Starts with an empty DB and no LoginInfo, so LoginInfo must be assigned before anything
		/// that opens a connection.
		/// </summary>
		internal MSSQLDM()
		{
			_db = new DB();
		}

		/// <summary>
		/// Takes the version numbers as given and the login from the DB if it has one; DBBuild,
		/// NewDB, NoLog and DBGenerateID stay at 0 or false, so no events are logged until a
		/// DBGenerate row is inserted or an ID is assigned.
		/// </summary>
		internal MSSQLDM(DB db, short appVer, byte major, byte minor, short appBuild, short revision, OpusAppVer currentAppVer, short currentDBVer, OpusBuild currentBuild)
		{
			_db = db;
			_appVer = appVer;
			_major = major;
			_minor = minor;
			_appBuild = appBuild;
			_revision = revision;
			_currentAppVer = currentAppVer;
			_currentDBVer = currentDBVer;
			_currentBuild = currentBuild;
			if (db.LoginInfo != null)
				_loginInfo = db.LoginInfo;
		}

		#endregion

		#region Properties

		public DB DB { get { return _db; } }
		/// <summary>
		/// Setting the login also hands it to the DB, but only when the DB has none, so a login the
		/// DB already carries is not overwritten here.
		/// </summary>
		internal LoginInfo LoginInfo { get { return _loginInfo; } set { _loginInfo = value; if (_db != null && _db.LoginInfo == null) _db.LoginInfo = value; } }
		public short AppVer { get { return _appVer; } set { _appVer = value; } }
		public byte Major { get { return _major; } set { _major = value; } }
		public byte Minor { get { return _minor; } set { _minor = value; } }
		public short AppBuild { get { return _appBuild; } set { _appBuild = value; } }
		public int DBBuild { get { return _dbBuild; } set { _dbBuild = value; } }
		public short Revision { get { return _revision; } set { _revision = value; } }
		public bool NewDB { get { return _newDB; } set { _newDB = value; } }
		public bool NoLog { get { return _noLog; } set { _noLog = value; } }
		public int DBGenerateID { get { return _dbGenerateID; } set { _dbGenerateID = value; } }
		public OpusAppVer CurrentAppVer { get { return _currentAppVer; } set { _currentAppVer = value; } }
		public short CurrentDBVer { get { return _currentDBVer; } set { _currentDBVer = value; } }
		public OpusBuild CurrentBuild { get { return _currentBuild; } set { _currentBuild = value; } }

		#endregion

		#region Running SQL

		private SqlConnection OpenConnection()
		{
			// Uses the current _loginInfo, which CreateImportTable swaps for the duration of one
			// call.
			return OpenConnection(_loginInfo.ConnectionString);
		}

		private SqlConnection OpenConnection(string connectionString)
		{
			SqlConnection conn = new SqlConnection(connectionString);
			try
			{
				// Credentials are taken when the connection opens, so impersonation only wraps
				// Open; the finally ends it even when Open throws, leaving the thread's identity
				// as it was.
				if (_loginInfo != null && _loginInfo.Impersonation)
					_loginInfo.StartImpersonate();
				conn.Open();
			}
			finally
			{
				if (_loginInfo != null && _loginInfo.Impersonation)
					_loginInfo.StopImpersonate();
			}
			// The caller owns the open connection and disposes it; every caller in this class
			// wraps it in a using block.
			return conn;
		}

		/// <summary>
		/// The server's master database, for statements about databases and logins.
		/// </summary>
		private SqlConnection OpenMasterConnection()
		{
			// Keeps server, credentials and other settings of the login's string and changes only
			// the catalog, so server-level statements run outside the application database.
			SqlConnectionStringBuilder sb = new SqlConnectionStringBuilder(_loginInfo.ConnectionString);
			sb.InitialCatalog = "master";
			return OpenConnection(sb.ConnectionString);
		}

		private static SqlCommand Command(SqlConnection conn, string sql, params SqlParameter[] parameters)
		{
			SqlCommand cmd = new SqlCommand(sql, conn);
			// 0 lifts the ADO.NET command time limit, so long DDL or data conversions are not cut
			// off after the default 30 seconds.
			cmd.CommandTimeout = 0;
			// A null array, as ExecuteSQL(sql) passes, adds no parameters.
			if (parameters != null)
				cmd.Parameters.AddRange(parameters);
			return cmd;
		}

		/// <summary>
		/// Runs the SQL and returns the number of rows affected. A failure is thrown as the
		/// SqlException with the SQL in Data["OriginalSql"], which the update loop logs.
		/// </summary>
		internal int ExecuteSQL(string sql)
		{
			return ExecuteSQL(sql, null);
		}

		internal int ExecuteSQL(string sql, params SqlParameter[] parameters)
		{
			try
			{
				using (SqlConnection conn = OpenConnection())
				using (SqlCommand cmd = Command(conn, sql, parameters))
					return cmd.ExecuteNonQuery();
			}
			catch (SqlException ex)
			{
				// The SQL is attached so the caller can log the failing statement; an entry
				// already present is kept. throw; rethrows the same exception with its original
				// stack.
				if (!ex.Data.Contains("OriginalSql"))
					ex.Data["OriginalSql"] = sql;
				throw;
			}
		}

		/// <summary>
		/// Runs the SQL without throwing: returns 0 on success, else the SQL error number, with the
		/// rows affected and the error message in the ref arguments.
		/// </summary>
		internal int ExecuteSQL(string sql, ref int recordsAffected, ref string message)
		{
			return ExecuteSQL(sql, ref recordsAffected, ref message, 0);
		}

		/// <summary>
		/// A timeout of 0, which the shorter overload passes, means no limit. recordsAffected is
		/// left unchanged on failure, and only SqlException is turned into a return code; other
		/// exceptions still propagate.
		/// </summary>
		internal int ExecuteSQL(string sql, ref int recordsAffected, ref string message, int timeout)
		{
			message = "";
			try
			{
				using (SqlConnection conn = OpenConnection())
				using (SqlCommand cmd = Command(conn, sql))
				{
					cmd.CommandTimeout = timeout;
					recordsAffected = cmd.ExecuteNonQuery();
				}
				return 0;
			}
			catch (SqlException ex)
			{
				message = ex.Message;
				return ex.Number;
			}
		}

		/// <summary>
		/// Runs the SQL as a step of its own: a failure is recorded as an event of the current
		/// DBGenerate row, marked as logged and thrown on.
		/// </summary>
		internal int ExecuteSQLWithDBEvent(string sql)
		{
			// Unlike RunDDL this logs only failures, and the statement text itself becomes the
			// event's target name, which UpdateDBEvents cuts to 100 characters.
			try
			{
				return ExecuteSQL(sql);
			}
			catch (SqlException ex)
			{
				LogEvent(sql, DBEventType.RunScript, false, ex.Message);
				// The Logged flag lets an outer handler see that the event is already stored.
				ex.Data["Logged"] = true;
				throw;
			}
		}

		/// <summary>
		/// Returns what ExecuteScalar gives: the first column of the first row, null when there is
		/// no row and DBNull.Value when that value is NULL.
		/// </summary>
		internal object ExecuteSQLScalar(string sql)
		{
			try
			{
				using (SqlConnection conn = OpenConnection())
				using (SqlCommand cmd = Command(conn, sql))
					return cmd.ExecuteScalar();
			}
			catch (SqlException ex)
			{
				if (!ex.Data.Contains("OriginalSql"))
					ex.Data["OriginalSql"] = sql;
				throw;
			}
		}

		/// <summary>
		/// Error-code form of ExecuteSQLScalar: a SqlException gives null with errorNumber and
		/// message set, so a null result alone cannot tell a failure from an empty result; check
		/// errorNumber.
		/// </summary>
		internal object ExecuteSQLScalar(string sql, ref int errorNumber, ref string message)
		{
			message = "";
			errorNumber = 0;
			try
			{
				using (SqlConnection conn = OpenConnection())
				using (SqlCommand cmd = Command(conn, sql))
					return cmd.ExecuteScalar();
			}
			catch (SqlException ex)
			{
				errorNumber = ex.Number;
				message = ex.Message;
				return null;
			}
		}

		/// <summary>
		/// Fills one DataTable named "Table" in a new DataSet.
		/// </summary>
		internal DataSet ExecuteSQLAdapter(string sql, ref int errorNumber, ref string message)
		{
			return ExecuteSQLAdapter(sql, ref errorNumber, ref message, "Table");
		}

		/// <summary>
		/// On a SqlException the DataSet is still returned, empty or holding whatever Fill loaded
		/// before the error, with the error in the ref arguments.
		/// </summary>
		internal DataSet ExecuteSQLAdapter(string sql, ref int errorNumber, ref string message, string tableName)
		{
			DataSet ds = new DataSet();
			message = "";
			errorNumber = 0;
			try
			{
				using (SqlConnection conn = OpenConnection())
				using (SqlDataAdapter da = new SqlDataAdapter(Command(conn, sql)))
					da.Fill(ds, tableName);
			}
			catch (SqlException ex)
			{
				errorNumber = ex.Number;
				message = ex.Message;
			}
			return ds;
		}

		/// <summary>
		/// The same read on the caller's open connection inside its transaction, so rows the
		/// transaction wrote and has not committed are seen; an empty table name fills "Table".
		/// </summary>
		internal DataSet ExecuteSQLAdapter(string sql, ref int errorNumber, ref string message, string tableName, SqlConnection connection, SqlTransaction transaction)
		{
			// The connection is neither opened nor disposed here; it belongs to the caller
			// together with its transaction.
			DataSet ds = new DataSet();
			message = "";
			errorNumber = 0;
			try
			{
				using (SqlCommand cmd = Command(connection, sql))
				{
					// SqlClient requires a command on a connection with a pending transaction to
					// carry that transaction, otherwise it throws InvalidOperationException.
					cmd.Transaction = transaction;
					using (SqlDataAdapter da = new SqlDataAdapter(cmd))
						da.Fill(ds, tableName == "" ? "Table" : tableName);
				}
			}
			catch (SqlException ex)
			{
				errorNumber = ex.Number;
				message = ex.Message;
			}
			return ds;
		}

		/// <summary>
		/// The rows of the result, each an ArrayList of its column values (null for NULL).
		/// </summary>
		internal ArrayList ExecuteSQLReader(string sql)
		{
			int columns = 0;
			string message = "";
			// ReadRows never throws a SqlException; its message is the only error signal, so a
			// non-empty message becomes an OpusException here.
			ArrayList rows = ReadRows(sql, ref columns, ref message);
			if (message != "")
				throw new OpusException(message);
			return rows;
		}

		/// <summary>
		/// Returns the rows read so far even on failure; columnCount stays unchanged if the command
		/// fails before the reader opens.
		/// </summary>
		internal ArrayList ExecuteSQLColumnReader(string sql, ref int columnCount, ref string message)
		{
			message = "";
			return ReadRows(sql, ref columnCount, ref message);
		}

		private ArrayList ReadRows(string sql, ref int columnCount, ref string message)
		{
			ArrayList rows = new ArrayList();
			try
			{
				using (SqlConnection conn = OpenConnection())
				using (SqlCommand cmd = Command(conn, sql))
				using (SqlDataReader reader = cmd.ExecuteReader())
				{
					// The column count comes from the reader, so it is known even for a result
					// with no rows.
					columnCount = reader.FieldCount;
					while (reader.Read())
					{
						ArrayList row = new ArrayList();
						for (int i = 0; i < reader.FieldCount; i++)
							row.Add(reader.IsDBNull(i) ? null : reader.GetValue(i));
						rows.Add(row);
					}
				}
			}
			catch (SqlException ex)
			{
				// The error number comes first, separated by one space from the SQL Server text,
				// and rows already read stay in the list.
				message = ex.Number + " " + ex.Message;
			}
			return rows;
		}

		/// <summary>
		/// Runs one DDL statement for an object: true when it ran; a failure is recorded as an
		/// event and thrown on as the SqlException, marked as logged.
		/// </summary>
		private bool RunDDL(string targetName, DBEventType eventType, string sql)
		{
			// Success is logged after the statement, so with logging on every DDL step leaves
			// exactly one event, success or failure.
			try
			{
				ExecuteSQL(sql);
				LogEvent(targetName, eventType, true, "");
				return true;
			}
			catch (SqlException ex)
			{
				LogEvent(targetName, eventType, false, ex.Message);
				ex.Data["Logged"] = true;
				throw;
			}
		}

		/// <summary>
		/// Events carry the DB's current app and DB versions, not the version fields of this class,
		/// and 0 retries; the event insert itself runs through ExecuteSQL and so can throw.
		/// </summary>
		private void LogEvent(string targetName, DBEventType eventType, bool succeeded, string errorMsg)
		{
			if (_noLog || _dbGenerateID == 0)
				return;
			UpdateDBEvents(_dbGenerateID, targetName, eventType, "", succeeded, "", (short)_db.CurrentAppVer, _db.CurrentDBVer, errorMsg, 0);
		}

		#endregion

		#region T-SQL of the objects

		private static string Q(string name)
		{
			// Brackets a name as one identifier, doubling any closing bracket: "a]b" gives
			// "[a]]b]".
			return "[" + name.Replace("]", "]]") + "]";
		}

		private static string Literal(string value)
		{
			// Unicode string literal with single quotes doubled: "it's" gives N'it''s'.
			return "N'" + value.Replace("'", "''") + "'";
		}

		/// <summary>
		/// The column type as T-SQL. A length of 0 on a variable-length type stands for max.
		/// </summary>
		internal static string GetSqlType(Field field)
		{
			// Types without a case here, such as opComputedColumn, throw ArgumentException;
			// GetFieldDefinition returns before reaching this for computed columns.
			switch (field.Type)
			{
				case FieldType.opBigInt: return "bigint";
				case FieldType.opInt: return "int";
				case FieldType.opSmallInt: return "smallint";
				case FieldType.opTinyInt: return "tinyint";
				case FieldType.opBit: return "bit";
				// Precision 18 and scale 2 give "decimal(18, 2)"; the numbers are written as
				// given, with no range check.
				case FieldType.opDecimal: return "decimal(" + field.Precision + ", " + field.Scale + ")";
				case FieldType.opNumeric: return "numeric(" + field.Precision + ", " + field.Scale + ")";
				case FieldType.opFloat: return "float";
				case FieldType.opReal: return "real";
				case FieldType.opDateTime: return "datetime";
				// Same SQL type as opDateTime; only GetDefault treats it differently by giving it
				// getdate().
				case FieldType.opDateTimeDefaultNow: return "datetime";
				case FieldType.opSmallDateTime: return "smalldatetime";
				case FieldType.opChar: return "char(" + Length(field) + ")";
				case FieldType.opVarchar: return "varchar(" + Length(field) + ")";
#pragma warning disable 618
				case FieldType.opText: return "text";
				case FieldType.opNtext: return "ntext";
				case FieldType.opImage: return "image";
#pragma warning restore 618
				case FieldType.opNvarchar: return "nvarchar(" + Length(field) + ")";
				case FieldType.opNchar: return "nchar(" + Length(field) + ")";
				case FieldType.opBinary: return "binary(" + Length(field) + ")";
				case FieldType.opVarbinary: return "varbinary(" + Length(field) + ")";
				case FieldType.opVarbinaryMAX: return "varbinary(max)";
				// Needs a FILESTREAM filegroup on the database, which EnableDatabaseFileStream
				// adds.
				case FieldType.opFileStream: return "varbinary(max) FILESTREAM";
				case FieldType.opTimestamp: return "timestamp";
				case FieldType.opUniqueidentifier: return "uniqueidentifier";
				// Same column type as opUniqueidentifier; GetDefault gives it newsequentialid().
				case FieldType.opSequentialUniqueidentifier: return "uniqueidentifier";
				case FieldType.opXML: return "xml";
				default: throw new ArgumentException("Field " + field.Name + " has no SQL type (" + field.Type + ").");
			}
		}

		private static string Length(Field field)
		{
			// Invariant culture keeps the digits independent of machine settings; length 50 gives
			// "50" and length 0 gives "max", so a varchar field of length 0 becomes varchar(max).
			return field.Length == 0 ? "max" : field.Length.ToString(CultureInfo.InvariantCulture);
		}

		/// <summary>
		/// The default of a field as the value DEFAULT takes, or "" when it has none.
		/// </summary>
		private static string GetDefault(Field field)
		{
			// An explicit default wins over the type's built-in one and is inserted as raw T-SQL,
			// so it must already be a valid expression such as 0 or N'x'.
			if (!string.IsNullOrEmpty(field.Default))
				return field.Default;
			if (field.Type == FieldType.opSequentialUniqueidentifier)
				return "newsequentialid()";
			if (field.Type == FieldType.opDateTimeDefaultNow)
				return "getdate()";
			return "";
		}

		/// <summary>
		/// The column definition of a field inside CREATE TABLE or ALTER TABLE ... ADD: name, type,
		/// IDENTITY, ROWGUIDCOL, SPARSE, NULL / NOT NULL and a named default constraint
		/// (DC_table_field).
		/// </summary>
		internal static string GetFieldDefinition(string tableName, Field field)
		{
			StringBuilder sb = new StringBuilder();
			sb.Append(Q(field.Name));
			// A computed column gets only its name and formula; no type, nullability, default or
			// constraint is appended.
			if (field.ComputedColumn || field.Type == FieldType.opComputedColumn)
			{
				sb.Append(" AS ").Append(field.Formula);
				return sb.ToString();
			}
			sb.Append(' ').Append(GetSqlType(field));
			// Identity always increments by 1 from the field's seed, e.g. seed 1000 gives
			// IDENTITY(1000, 1).
			if (field.IsIdentity)
				sb.Append(" IDENTITY(").Append(field.IdentitySeed).Append(", 1)");
			if (field.IsRowGUID)
				sb.Append(" ROWGUIDCOL");
			if (field.IsSparse)
				sb.Append(" SPARSE");
			// A primary key column always comes out NOT NULL, whatever AllowNull says, since SQL
			// Server rejects a nullable key column.
			sb.Append(field.AllowNull && !field.PrimaryKey ? " NULL" : " NOT NULL");
			string def = GetDefault(field);
			// The constraint name follows DC_table_field: a now-default datetime field Created on
			// table Orders gives [DC_Orders_Created] DEFAULT (getdate()). DeleteField finds any
			// default by catalog lookup before dropping the column.
			if (def != "")
				sb.Append(" CONSTRAINT ").Append(Q("DC_" + tableName + "_" + field.Name)).Append(" DEFAULT (").Append(def).Append(')');
			if (field.Unique)
				sb.Append(" UNIQUE");
			if (!string.IsNullOrEmpty(field.CheckConstraint))
				sb.Append(" CHECK (").Append(field.CheckConstraint).Append(')');
			return sb.ToString();
		}

		private static string FieldList(FieldNames names)
		{
			StringBuilder sb = new StringBuilder();
			// Comma-separated bracketed names in the collection's order: A and B give "[A], [B]";
			// an empty set gives "".
			foreach (string name in names)
			{
				if (sb.Length > 0)
					sb.Append(", ");
				sb.Append(Q(name));
			}
			return sb.ToString();
		}

		/// <summary>
		/// CREATE TABLE with every field of the table and, when it has one, its primary key.
		/// </summary>
		internal static string GetCreateTableScript(Table table)
		{
			StringBuilder sb = new StringBuilder();
			// Every table goes into the dbo schema.
			sb.Append("CREATE TABLE [dbo].").Append(Q(table.Name)).Append(" (\n");
			bool first = true;
			foreach (Field field in table.Fields)
			{
				if (!first)
					sb.Append(",\n");
				sb.Append('\t').Append(GetFieldDefinition(table.Name, field));
				first = false;
			}
			// The primary key is part of CREATE TABLE, so CreateTables and CreateTable do not add
			// it separately; a table without key fields gets none.
			if (table.PrimaryKey.Fields.Count > 0)
				sb.Append(",\n\t").Append(GetPrimaryKeyDefinition(table.PrimaryKey));
			sb.Append("\n)");
			return sb.ToString();
		}

		private static string GetPrimaryKeyDefinition(PrimaryKey pk)
		{
			// Primary keys are always clustered; GetIndexScript writes only nonclustered indexes,
			// so the two do not compete for the table's single clustered index.
			return "CONSTRAINT " + Q(pk.Name) + " PRIMARY KEY CLUSTERED (" + FieldList(pk.Fields) + ")";
		}

		internal static string GetAddPrimaryKeyScript(Table table)
		{
			return "ALTER TABLE [dbo]." + Q(table.Name) + " ADD " + GetPrimaryKeyDefinition(table.PrimaryKey);
		}

		internal static string GetForeignKeyScript(Table table, ForeignKey fk)
		{
			// Single-column key only: one local field references one field of the other table,
			// which must already exist.
			return "ALTER TABLE [dbo]." + Q(table.Name) + " ADD CONSTRAINT " + Q(fk.Name) +
				" FOREIGN KEY (" + Q(fk.Fieldname) + ") REFERENCES [dbo]." + Q(fk.ForeignTablename) + " (" + Q(fk.ForeignFieldname) + ")";
		}

		internal static string GetCheckConstraintScript(Table table, CheckConstraint check)
		{
			// check.Code goes in unchanged as the CHECK expression.
			return "ALTER TABLE [dbo]." + Q(table.Name) + " ADD CONSTRAINT " + Q(check.Name) + " CHECK (" + check.Code + ")";
		}

		internal static string GetIndexScript(Table table, Index index)
		{
			StringBuilder sb = new StringBuilder();
			sb.Append("CREATE ").Append(index.Unique ? "UNIQUE " : "").Append("NONCLUSTERED INDEX ").Append(Q(index.Name));
			sb.Append(" ON [dbo].").Append(Q(table.Name)).Append(" (").Append(FieldList(index.Fields)).Append(')');
			// INCLUDE and WHERE are added only when set, giving e.g. CREATE UNIQUE NONCLUSTERED
			// INDEX [IX] ON [dbo].[T] ([A]) INCLUDE ([B]) WHERE A > 0.
			if (index.IncludeFields.Count > 0)
				sb.Append(" INCLUDE (").Append(FieldList(index.IncludeFields)).Append(')');
			if (!string.IsNullOrEmpty(index.FilteredIndex))
				sb.Append(" WHERE ").Append(index.FilteredIndex);
			return sb.ToString();
		}

		#endregion

		#region Looking up objects

		private Table GetTable(string tableName)
		{
			// A name missing from the current model stops the step with an OpusException before
			// any SQL runs.
			Table table = _db.Tables[tableName];
			if (table == null)
				throw new OpusException("The table " + tableName + " has no definition in this version.");
			return table;
		}

		private Field GetField(Table table, string fieldName)
		{
			Field field = table.Fields[fieldName];
			if (field == null)
				throw new OpusException("The field " + table.Name + "." + fieldName + " has no definition in this version.");
			return field;
		}

		private static T Find<T>(IEnumerable items, string name) where T : DBEntity
		{
			// Matches names case-insensitively and returns the first hit; every item must be a T,
			// or the foreach cast throws InvalidCastException.
			foreach (T item in items)
				if (string.Equals(item.Name, name, StringComparison.OrdinalIgnoreCase))
					return item;
			return null;
		}

		#endregion

		#region Creating the database

		/// <summary>
		/// Creates every object of the given DB on the database of LoginInfo, which must exist:
		/// tables, primary keys, foreign keys, check constraints, indexes, functions, stored
		/// procedures, views, triggers, scripts and predefined data. Returns the DBGenerateID.
		/// </summary>
		public int CreateDB(DB database, ref DBStatus dbStatus)
		{
			// The passed model replaces the current one, and before each stage its table,
			// function, SP, view, trigger and script lists are rebuilt from the Opus factories.
			_db = database;
			_newDB = true;
			try
			{
				// A DBGenerate row assigned by the caller is reused; otherwise a new one starts at
				// the model's DB version so the events below have a row to belong to.
				if (_dbGenerateID == 0)
					InsertDBGenerate(_db.CurrentDBVer);
				_db.Tables = new OpusTables(_db).AddTables();
				// Tables come first and their keys only after all tables exist, so a foreign key
				// can reference any table; functions, procedures, views, triggers, scripts and
				// predefined data then follow in this order.
				CreateTables(true);
				_db.Functions = new OpusFunction(_db).AddFunctions();
				foreach (Function function in _db.Functions)
					RunDDL(function.Name, DBEventType.CreateFunction, function.CommandLine);
				_db.SPs = new OpusSP(_db).AddSPs();
				CreateSPs();
				_db.Views = new OpusView(_db, _loginInfo).AddViews();
				CreateViews();
				_db.Triggers = new OpusTrigger(_db).AddTriggers();
				foreach (Trigger trigger in _db.Triggers)
					RunDDL(trigger.Name, DBEventType.CreateTrigger, trigger.CommandLine);
				_db.Scripts = new OpusScript(_db).AddScripts();
				foreach (Script script in _db.Scripts)
					RunScript(script);
				foreach (DataTable dt in new OpusDBPredef(_db).AddPredefines())
					AddPreDefValue(dt);
				// Reached only when every step succeeded; marks the run OK.
				UpdateDBGenerate(_db.CurrentDBVer);
				dbStatus = DBStatus.OK;
			}
			catch (Exception)
			{
				// Any exception, including the rethrown logged SqlExceptions, ends the run here as
				// DBCannotBeCreated; objects created so far stay in place and the DBGenerate row
				// is not marked OK.
				dbStatus = DBStatus.DBCannotBeCreated;
			}
			// Returned in both cases, so the caller can read the events of a failed run.
			return _dbGenerateID;
		}

		/// <summary>
		/// Creates the tables of the DB, then (with keys set) their primary keys, foreign keys,
		/// check constraints and indexes.
		/// </summary>
		internal void CreateTables(bool keys)
		{
			// With keys false only the tables, with their inline primary keys, are made.
			foreach (Table table in _db.Tables)
				RunDDL(table.Name, DBEventType.CreateTable, GetCreateTableScript(table));
			if (!keys)
				return;
			// This second pass runs after all tables exist: per table, foreign keys, then check
			// constraints, then indexes.
			foreach (Table table in _db.Tables)
			{
				foreach (ForeignKey fk in table.ForeignKeys)
					RunDDL(fk.Name, DBEventType.CreateForeignKey, GetForeignKeyScript(table, fk));
				foreach (CheckConstraint check in table.CheckConstraints)
					RunDDL(check.Name, DBEventType.CreateCheckConstraint, GetCheckConstraintScript(table, check));
				foreach (Index index in table.Indexes)
					RunDDL(index.Name, DBEventType.CreateIndex, GetIndexScript(table, index));
			}
		}

		internal void CreateSPs()
		{
			foreach (SP sp in _db.SPs)
				CreateSP(sp);
		}

		internal void CreateViews()
		{
			foreach (View view in _db.Views)
				CreateView(view);
		}

		private bool CreateSP(SP sp)
		{
			// An existing procedure is dropped first because CREATE PROCEDURE fails on a name in
			// use; the drop is not logged, only the create is.
			if (ObjectExist(ObjectType.StoredProcedure, "", sp.Name))
				ExecuteSQL("DROP PROCEDURE [dbo]." + Q(sp.Name));
			return RunDDL(sp.Name, DBEventType.CreateStoredProcedure, sp.CommandLine);
		}

		private bool CreateView(View view)
		{
			// Existence is checked by name in sys.views in any schema, then the view is dropped
			// from dbo and recreated.
			if (ViewExists(view.Name))
				ExecuteSQL("DROP VIEW [dbo]." + Q(view.Name));
			return RunDDL(view.Name, DBEventType.CreateView, view.CommandLine);
		}

		private bool ViewExists(string viewName)
		{
			// COUNT(*) always returns one row, so the conversion always gets a number.
			return Convert.ToInt32(ExecuteSQLScalarParams("SELECT COUNT(*) FROM sys.views WHERE name = @name", new SqlParameter("@name", viewName))) > 0;
		}

		private object ExecuteSQLScalarParams(string sql, params SqlParameter[] parameters)
		{
			using (SqlConnection conn = OpenConnection())
			using (SqlCommand cmd = Command(conn, sql, parameters))
				return cmd.ExecuteScalar();
		}

		#endregion

		#region Tables, keys, indexes and fields

		public bool CreateTable(string tableName)
		{
			// Creates the table with its primary key and indexes; foreign keys and check
			// constraints need CreateForeignKey and CreateCheckConstraint.
			Table table = GetTable(tableName);
			RunDDL(tableName, DBEventType.CreateTable, GetCreateTableScript(table));
			foreach (Index index in table.Indexes)
				RunDDL(index.Name, DBEventType.CreateIndex, GetIndexScript(table, index));
			return true;
		}

		/// <summary>
		/// Import tables stand for every build; the one of that name valid for the version is made
		/// on the database of the given login.
		/// </summary>
		public bool CreateImportTable(LoginInfo loginInfo, string tableName)
		{
			// The import table comes from the factory, not from the current model's table list.
			OpusTables opusTables = new OpusTables(_db);
			Table table = opusTables.AddImportTable(tableName);
			if (table == null)
				throw new OpusException("The import table " + tableName + " has no definition in this version.");
			LoginInfo current = _loginInfo;
			// While swapped, every statement of this instance, including the event insert done by
			// RunDDL, goes to the given login's database; the finally restores the previous login
			// even when the create fails.
			_loginInfo = loginInfo;
			try
			{
				return RunDDL(tableName, DBEventType.CreateTable, GetCreateTableScript(table));
			}
			finally
			{
				_loginInfo = current;
			}
		}

		public bool CreatePrimaryKey(string tableName)
		{
			Table table = GetTable(tableName);
			// Adds the model's primary key to an existing table; SQL Server rejects it if the
			// table already has a primary key.
			return RunDDL(table.PrimaryKey.Name, DBEventType.CreatePrimaryKey, GetAddPrimaryKeyScript(table));
		}

		public bool CreateForeignKey(string tableName, string foreignKeyName)
		{
			Table table = GetTable(tableName);
			ForeignKey fk = Find<ForeignKey>(table.ForeignKeys, foreignKeyName);
			if (fk == null)
				throw new OpusException("The foreign key " + foreignKeyName + " has no definition in this version.");
			return RunDDL(foreignKeyName, DBEventType.CreateForeignKey, GetForeignKeyScript(table, fk));
		}

		public bool CreateCheckConstraint(string tableName, string checkConstraintName)
		{
			Table table = GetTable(tableName);
			CheckConstraint check = Find<CheckConstraint>(table.CheckConstraints, checkConstraintName);
			if (check == null)
				throw new OpusException("The check constraint " + checkConstraintName + " has no definition in this version.");
			return RunDDL(checkConstraintName, DBEventType.CreateCheckConstraint, GetCheckConstraintScript(table, check));
		}

		public bool CreateIndex(string tableName, string indexName)
		{
			Table table = GetTable(tableName);
			Index index = Find<Index>(table.Indexes, indexName);
			if (index == null)
				throw new OpusException("The index " + indexName + " has no definition in this version.");
			return RunDDL(indexName, DBEventType.CreateIndex, GetIndexScript(table, index));
		}

		public bool CreateField(string tableName, string fieldName)
		{
			Table table = GetTable(tableName);
			Field field = GetField(table, fieldName);
			// The event target is table.field, e.g. Orders.Created; adding a NOT NULL column
			// without a default fails on a table that already has rows, which CreateControlField
			// avoids.
			return RunDDL(tableName + "." + fieldName, DBEventType.CreateField,
				"ALTER TABLE [dbo]." + Q(tableName) + " ADD " + GetFieldDefinition(tableName, field));
		}

		/// <summary>
		/// A control field is added as the definition says, but NULL allowed, so that existing rows
		/// take it; the caller fills it and tightens it afterwards.
		/// </summary>
		public bool CreateControlField(string tableName, string fieldName)
		{
			Table table = GetTable(tableName);
			Field field = GetField(table, fieldName);
			// The shared Field object is changed only while the script is built and restored in
			// the finally, so the model keeps its own nullability; a primary key field still comes
			// out NOT NULL.
			bool allowNull = field.AllowNull;
			field.AllowNull = true;
			try
			{
				return RunDDL(tableName + "." + fieldName, DBEventType.CreateField,
					"ALTER TABLE [dbo]." + Q(tableName) + " ADD " + GetFieldDefinition(tableName, field));
			}
			finally
			{
				field.AllowNull = allowNull;
			}
		}

		private bool AlterColumn(string tableName, Field field)
		{
			// ALTER COLUMN carries only type and nullability; identity, defaults and other
			// constraints of the column are not touched.
			string sql = "ALTER TABLE [dbo]." + Q(tableName) + " ALTER COLUMN " + Q(field.Name) + " " + GetSqlType(field) +
				(field.AllowNull ? " NULL" : " NOT NULL");
			return RunDDL(tableName + "." + field.Name, DBEventType.UpdateField, sql);
		}

		/// <summary>
		/// Builds a throwaway Field so the typed UpdateField overloads can reuse AlterColumn;
		/// length 0 means max for variable-length types.
		/// </summary>
		private Field FieldOf(string fieldName, FieldType type, short length, byte precision, byte scale, bool allowNull)
		{
			Field field = new Field(fieldName);
			field.Type = type;
			field.Length = length;
			field.Precision = precision;
			field.Scale = scale;
			field.AllowNull = allowNull;
			return field;
		}

		public bool UpdateField(string tableName, string fieldName, FieldType newFieldtype)
		{
			return UpdateField(tableName, fieldName, newFieldtype, true);
		}

		public bool UpdateField(string tableName, string fieldName, FieldType newFieldtype, bool allowNulls)
		{
			// Length 0 here makes a variable-length target max, e.g. opNvarchar becomes
			// nvarchar(max) NULL.
			return AlterColumn(tableName, FieldOf(fieldName, newFieldtype, 0, 0, 0, allowNulls));
		}

		public bool UpdateField(string tableName, string fieldName, FieldType newFieldtype, short fieldLength)
		{
			return UpdateField(tableName, fieldName, newFieldtype, fieldLength, true);
		}

		public bool UpdateField(string tableName, string fieldName, FieldType newFieldtype, short fieldLength, bool allowNulls)
		{
			return AlterColumn(tableName, FieldOf(fieldName, newFieldtype, fieldLength, 0, 0, allowNulls));
		}

		public bool UpdateField(string tableName, string fieldName, FieldType newFieldtype, short fieldPrecision, short fieldScale)
		{
			return UpdateField(tableName, fieldName, newFieldtype, fieldPrecision, fieldScale, true);
		}

		public bool UpdateField(string tableName, string fieldName, FieldType newFieldtype, short fieldPrecision, short fieldScale, bool allowNulls)
		{
			// Precision and scale are cut to byte, keeping only the low 8 bits; values up to 255
			// pass unchanged, e.g. 18 and 4 give decimal(18, 4).
			return AlterColumn(tableName, FieldOf(fieldName, newFieldtype, 0, (byte)fieldPrecision, (byte)fieldScale, allowNulls));
		}

		/// <summary>
		/// Brings the column to its definition in this version.
		/// </summary>
		public bool UpdateField(string tableName, string fieldName)
		{
			Table table = GetTable(tableName);
			// Uses the current model's field definition as it stands, type and nullability both.
			return AlterColumn(tableName, GetField(table, fieldName));
		}

		public bool UpdateControlField(string tableName, string fieldName, FieldType newFieldtype, short fieldLength)
		{
			// Control-field overloads allow NULL unless told otherwise, matching
			// CreateControlField.
			return UpdateField(tableName, fieldName, newFieldtype, fieldLength, true);
		}

		public bool UpdateControlField(string tableName, string fieldName, FieldType newFieldtype, short fieldLength, bool allowNulls)
		{
			return UpdateField(tableName, fieldName, newFieldtype, fieldLength, allowNulls);
		}

		public bool UpdateControlField(string tableName, string fieldName, FieldType newFieldtype, short fieldPrecision, short fieldScale)
		{
			return UpdateField(tableName, fieldName, newFieldtype, fieldPrecision, fieldScale, true);
		}

		public bool UpdateControlField(string tableName, string fieldName, FieldType newFieldtype, short fieldPrecision, short fieldScale, bool allowNulls)
		{
			return UpdateField(tableName, fieldName, newFieldtype, fieldPrecision, fieldScale, allowNulls);
		}

		public bool UpdateField(Field field)
		{
			return AlterColumn(field.Table.Name, field);
		}

		public bool UpdateField(Field field, bool allowNulls)
		{
			// Unlike CreateControlField, this changes the passed field's AllowNull for good.
			field.AllowNull = allowNulls;
			return AlterColumn(field.Table.Name, field);
		}

		public bool DeleteField(string tableName, string fieldName)
		{
			// A default constraint on the column would keep it from being dropped.
			string dc = GetObjectName(ObjectType.Column, tableName, fieldName);
			// The constraint drop runs outside RunDDL, so it is not logged, and its failure throws
			// before the column drop is tried.
			if (!string.IsNullOrEmpty(dc))
				ExecuteSQL("ALTER TABLE [dbo]." + Q(tableName) + " DROP CONSTRAINT " + Q(dc));
			return RunDDL(tableName + "." + fieldName, DBEventType.DeleteField,
				"ALTER TABLE [dbo]." + Q(tableName) + " DROP COLUMN " + Q(fieldName));
		}

		public bool DeletePrimaryKey(string tableName, string pkName)
		{
			return RunDDL(pkName, DBEventType.DeletePrimaryKey, "ALTER TABLE [dbo]." + Q(tableName) + " DROP CONSTRAINT " + Q(pkName));
		}

		public bool DeleteForeignKey(string tableName, string foreignKeyName)
		{
			return RunDDL(foreignKeyName, DBEventType.DeleteConstraint, "ALTER TABLE [dbo]." + Q(tableName) + " DROP CONSTRAINT " + Q(foreignKeyName));
		}

		public bool DeleteIndex(string tableName, string indexName)
		{
			return RunDDL(indexName, DBEventType.DeleteIndex, "DROP INDEX " + Q(indexName) + " ON [dbo]." + Q(tableName));
		}

		public bool DeleteConstraint(ConstraintType constraintType, string tableName, string constraintName)
		{
			// Index constraints go through DROP INDEX; any other kind uses ALTER TABLE ... DROP
			// CONSTRAINT.
			if (constraintType == ConstraintType.IndexConstraint)
				return DeleteIndex(tableName, constraintName);
			return RunDDL(constraintName, DBEventType.DeleteConstraint, "ALTER TABLE [dbo]." + Q(tableName) + " DROP CONSTRAINT " + Q(constraintName));
		}

		public bool DeleteTable(string tableName)
		{
			return RunDDL(tableName, DBEventType.DeleteTable, "DROP TABLE [dbo]." + Q(tableName));
		}

		/// <summary>
		/// 0 when the table was dropped, 1 when it does not exist, -1 on an error.
		/// </summary>
		public int DeleteTable(string databaseName, string tableName)
		{
			try
			{
				using (SqlConnection conn = OpenConnection())
				{
					// Switches this connection to the named database, so the table may live
					// outside the login's own database.
					conn.ChangeDatabase(databaseName);
					// OBJECT_ID with type U finds only user tables; an unknown name yields NULL,
					// which ExecuteScalar returns as DBNull.Value, giving result 1.
					using (SqlCommand exists = Command(conn, "SELECT OBJECT_ID(@name, 'U')", new SqlParameter("@name", "dbo." + tableName)))
						if (exists.ExecuteScalar() == DBNull.Value)
							return 1;
					using (SqlCommand drop = Command(conn, "DROP TABLE [dbo]." + Q(tableName)))
						drop.ExecuteNonQuery();
				}
				return 0;
			}
			catch (SqlException)
			{
				// Failures here are not recorded as events.
				return -1;
			}
		}

		#endregion

		#region Procedures, views, functions, scripts and conversions

		public bool CreateSP(string spName)
		{
			SP sp = _db.SPs[spName];
			// A definition without text counts as missing, since there is nothing to run.
			if (sp == null || string.IsNullOrEmpty(sp.CommandLine))
				throw new OpusException("The stored procedure " + spName + " has no definition in this version.");
			return CreateSP(sp);
		}

		public bool CreateView(string viewName)
		{
			View view = _db.Views[viewName];
			if (view == null || string.IsNullOrEmpty(view.CommandLine))
				throw new OpusException("The view " + viewName + " has no definition in this version.");
			return CreateView(view);
		}

		public bool CreateFunction(string functionName)
		{
			Function function = _db.Functions[functionName];
			if (function == null || string.IsNullOrEmpty(function.CommandLine))
				throw new OpusException("The function " + functionName + " has no definition in this version.");
			// Dropped first, as for procedures, because CREATE FUNCTION fails on a name in use;
			// the drop is not logged.
			if (ObjectExist(ObjectType.Function, "", functionName))
				ExecuteSQL("DROP FUNCTION [dbo]." + Q(functionName));
			return RunDDL(functionName, DBEventType.CreateFunction, function.CommandLine);
		}

		public bool RunScript(Script script)
		{
			return RunDDL(script.Name, DBEventType.RunScript, script.CommandLine);
		}

		/// <summary>
		/// Runs the conversion method of that name of OpusConvert; OpusConvert records the event.
		/// </summary>
		public bool RunConvert(string MethodName)
		{
			bool done = false;
			InvokeConvert(MethodName, ref done);
			// done stays false unless InvokeConvert sets it; then the conversion is treated as
			// unavailable and an OpusException is thrown.
			if (!done)
				throw new OpusException("The conversions (OpusConvert) are not part of this build; " + MethodName + " cannot run.");
			return true;
		}

		/// <summary>
		/// Runs the conversion whose OpusDB attribute carries that number.
		/// </summary>
		public bool RunConvert(short convertNO)
		{
			bool done = false;
			InvokeConvert(convertNO, ref done);
			if (!done)
				throw new OpusException("The conversions (OpusConvert) are not part of this build; " + convertNO + " cannot run.");
			return true;
		}

		/// <summary>
		/// Done by OpusConvert (MSSQLDM.Convert.cs).
		/// </summary>
		partial void InvokeConvert(string methodName, ref bool done);
		partial void InvokeConvert(short convertNo, ref bool done);

		public bool DeleteSP(string spName)
		{
			// The IF OBJECT_ID guard lets the step succeed when the procedure is already gone;
			// type P limits it to procedures. Literal quotes the name as N'dbo.name'.
			return RunDDL(spName, DBEventType.DeleteStoredProcedure, "IF OBJECT_ID(" + Literal("dbo." + spName) + ", 'P') IS NOT NULL DROP PROCEDURE [dbo]." + Q(spName));
		}

		public bool DeleteView(string viewName)
		{
			return RunDDL(viewName, DBEventType.DeleteView, "IF OBJECT_ID(" + Literal("dbo." + viewName) + ", 'V') IS NOT NULL DROP VIEW [dbo]." + Q(viewName));
		}

		public bool RefreshViews()
		{
			// Names are read in full before the first refresh; sp_refreshview rebinds each view to
			// the current definitions of the objects it uses. is_ms_shipped = 0 leaves out system
			// views, and a failing view stops the loop.
			foreach (string view in ReadNames("SELECT name FROM sys.views WHERE is_ms_shipped = 0"))
				RunDDL(view, DBEventType.RefreshView, "EXEC sp_refreshview " + Literal("dbo." + view));
			return true;
		}

		private List<string> ReadNames(string sql)
		{
			List<string> names = new List<string>();
			foreach (ArrayList row in ExecuteSQLReader(sql))
				names.Add(Convert.ToString(row[0]));
			return names;
		}

		private static void Step(ProgressBar pBar, int count)
		{
			if (pBar == null)
				return;
			// The maximum is reset on every step from the count, at least 1, and Value stops
			// there, so a count of 0 still gives a valid bar.
			pBar.Minimum = 0;
			pBar.Maximum = Math.Max(count, 1);
			if (pBar.Value < pBar.Maximum)
				pBar.Value++;
			// Lets the form repaint and handle input while the long loop runs on the UI thread.
			Application.DoEvents();
		}

		public bool RepairViews(ProgressBar pBar)
		{
			// Views are rebuilt from the factory for the current model and login, not taken from
			// _db.Views.
			Views views = new OpusView(_db, _loginInfo).AddViews();
			// Value 0 restarts the bar; Step then fills it one unit per object.
			if (pBar != null) pBar.Value = 0;
			foreach (View view in views)
			{
				CreateView(view);
				Step(pBar, views.Count);
			}
			return true;
		}

		public bool RepairSP(ProgressBar pBar)
		{
			SPs sps = new OpusSP(_db).AddSPs();
			if (pBar != null) pBar.Value = 0;
			foreach (SP sp in sps)
			{
				CreateSP(sp);
				Step(pBar, sps.Count);
			}
			return true;
		}

		public bool RepairSF(ProgressBar pBar)
		{
			Functions functions = new OpusFunction(_db).AddFunctions();
			if (pBar != null) pBar.Value = 0;
			foreach (Function function in functions)
			{
				if (ObjectExist(ObjectType.Function, "", function.Name))
					ExecuteSQL("DROP FUNCTION [dbo]." + Q(function.Name));
				RunDDL(function.Name, DBEventType.CreateFunction, function.CommandLine);
				Step(pBar, functions.Count);
			}
			return true;
		}

		/// <summary>
		/// Recreates functions, stored procedures and views as they stand in the given version.
		/// </summary>
		public bool RepairDB(DataDBVersion _objDataDBVersion, ProgressBar pBar)
		{
			// Replaces the model with the given version and lends it the current login when it has
			// none.
			_db = new DB(_objDataDBVersion);
			if (_db.LoginInfo == null)
				_db.LoginInfo = _loginInfo;
			// Functions first, then procedures, then views; each repair returns true or throws, so
			// an exception in one skips the rest.
			return RepairSF(pBar) && RepairSP(pBar) && RepairViews(pBar);
		}

		#endregion

		#region DBGenerate and DBEvents

		public int InsertDBGenerate()
		{
			return InsertDBGenerate((short)_db.CurrentAppVer, _db.CurrentDBVer);
		}

		public int InsertDBGenerate(short startDBVer)
		{
			return InsertDBGenerate((short)_db.CurrentAppVer, startDBVer);
		}

		/// <summary>
		/// Starts a DBGenerate row for this run (in progress) and keeps its ID for the events.
		/// </summary>
		public int InsertDBGenerate(short appVer, short dbVer)
		{
			// SCOPE_IDENTITY returns the identity made by this INSERT in this batch, not one made
			// by a trigger; the row stays in progress until UpdateDBGenerate marks it OK.
			_dbGenerateID = Convert.ToInt32(ExecuteSQLScalarParams(
				"INSERT INTO DBGenerate (AppVer, DBVer, RevDate, Status) VALUES (@AppVer, @DBVer, getdate(), @Status); SELECT CAST(SCOPE_IDENTITY() AS int)",
				new SqlParameter("@AppVer", appVer), new SqlParameter("@DBVer", dbVer),
				new SqlParameter("@Status", (byte)DBGenerateStatus.InProgress)));
			return _dbGenerateID;
		}

		public int UpdateDBGenerate(short currentDBVer)
		{
			return UpdateDBGenerate((short)_db.CurrentAppVer, currentDBVer);
		}

		/// <summary>
		/// Records the version the run has reached on its DBGenerate row, marked OK.
		/// </summary>
		public int UpdateDBGenerate(short appVer, short dbVer)
		{
			// Rewrites the row of _dbGenerateID with the versions reached and the current server
			// time, status OK.
			ExecuteSQL("UPDATE DBGenerate SET AppVer = @AppVer, DBVer = @DBVer, RevDate = getdate(), Status = @Status WHERE DBGenerateID = @ID",
				new SqlParameter("@AppVer", appVer), new SqlParameter("@DBVer", dbVer),
				new SqlParameter("@Status", (byte)DBGenerateStatus.OK), new SqlParameter("@ID", _dbGenerateID));
			return _dbGenerateID;
		}

		public bool UpdateDBEvents(int dbGenerateID, string targetName, DBEventType eventCode, string eventInformation, bool eventSucceded, string eventDescription, short appVer, short dbVer, string errorMsg, byte retries = 0)
		{
			// EventSucceed and Status hold the same outcome in two forms.
			DBEventStatus status = eventSucceded ? DBEventStatus.OK : DBEventStatus.Error;
			// Target name, information, description and error text are cut to 100, 7000, 300 and
			// 300 characters before the insert, and null becomes an empty string.
			ExecuteSQL("INSERT INTO DBEvents (DBGenerate_ID, TargetName, EventSucceed, EventCode, EventInformation, EventDescription, AppVer, DBVer, ErrorMsg, Retries, Status) " +
				"VALUES (@DBGenerate_ID, @TargetName, @EventSucceed, @EventCode, @EventInformation, @EventDescription, @AppVer, @DBVer, @ErrorMsg, @Retries, @Status)",
				new SqlParameter("@DBGenerate_ID", dbGenerateID),
				new SqlParameter("@TargetName", Cut(targetName, 100)),
				new SqlParameter("@EventSucceed", eventSucceded),
				new SqlParameter("@EventCode", (short)eventCode),
				new SqlParameter("@EventInformation", Cut(eventInformation, 7000)),
				new SqlParameter("@EventDescription", Cut(eventDescription, 300)),
				new SqlParameter("@AppVer", appVer),
				new SqlParameter("@DBVer", dbVer),
				new SqlParameter("@ErrorMsg", Cut(errorMsg, 300)),
				new SqlParameter("@Retries", retries),
				new SqlParameter("@Status", (byte)status));
			return true;
		}

		private static string Cut(string value, int length)
		{
			if (value == null)
				return "";
			// e.g. a 120-character target name keeps its first 100 characters.
			return value.Length > length ? value.Substring(0, length) : value;
		}

		/// <summary>
		/// The last DB version reached per application version, from the DBGenerate rows that
		/// ended OK.
		/// </summary>
		internal Dictionary<short, short> GetOpusUpdateTrackInfo()
		{
			Dictionary<short, short> track = new Dictionary<short, short>();
			// Only successful runs count; for AppVer 5, rows with DBVer 30 and 31 give the entry 5
			// to 31. Rows with a NULL version are skipped.
			foreach (ArrayList row in ExecuteSQLReader("SELECT AppVer, MAX(DBVer) FROM DBGenerate WHERE Status = " + (byte)DBGenerateStatus.OK + " GROUP BY AppVer"))
				if (row[0] != null && row[1] != null)
					track[Convert.ToInt16(row[0])] = Convert.ToInt16(row[1]);
			return track;
		}

		#endregion

		#region Object lookups

		private static string TypeCode(ObjectType type)
		{
			switch (type)
			{
				case ObjectType.Table: return "U";
				case ObjectType.ForeignKey: return "F";
				// The text closes and reopens quotes, so inside "type IN ('" + ... + "')" it gives
				// IN ('FN', 'IF', 'TF'), covering scalar, inline and table-valued functions.
				case ObjectType.Function: return "FN', 'IF', 'TF";
				case ObjectType.PrimaryKey: return "PK";
				case ObjectType.StoredProcedure: return "P";
				case ObjectType.CheckConstraint: return "C";
				// Types with no code give IN (''), which matches no object, so ObjectExist is
				// false and GetObjectName gives "".
				default: return "";
			}
		}

		/// <summary>
		/// The name of an object: for a column its default constraint, for the other types the
		/// object itself; "" when there is none.
		/// </summary>
		public string GetObjectName(ObjectType TypeOfObject, string tableName, string objectName)
		{
			string sql;
			switch (TypeOfObject)
			{
				case ObjectType.Column:
					// For a column the result is the name of its default constraint, which
					// DeleteField drops before the column.
					sql = "SELECT dc.name FROM sys.default_constraints dc JOIN sys.columns c ON c.object_id = dc.parent_object_id AND c.column_id = dc.parent_column_id WHERE dc.parent_object_id = OBJECT_ID(@table) AND c.name = @name";
					break;
				case ObjectType.Index:
					sql = "SELECT name FROM sys.indexes WHERE object_id = OBJECT_ID(@table) AND name = @name";
					break;
				case ObjectType.PrimaryKey:
					// The primary key is looked up by table alone; objectName is ignored.
					sql = "SELECT name FROM sys.key_constraints WHERE type = 'PK' AND parent_object_id = OBJECT_ID(@table)";
					break;
				default:
					// The default branch finds objects by name in any schema; @table is passed to
					// every query, even where the SQL does not use it.
					sql = "SELECT name FROM sys.objects WHERE name = @name AND type IN ('" + TypeCode(TypeOfObject) + "')";
					break;
			}
			object name = ExecuteSQLScalarParams(sql, new SqlParameter("@table", "dbo." + tableName), new SqlParameter("@name", objectName));
			// No row gives null and a NULL value gives DBNull; both become "".
			return name == null || name == DBNull.Value ? "" : Convert.ToString(name);
		}

		/// <summary>
		/// The SQL xtype of a column's type (sys.columns.system_type_id).
		/// </summary>
		public byte GetObjectXType(ObjectType TypeOfObject, string tableName, string objectName)
		{
			object xtype = ExecuteSQLScalarParams("SELECT system_type_id FROM sys.columns WHERE object_id = OBJECT_ID(@table) AND name = @name",
				new SqlParameter("@table", "dbo." + tableName), new SqlParameter("@name", objectName));
			// 0 means the column was not found; GetFieldType maps 0, like any unlisted id, to
			// opNone.
			return xtype == null || xtype == DBNull.Value ? (byte)0 : Convert.ToByte(xtype);
		}

		public FieldType GetFieldType(byte xtype)
		{
			// Keys are the system_type_id values GetObjectXType returns; any id without a case
			// returns opNone.
			switch (xtype)
			{
				case 127: return FieldType.opBigInt;
				case 56: return FieldType.opInt;
				case 52: return FieldType.opSmallInt;
				case 48: return FieldType.opTinyInt;
				case 104: return FieldType.opBit;
				case 106: return FieldType.opDecimal;
				case 108: return FieldType.opNumeric;
				case 62: return FieldType.opFloat;
				case 59: return FieldType.opReal;
				case 61: return FieldType.opDateTime;
				case 58: return FieldType.opSmallDateTime;
				case 175: return FieldType.opChar;
				case 167: return FieldType.opVarchar;
#pragma warning disable 618
				case 35: return FieldType.opText;
				case 99: return FieldType.opNtext;
				case 34: return FieldType.opImage;
#pragma warning restore 618
				case 231: return FieldType.opNvarchar;
				case 239: return FieldType.opNchar;
				case 173: return FieldType.opBinary;
				case 165: return FieldType.opVarbinary;
				case 189: return FieldType.opTimestamp;
				case 36: return FieldType.opUniqueidentifier;
				case 241: return FieldType.opXML;
				default: return FieldType.opNone;
			}
		}

		public bool ObjectExist(ObjectType TypeOfObject, string tableName, string objectName)
		{
			string sql;
			switch (TypeOfObject)
			{
				case ObjectType.Column:
					sql = "SELECT COUNT(*) FROM sys.columns WHERE object_id = OBJECT_ID(@table) AND name = @name";
					break;
				case ObjectType.Table:
					// Tables are matched by name in any schema, while columns, indexes and keys
					// resolve the table as dbo.tableName.
					sql = "SELECT COUNT(*) FROM sys.tables WHERE name = @name";
					break;
				case ObjectType.Index:
					sql = "SELECT COUNT(*) FROM sys.indexes WHERE object_id = OBJECT_ID(@table) AND name = @name";
					break;
				case ObjectType.PrimaryKey:
					sql = "SELECT COUNT(*) FROM sys.key_constraints WHERE type = 'PK' AND parent_object_id = OBJECT_ID(@table) AND name = @name";
					break;
				default:
					sql = "SELECT COUNT(*) FROM sys.objects WHERE name = @name AND type IN ('" + TypeCode(TypeOfObject) + "')";
					break;
			}
			return Convert.ToInt32(ExecuteSQLScalarParams(sql, new SqlParameter("@table", "dbo." + tableName), new SqlParameter("@name", objectName))) > 0;
		}

		public bool IsDatabaseLocked()
		{
			// DB_NAME() is the connection's current database, the one of LoginInfo.
			return Convert.ToInt32(ExecuteSQLScalarParams("SELECT CAST(is_read_only AS int) FROM sys.databases WHERE name = DB_NAME()")) == 1;
		}

		/// <summary>
		/// Records the DB version reached on the current DBGenerate row.
		/// </summary>
		public void UpdateINI(short dbVer)
		{
			// Nothing is written to a file; the version goes only to the DBGenerate row.
			UpdateDBGenerate(dbVer);
		}

		#endregion

		#region Predefined data

		public void UpdatePreDefValue(DataTable dt, int id, bool updateFromSupply = true)
		{
			bool done = false;
			// SavePreDef gets a copy, so the caller's DataTable is not changed through it; done
			// stays false unless SavePreDef sets it, and then an OpusException follows.
			SavePreDef(dt.Copy(), id, updateFromSupply, ref done);
			if (!done)
				throw new OpusException("Writing predefined data (DBModifier) is not part of this build.");
		}

		public void AddPreDefValue(DataTable dt)
		{
			bool done = false;
			// A null id asks SavePreDef for all rows of the table.
			SavePreDef(dt.Copy(), null, false, ref done);
			if (!done)
				throw new OpusException("Writing predefined data (DBModifier) is not part of this build.");
		}

		/// <summary>
		/// Done by DBModifier (MSSQLDM.PreDef.cs): the rows of the table with that key, or all
		/// rows when id is null.
		/// </summary>
		partial void SavePreDef(DataTable dt, int? id, bool updateFromSupply, ref bool done);

		/// <summary>
		/// Deletes the predefined row whose key (the table's own ID column) has that value.
		/// </summary>
		public void DeletePreDefValue(string tableName, int id)
		{
			DataTable dt = _db.PreDefinedDataTables[tableName];
			// The key is the first primary-key column of the loaded predefined table, else the
			// table name plus ID, e.g. Country gives CountryID; only that one column is compared.
			string key = dt != null && dt.PrimaryKey.Length > 0 ? dt.PrimaryKey[0].ColumnName : tableName + "ID";
			ExecuteSQL("DELETE FROM [dbo]." + Q(tableName) + " WHERE " + Q(key) + " = @id", new SqlParameter("@id", id));
		}

		#endregion

		#region Logins and users

		private static string RoleName(DBManager.SQLServerRole role)
		{
			return role.ToString();
		}

		private static string RoleName(DBManager.SQLDatabaseRole role)
		{
			// Enum names serve as role names except dbOwner, which maps to db_owner.
			return role == DBManager.SQLDatabaseRole.dbOwner ? "db_owner" : role.ToString();
		}

		private int RunMaster(string sql, params SqlParameter[] parameters)
		{
			using (SqlConnection conn = OpenMasterConnection())
			using (SqlCommand cmd = Command(conn, sql, parameters))
				return cmd.ExecuteNonQuery();
		}

		private object ScalarMaster(string sql, params SqlParameter[] parameters)
		{
			using (SqlConnection conn = OpenMasterConnection())
			using (SqlCommand cmd = Command(conn, sql, parameters))
				return cmd.ExecuteScalar();
		}

		private object ScalarIn(string databaseName, string sql, params SqlParameter[] parameters)
		{
			using (SqlConnection conn = OpenMasterConnection())
			{
				// Opens on master with the login's credentials and then switches, so any database
				// on the server can be targeted by name.
				conn.ChangeDatabase(databaseName);
				using (SqlCommand cmd = Command(conn, sql, parameters))
					return cmd.ExecuteScalar();
			}
		}

		private int RunIn(string databaseName, string sql, params SqlParameter[] parameters)
		{
			using (SqlConnection conn = OpenMasterConnection())
			{
				conn.ChangeDatabase(databaseName);
				using (SqlCommand cmd = Command(conn, sql, parameters))
					return cmd.ExecuteNonQuery();
			}
		}

		public int CreateSQLLogin(string loginName, string password)
		{
			try
			{
				// Returns 1 when the login already exists, 0 when created, -1 on any SqlException.
				if (Convert.ToInt32(ScalarMaster("SELECT COUNT(*) FROM sys.server_principals WHERE name = @name", new SqlParameter("@name", loginName))) > 0)
					return 1;
				// CREATE LOGIN takes no parameters: the name and the password go in as quoted
				// identifier and literal, built by QUOTENAME on the server.
				RunMaster("DECLARE @sql nvarchar(max) = N'CREATE LOGIN ' + QUOTENAME(@name) + N' WITH PASSWORD = ' + QUOTENAME(@password, '''') + N', CHECK_POLICY = OFF'; EXEC (@sql)",
					new SqlParameter("@name", loginName), new SqlParameter("@password", password));
				return 0;
			}
			catch (SqlException)
			{
				return -1;
			}
		}

		public int CreateSQLLogin(string loginName, string password, DBManager.SQLServerRole role)
		{
			int result = CreateSQLLogin(loginName, password);
			// The role is added only to a new login; an existing login returns 1 unchanged, and
			// AddSQLRole's own code is not passed on.
			if (result == 0)
				AddSQLRole(loginName, role);
			return result;
		}

		public int CreateSQLUser(string loginName, string userName, string databaseName, DBManager.SQLDatabaseRole role)
		{
			try
			{
				if (Convert.ToInt32(ScalarIn(databaseName, "SELECT COUNT(*) FROM sys.database_principals WHERE name = @name", new SqlParameter("@name", userName))) > 0)
					return 1;
				// User creation and role membership run in one batch; if sp_addrolemember fails
				// the user already exists and the result is -1, so a second call then returns 1.
				RunIn(databaseName, "DECLARE @sql nvarchar(max) = N'CREATE USER ' + QUOTENAME(@user) + N' FOR LOGIN ' + QUOTENAME(@login); EXEC (@sql); EXEC sp_addrolemember @role, @user",
					new SqlParameter("@user", userName), new SqlParameter("@login", loginName), new SqlParameter("@role", RoleName(role)));
				return 0;
			}
			catch (SqlException)
			{
				return -1;
			}
		}

		public int AddSQLRole(string loginName, DBManager.SQLServerRole role)
		{
			try
			{
				// Codes: -1 when the login is missing, -2 on a SqlException, 0 when the role was
				// added.
				if (Convert.ToInt32(ScalarMaster("SELECT COUNT(*) FROM sys.server_principals WHERE name = @name", new SqlParameter("@name", loginName))) == 0)
					return -1;
				RunMaster("EXEC sp_addsrvrolemember @login, @role", new SqlParameter("@login", loginName), new SqlParameter("@role", RoleName(role)));
				return 0;
			}
			catch (SqlException)
			{
				return -2;
			}
		}

		public int RemoveSQLRole(string loginName, DBManager.SQLServerRole role)
		{
			try
			{
				if (Convert.ToInt32(ScalarMaster("SELECT COUNT(*) FROM sys.server_principals WHERE name = @name", new SqlParameter("@name", loginName))) == 0)
					return -1;
				RunMaster("EXEC sp_dropsrvrolemember @login, @role", new SqlParameter("@login", loginName), new SqlParameter("@role", RoleName(role)));
				return 0;
			}
			catch (SqlException)
			{
				return -2;
			}
		}

		public int DeleteSQLLogin(string loginName)
		{
			try
			{
				// 1 when there is no such login, 0 when dropped, -1 on a SqlException.
				if (Convert.ToInt32(ScalarMaster("SELECT COUNT(*) FROM sys.server_principals WHERE name = @name", new SqlParameter("@name", loginName))) == 0)
					return 1;
				RunMaster("DECLARE @sql nvarchar(max) = N'DROP LOGIN ' + QUOTENAME(@name); EXEC (@sql)", new SqlParameter("@name", loginName));
				return 0;
			}
			catch (SqlException)
			{
				return -1;
			}
		}

		public int DeleteSQLUser(string userName, string databaseName)
		{
			try
			{
				if (Convert.ToInt32(ScalarIn(databaseName, "SELECT COUNT(*) FROM sys.database_principals WHERE name = @name", new SqlParameter("@name", userName))) == 0)
					return 1;
				RunIn(databaseName, "DECLARE @sql nvarchar(max) = N'DROP USER ' + QUOTENAME(@name); EXEC (@sql)", new SqlParameter("@name", userName));
				return 0;
			}
			catch (SqlException)
			{
				return -1;
			}
		}

		public DBManager.LoginExistsResult LoginExists(string loginName, ref int errorCode)
		{
			try
			{
				// No row means no login; is_disabled 1 marks a disabled login as YesInactive.
				// errorCode is set only on failure.
				object disabled = ScalarMaster("SELECT CAST(is_disabled AS int) FROM sys.server_principals WHERE name = @name", new SqlParameter("@name", loginName));
				if (disabled == null || disabled == DBNull.Value)
					return DBManager.LoginExistsResult.LoginDoesNotExist;
				return Convert.ToInt32(disabled) == 1 ? DBManager.LoginExistsResult.YesInactive : DBManager.LoginExistsResult.LoginExists;
			}
			catch (SqlException ex)
			{
				errorCode = ex.Number;
				return DBManager.LoginExistsResult.Error;
			}
		}

		public DBManager.UserExistsResult UserExists(string userName, string databaseName, ref int errorCode)
		{
			try
			{
				return Convert.ToInt32(ScalarIn(databaseName, "SELECT COUNT(*) FROM sys.database_principals WHERE name = @name", new SqlParameter("@name", userName))) > 0
					? DBManager.UserExistsResult.UserExists : DBManager.UserExistsResult.UserDoesNotExist;
			}
			catch (SqlException ex)
			{
				errorCode = ex.Number;
				return DBManager.UserExistsResult.Error;
			}
		}

		public DBManager.LoginExistsInRoleResult LoginExistsInRole(DBManager.SQLServerRole role, string loginName, ref int errorCode)
		{
			try
			{
				// IS_SRVROLEMEMBER returns NULL for an unknown login or role, reported as
				// LoginDoesNotExist.
				object member = ScalarMaster("SELECT IS_SRVROLEMEMBER(@role, @login)", new SqlParameter("@role", RoleName(role)), new SqlParameter("@login", loginName));
				if (member == null || member == DBNull.Value)
					return DBManager.LoginExistsInRoleResult.LoginDoesNotExist;
				return Convert.ToInt32(member) == 1 ? DBManager.LoginExistsInRoleResult.LoginExistsInRole : DBManager.LoginExistsInRoleResult.LoginNotInRole;
			}
			catch (SqlException ex)
			{
				errorCode = ex.Number;
				return DBManager.LoginExistsInRoleResult.Error;
			}
		}

		public DBManager.UserExistsInRoleResult UserExistsInRole(string databaseName, DBManager.SQLDatabaseRole role, string userName, ref int errorCode)
		{
			try
			{
				// IS_ROLEMEMBER is evaluated in the target database; NULL, for an unknown user or
				// role, is reported as UserDoesNotExist.
				object member = ScalarIn(databaseName, "SELECT IS_ROLEMEMBER(@role, @user)", new SqlParameter("@role", RoleName(role)), new SqlParameter("@user", userName));
				if (member == null || member == DBNull.Value)
					return DBManager.UserExistsInRoleResult.UserDoesNotExist;
				return Convert.ToInt32(member) == 1 ? DBManager.UserExistsInRoleResult.UserExistsInRole : DBManager.UserExistsInRoleResult.UserNotInRole;
			}
			catch (SqlException ex)
			{
				errorCode = ex.Number;
				return DBManager.UserExistsInRoleResult.Error;
			}
		}

		public DBManager.ChangePasswordResult ChangeSQLLoginPassword(string oldPassword, string newPassword, string loginName, ref int errorCode)
		{
			try
			{
				// OLD_PASSWORD lets a login change its own password without permission to alter
				// other logins; a wrong old password fails and its error number is returned.
				RunMaster("DECLARE @sql nvarchar(max) = N'ALTER LOGIN ' + QUOTENAME(@name) + N' WITH PASSWORD = ' + QUOTENAME(@new, '''') + N' OLD_PASSWORD = ' + QUOTENAME(@old, ''''); EXEC (@sql)",
					new SqlParameter("@name", loginName), new SqlParameter("@new", newPassword), new SqlParameter("@old", oldPassword));
				return DBManager.ChangePasswordResult.OK;
			}
			catch (SqlException ex)
			{
				errorCode = ex.Number;
				return DBManager.ChangePasswordResult.Error;
			}
		}

		public DBManager.ChangePasswordResult ChangeSQLLoginPassword(string newPassword, string loginName, ref int errorCode)
		{
			try
			{
				// Without OLD_PASSWORD the connected login needs permission to alter the named
				// login.
				RunMaster("DECLARE @sql nvarchar(max) = N'ALTER LOGIN ' + QUOTENAME(@name) + N' WITH PASSWORD = ' + QUOTENAME(@new, ''''); EXEC (@sql)",
					new SqlParameter("@name", loginName), new SqlParameter("@new", newPassword));
				return DBManager.ChangePasswordResult.OK;
			}
			catch (SqlException ex)
			{
				errorCode = ex.Number;
				return DBManager.ChangePasswordResult.Error;
			}
		}

		public DBManager.ChangeUsersLoginResult SQLChangeUsersLogin(string userName, string databaseName, string loginName, ref int errorCode)
		{
			try
			{
				// The login is checked on master first, so a missing login gets its own result
				// instead of a SQL error.
				if (Convert.ToInt32(ScalarMaster("SELECT COUNT(*) FROM sys.server_principals WHERE name = @name", new SqlParameter("@name", loginName))) == 0)
					return DBManager.ChangeUsersLoginResult.LoginDoesNotExist;
				RunIn(databaseName, "DECLARE @sql nvarchar(max) = N'ALTER USER ' + QUOTENAME(@user) + N' WITH LOGIN = ' + QUOTENAME(@login); EXEC (@sql)",
					new SqlParameter("@user", userName), new SqlParameter("@login", loginName));
				return DBManager.ChangeUsersLoginResult.Ok;
			}
			catch (SqlException ex)
			{
				errorCode = ex.Number;
				return DBManager.ChangeUsersLoginResult.Error;
			}
		}

		public DBManager.GetUsersLoginResult SQLGetUsersLogin(string userName, string databaseName, ref string loginName, ref int errorCode)
		{
			try
			{
				// Joined on sid, so a user whose login no longer exists also reads as
				// UserDoesNotExist; loginName is set only on Ok.
				object login = ScalarIn(databaseName, "SELECT sp.name FROM sys.database_principals dp JOIN sys.server_principals sp ON sp.sid = dp.sid WHERE dp.name = @name",
					new SqlParameter("@name", userName));
				if (login == null || login == DBNull.Value)
					return DBManager.GetUsersLoginResult.UserDoesNotExist;
				loginName = Convert.ToString(login);
				return DBManager.GetUsersLoginResult.Ok;
			}
			catch (SqlException ex)
			{
				errorCode = ex.Number;
				return DBManager.GetUsersLoginResult.Error;
			}
		}

		public DBManager.ChangeAllObjectsOwnerResult SQLChangeAllObjectsOwner(string databaseName, string userName, ref int errorCode)
		{
			try
			{
				// SELECT @sql = @sql + ... appends one ALTER SCHEMA TRANSFER per matching row, so
				// one EXEC moves all user tables, views, procedures and functions into the schema
				// named userName; with nothing to move @sql stays empty and EXEC does nothing.
				RunIn(databaseName,
					"DECLARE @sql nvarchar(max) = N''; " +
					"SELECT @sql = @sql + N'ALTER SCHEMA ' + QUOTENAME(@owner) + N' TRANSFER ' + QUOTENAME(SCHEMA_NAME(schema_id)) + N'.' + QUOTENAME(name) + N'; ' " +
					"FROM sys.objects WHERE is_ms_shipped = 0 AND type IN ('U', 'V', 'P', 'FN', 'IF', 'TF') AND SCHEMA_NAME(schema_id) <> @owner; EXEC (@sql)",
					new SqlParameter("@owner", userName));
				return DBManager.ChangeAllObjectsOwnerResult.Ok;
			}
			catch (SqlException ex)
			{
				errorCode = ex.Number;
				return DBManager.ChangeAllObjectsOwnerResult.Error;
			}
		}

		public DBManager.ChangeObjectOwnerResult SQLChangeObjectOwner(string databaseName, string objectName, string oldUserName, string newUserName, ref int errorCode)
		{
			try
			{
				// oldUserName and newUserName are used as schema names: the object moves from
				// schema old to schema new.
				RunIn(databaseName, "DECLARE @sql nvarchar(max) = N'ALTER SCHEMA ' + QUOTENAME(@new) + N' TRANSFER ' + QUOTENAME(@old) + N'.' + QUOTENAME(@name); EXEC (@sql)",
					new SqlParameter("@new", newUserName), new SqlParameter("@old", oldUserName), new SqlParameter("@name", objectName));
				return DBManager.ChangeObjectOwnerResult.Ok;
			}
			catch (SqlException ex)
			{
				errorCode = ex.Number;
				return DBManager.ChangeObjectOwnerResult.Error;
			}
		}

		#endregion

		#region Backup

		public DateTime GetLastBackupDate()
		{
			// msdb records backups server-wide; type D keeps only full database backups of the
			// login's database.
			object date = ScalarMaster("SELECT MAX(backup_finish_date) FROM msdb.dbo.backupset WHERE database_name = @name AND type = 'D'",
				new SqlParameter("@name", _loginInfo.DataBase));
			// DateTime.MinValue stands for no backup recorded, which CheckBackup tests for.
			return date == null || date == DBNull.Value ? DateTime.MinValue : Convert.ToDateTime(date);
		}

		public TimeSpan GetBackupDateDiff()
		{
			// With no backup the span reaches back to year 1, larger than any hour limit.
			return DateTime.Now - GetLastBackupDate();
		}

		/// <summary>
		/// MissingBackup when the database has none, OutdatedBackup when the last is older than
		/// the hours allowed, InputDBPrevOpusDB / InputDBLaterOpusDB when the database's build is
		/// below / above the program's, else None.
		/// </summary>
		public BackupStatus CheckBackup(int maxHoursWithoutBackup)
		{
			DBFetcher fetcher = new DBFetcher();
			fetcher.LoginInfo = _loginInfo;
			int dbBuild = fetcher.GetDBBuild();
			// Build checks come before backup checks: expected build 120 and database build 118
			// give InputDBPrevOpusDB without reading backup history, and _dbBuild 0 skips both
			// comparisons.
			if (_dbBuild != 0 && dbBuild < _dbBuild)
				return BackupStatus.InputDBPrevOpusDB;
			if (_dbBuild != 0 && dbBuild > _dbBuild)
				return BackupStatus.InputDBLaterOpusDB;
			DateTime last = GetLastBackupDate();
			if (last == DateTime.MinValue)
				return BackupStatus.MissingBackup;
			// Hours are compared as a fraction: 24.5 hours since the last backup against a limit
			// of 24 gives OutdatedBackup.
			if ((DateTime.Now - last).TotalHours > maxHoursWithoutBackup)
				return BackupStatus.OutdatedBackup;
			return BackupStatus.None;
		}

		#endregion

		public bool EnableDatabaseFileStream(string dbName, string dbFilePath)
		{
			// Filegroup and file share the name db_FS, and the file goes to a folder of that name
			// under dbFilePath, e.g. dbName Opus and D:\Data give D:\Data\Opus_FS; the filegroup
			// is added before its file, both in one batch, and a failure throws.
			RunMaster("DECLARE @sql nvarchar(max) = N'ALTER DATABASE ' + QUOTENAME(@db) + N' ADD FILEGROUP ' + QUOTENAME(@db + N'_FS') + N' CONTAINS FILESTREAM; " +
				"ALTER DATABASE ' + QUOTENAME(@db) + N' ADD FILE (NAME = ' + QUOTENAME(@db + N'_FS') + N', FILENAME = ' + QUOTENAME(@path, '''') + N') TO FILEGROUP ' + QUOTENAME(@db + N'_FS'); EXEC (@sql)",
				new SqlParameter("@db", dbName), new SqlParameter("@path", System.IO.Path.Combine(dbFilePath, dbName + "_FS")));
			return true;
		}
	}
}
