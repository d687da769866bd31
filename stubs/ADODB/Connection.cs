// Stands in for ADODB.Connection (Microsoft ActiveX Data Objects, COM): a connection string with an OLE DB
// provider is handed on to ADO.NET (SQLOLEDB/SQLNCLI/MSOLEDBSQL -> System.Data.SqlClient, Jet/ACE and other
// OLE DB providers -> System.Data.OleDb, ODBC drivers/DSNs -> System.Data.Odbc), which runs the SQL.
using System;
using System.Collections;
using System.Data;
using System.Data.Common;
using System.Data.Odbc;
using System.Data.OleDb;
using System.Data.SqlClient;
using System.Reflection;
using System.Runtime.InteropServices;

namespace ADODB
{
    public interface _Connection
    {
        string ConnectionString { get; set; }
        int CommandTimeout { get; set; }
        int ConnectionTimeout { get; set; }
        string Provider { get; set; }
        CursorLocationEnum CursorLocation { get; set; }
        int State { get; }
        Errors Errors { get; }
        Properties Properties { get; }
        void Open(string ConnectionString = "", string UserID = "", string Password = "", int Options = -1);
        void Close();
        Recordset Execute(string CommandText, out object RecordsAffected, int Options = -1);
        int BeginTrans();
        void CommitTrans();
        void RollbackTrans();
    }

    public class Connection : _Connection, IDisposable
    {
        private string _connectionString = "";
        private string _provider = "";
        private DbConnection _db;
        private DbTransaction _tx;
        private readonly Errors _errors = new Errors();
        private int _commandTimeout = 30;
        private int _connectionTimeout = 15;

        public Connection() { }

        public string ConnectionString
        {
            get
            {
                if (_provider.Length > 0 && !ConnectionStrings.Parse(_connectionString).ContainsKey("Provider"))
                    return "Provider=" + _provider + (_connectionString.Length > 0 ? ";" + _connectionString : "");
                return _connectionString;
            }
            set
            {
                _connectionString = value ?? "";
                DbConnectionStringBuilder b = ConnectionStrings.Parse(_connectionString);
                if (b.TryGetValue("Provider", out object p)) _provider = Convert.ToString(p);
            }
        }

        public string Provider
        {
            get { return _provider.Length > 0 ? _provider : "MSDASQL"; }
            set { _provider = value ?? ""; }
        }

        public int CommandTimeout { get { return _commandTimeout; } set { _commandTimeout = value; } }
        public int ConnectionTimeout { get { return _connectionTimeout; } set { _connectionTimeout = value; } }
        public CursorLocationEnum CursorLocation { get; set; } = CursorLocationEnum.adUseServer;
        public Errors Errors { get { return _errors; } }
        public Properties Properties { get { return new Properties(this); } }

        public int State
        {
            get { return _db != null && _db.State == System.Data.ConnectionState.Open ? (int)ObjectStateEnum.adStateOpen : (int)ObjectStateEnum.adStateClosed; }
        }

        internal DbConnection DbConnection
        {
            get
            {
                if (_db == null || _db.State != System.Data.ConnectionState.Open)
                    throw AdoError.Create(ErrorValueEnum.adErrObjectClosed, "Operation is not allowed when the object is closed.");
                return _db;
            }
        }

        internal DbTransaction Transaction { get { return _tx; } }
        internal bool IsSqlServer { get { return _db is SqlConnection; } }

        public void Open(string ConnectionString = "", string UserID = "", string Password = "", int Options = -1)
        {
            if (State == (int)ObjectStateEnum.adStateOpen)
                throw AdoError.Create(ErrorValueEnum.adErrObjectOpen, "Operation is not allowed when the object is open.");
            if (!string.IsNullOrEmpty(ConnectionString)) this.ConnectionString = ConnectionString;
            _errors.Clear();
            DbConnection db = ConnectionStrings.CreateConnection(this.ConnectionString, _provider, UserID, Password, _connectionTimeout);
            try
            {
                db.Open();
            }
            catch (Exception ex)
            {
                db.Dispose();
                throw _errors.Fail(ex);
            }
            _db = db;
        }

        public void Close()
        {
            if (_db == null)
                throw AdoError.Create(ErrorValueEnum.adErrObjectClosed, "Operation is not allowed when the object is closed.");
            // A pending transaction is rolled back quietly here and the connection still closes.
            // ADO instead raises an error when Close is called while a transaction is in progress.
            if (_tx != null) { try { _tx.Rollback(); } catch { } _tx = null; }
            _db.Dispose();
            _db = null;
        }

        public Recordset Execute(string CommandText, [Optional] out object RecordsAffected, int Options = -1)
        {
            CommandTypeEnum type = Options == -1 ? CommandTypeEnum.adCmdUnknown : (CommandTypeEnum)(Options & 0x30F);
            using (DbCommand cmd = CreateCommand(CommandText, type, null, false))
            {
                return ExecuteCommand(cmd, out RecordsAffected);
            }
        }

        internal Recordset ExecuteCommand(DbCommand cmd, out object recordsAffected)
        {
            _errors.Clear();
            Recordset rs = new Recordset();
            try
            {
                using (DbDataReader reader = cmd.ExecuteReader())
                {
                    DataTable table = null;
                    // Only the first result that has columns is loaded, and any later ones are
                    // read past and discarded. A batch of several SELECTs therefore gives just its
                    // first rowset. ADO keeps the other rowsets for NextRecordset, and this stub
                    // offers nothing like it.
                    while (true)
                    {
                        if (reader.FieldCount > 0) { table = new DataTable(); table.Load(reader); break; }
                        if (!reader.NextResult()) break;
                    }
                    if (!reader.IsClosed) while (reader.NextResult()) { }
                    recordsAffected = reader.RecordsAffected;
                    if (table != null) rs.OpenFromTable(table, this, CursorTypeEnum.adOpenForwardOnly, LockTypeEnum.adLockReadOnly, cmd.CommandText);
                }
            }
            catch (Exception ex) when (!(ex is COMException))
            {
                throw _errors.Fail(ex);
            }
            return rs;
        }

        /// <summary>
        /// Always returns 1 and refuses a second BeginTrans with error 3246. ADO returns the
        /// nesting level and allows nested transactions where its provider supports them.
        /// </summary>
        public int BeginTrans()
        {
            if (_tx != null)
                throw AdoError.Create(ErrorValueEnum.adErrInTransaction, "Only one transaction can be active on this connection.");
            _tx = DbConnection.BeginTransaction();
            return 1;
        }

        public void CommitTrans()
        {
            if (_tx == null) throw AdoError.Create(ErrorValueEnum.adErrIllegalOperation, "No transaction is active.");
            try { _tx.Commit(); }
            catch (Exception ex) { throw _errors.Fail(ex); }
            finally { _tx = null; }
        }

        public void RollbackTrans()
        {
            if (_tx == null) throw AdoError.Create(ErrorValueEnum.adErrIllegalOperation, "No transaction is active.");
            try { _tx.Rollback(); }
            catch (Exception ex) { throw _errors.Fail(ex); }
            finally { _tx = null; }
        }

        public void Dispose() { if (_db != null) { _db.Dispose(); _db = null; } }

        internal Errors ErrorList { get { return _errors; } }

        // Builds an ADO.NET command for the text of an ADO command: "?" markers become @P1.. for SqlClient,
        // a table name becomes SELECT * FROM, a stored procedure keeps its name.
        internal DbCommand CreateCommand(string text, CommandTypeEnum type, Parameters parameters, bool namedParameters)
        {
            DbCommand cmd = DbConnection.CreateCommand();
            cmd.CommandTimeout = _commandTimeout;
            cmd.Transaction = _tx;
            text = text ?? "";
            // With no command type given, a bare name such as Orders or [Order Details] runs as
            // SELECT * FROM that name. A stored-procedure name passed this way without
            // adCmdStoredProc is therefore queried as a table.
            if (type == CommandTypeEnum.adCmdUnknown || type == CommandTypeEnum.adCmdUnspecified)
                type = LooksLikeTableName(text) ? CommandTypeEnum.adCmdTable : CommandTypeEnum.adCmdText;
            switch (type)
            {
                case CommandTypeEnum.adCmdTable:
                case CommandTypeEnum.adCmdTableDirect:
                    cmd.CommandText = "SELECT * FROM " + text;
                    break;
                case CommandTypeEnum.adCmdStoredProc:
                    cmd.CommandText = text;
                    cmd.CommandType = System.Data.CommandType.StoredProcedure;
                    break;
                default:
                    cmd.CommandText = cmd is SqlCommand ? ParameterMarkers.Number(text) : text;
                    break;
            }
            if (parameters != null)
            {
                int i = 0;
                foreach (Parameter p in parameters)
                {
                    i++;
                    DbParameter dp = cmd.CreateParameter();
                    string name = p.Name ?? "";
                    if (cmd.CommandType == System.Data.CommandType.StoredProcedure)
                        dp.ParameterName = name.StartsWith("@") ? name : "@" + (name.Length > 0 ? name : "P" + i);
                    else
                        dp.ParameterName = cmd is SqlCommand ? "@P" + i : name;
                    p.Fill(dp);
                    cmd.Parameters.Add(dp);
                }
            }
            return cmd;
        }

        private static bool LooksLikeTableName(string text)
        {
            string t = text.Trim();
            if (t.Length == 0) return false;
            if (t.StartsWith("[") && t.EndsWith("]") && t.IndexOf(']') == t.Length - 1) return true;
            foreach (char c in t)
                if (!(char.IsLetterOrDigit(c) || c == '_' || c == '.' || c == '#' || c == '$')) return false;
            return true;
        }
    }

    public class ConnectionClass : Connection { }

    /// <summary>Turns provider errors into the COM errors ADO raises (Err.Number as ADO gives it).</summary>
    internal static class AdoError
    {
        internal static COMException Create(ErrorValueEnum code, string message)
        {
            return new COMException(message, unchecked((int)0x800A0000) | (int)code);
        }

        internal static int HResultOf(Exception ex)
        {
            SqlException sql = ex as SqlException;
            if (sql != null)
            {
                switch (sql.Number)
                {
                    case 2627: case 2601: case 547: case 515: return unchecked((int)0x80040E2F);
                    case 18456: case 4060: case 53: case 2: case -1: case 17: return unchecked((int)0x80004005);
                    case -2: return unchecked((int)0x80040E31);
                    default: return unchecked((int)0x80040E14);
                }
            }
            if (ex is DBConcurrencyException) return unchecked((int)0x80040E38);
            if (ex is DbException) return unchecked((int)0x80004005);
            if (ex is COMException) return ((COMException)ex).ErrorCode;
            return unchecked((int)0x80004005);
        }
    }

    /// <summary>The COM error ADO raises, keeping the ADO.NET exception it came from as InnerException.</summary>
    internal sealed class AdoException : COMException
    {
        internal AdoException(string message, int hresult, Exception inner) : base(message, inner) { HResult = hresult; }
    }

    public class Error
    {
        internal Error(string description, int number, string source, string sqlState, int nativeError)
        {
            Description = description; Number = number; Source = source; SQLState = sqlState; NativeError = nativeError;
        }
        public string Description { get; }
        public int Number { get; }
        public string Source { get; }
        public string SQLState { get; }
        public int NativeError { get; }
        public string HelpFile { get { return ""; } }
        public int HelpContext { get { return 0; } }
    }

    public class Errors : IEnumerable
    {
        private readonly ArrayList _list = new ArrayList();
        public int Count { get { return _list.Count; } }
        public Error this[object Index] { get { return (Error)_list[Convert.ToInt32(Index)]; } }
        public void Clear() { _list.Clear(); }
        public void Refresh() { }
        public IEnumerator GetEnumerator() { return _list.GetEnumerator(); }

        // Records the provider's errors as ADO does and returns the COM error to throw.
        internal COMException Fail(Exception ex)
        {
            if (ex is COMException) return (COMException)ex;
            int hr = AdoError.HResultOf(ex);
            SqlException sql = ex as SqlException;
            OleDbException ole = ex as OleDbException;
            // Source here is fixed text. SQLState is SqlClient's error state number padded to five
            // digits (state 1 gives "00001"), not the five-character SQLSTATE code that ADO's SQL
            // Server provider reports.
            if (sql != null)
                foreach (SqlError e in sql.Errors)
                    _list.Add(new Error(e.Message, hr, "Microsoft OLE DB Provider for SQL Server", e.State.ToString("00000"), e.Number));
            else if (ole != null)
                foreach (OleDbError e in ole.Errors)
                    _list.Add(new Error(e.Message, hr, e.Source, e.SQLState, e.NativeError));
            else
                _list.Add(new Error(ex.Message, hr, ex.Source ?? "ADODB", "", 0));
            return new AdoException(ex.Message, hr, ex);
        }
    }

    public class Property
    {
        private readonly Connection _owner;
        internal Property(Connection owner, string name) { _owner = owner; Name = name; }
        public string Name { get; }
        public int Type { get { return (int)DataTypeEnum.adBSTR; } }
        public int Attributes { get { return 0; } }

        public object Value
        {
            get
            {
                DbConnectionStringBuilder b = ConnectionStrings.Parse(_owner.ConnectionString);
                foreach (string key in ConnectionStrings.Aliases(Name))
                    if (b.TryGetValue(key, out object v)) return v;
                return null;
            }
            set
            {
                DbConnectionStringBuilder b = ConnectionStrings.Parse(_owner.ConnectionString);
                foreach (string key in ConnectionStrings.Aliases(Name)) b.Remove(key);
                if (value != null && !(value is DBNull)) b[Name] = Convert.ToString(value);
                _owner.ConnectionString = b.ConnectionString;
            }
        }
    }

    public class Properties : IEnumerable
    {
        private readonly Connection _owner;
        internal Properties(Connection owner) { _owner = owner; }
        /// <summary>
        /// Any name gives a Property backed by the connection string, even a name no provider
        /// knows, and reading such a name gives null. ADO raises error 3265 for a name missing from
        /// its Properties collection.
        /// </summary>
        public Property this[object Index] { get { return new Property(_owner, Convert.ToString(Index)); } }
        public int Count { get { return ConnectionStrings.Parse(_owner.ConnectionString).Count; } }
        public void Refresh() { }
        public IEnumerator GetEnumerator()
        {
            ArrayList list = new ArrayList();
            foreach (string key in ConnectionStrings.Parse(_owner.ConnectionString).Keys) list.Add(new Property(_owner, key));
            return list.GetEnumerator();
        }
    }

    internal static class ConnectionStrings
    {
        private static readonly string[][] AliasGroups =
        {
            new[] { "Data Source", "Server", "Address", "Addr", "Network Address" },
            new[] { "Initial Catalog", "Database" },
            new[] { "User ID", "UID", "User" },
            new[] { "Password", "PWD" },
            new[] { "Connect Timeout", "Connection Timeout", "Timeout" },
        };

        internal static string[] Aliases(string name)
        {
            foreach (string[] g in AliasGroups)
                foreach (string a in g)
                    if (string.Equals(a, name, StringComparison.OrdinalIgnoreCase)) return g;
            return new[] { name };
        }

        internal static DbConnectionStringBuilder Parse(string cs)
        {
            DbConnectionStringBuilder b = new DbConnectionStringBuilder();
            try { b.ConnectionString = cs ?? ""; } catch (ArgumentException) { }
            return b;
        }

        internal static DbConnection CreateConnection(string cs, string provider, string user, string password, int timeout)
        {
            DbConnectionStringBuilder b = Parse(cs);
            if (b.TryGetValue("Provider", out object p)) provider = Convert.ToString(p);
            string prov = (provider ?? "").Trim().ToUpperInvariant();
            bool odbc = b.ContainsKey("Driver") || b.ContainsKey("DSN") || prov.StartsWith("MSDASQL");
            if (prov.StartsWith("SQLOLEDB") || prov.StartsWith("SQLNCLI") || prov.StartsWith("MSOLEDBSQL") || (prov.Length == 0 && !odbc))
            {
                SqlConnectionStringBuilder sql = new SqlConnectionStringBuilder();
                sql.ConnectTimeout = timeout;
                foreach (string key in b.Keys)
                {
                    object v = b[key];
                    string k = key;
                    if (string.Equals(k, "Provider", StringComparison.OrdinalIgnoreCase)) continue;
                    if (string.Equals(k, "MARS Connection", StringComparison.OrdinalIgnoreCase)) k = "MultipleActiveResultSets";
                    else if (string.Equals(k, "Use Encryption for Data", StringComparison.OrdinalIgnoreCase)) k = "Encrypt";
                    else if (string.Equals(k, "Initial File Name", StringComparison.OrdinalIgnoreCase)) k = "AttachDBFilename";
                    string s = Convert.ToString(v);
                    if (string.Equals(k, "Integrated Security", StringComparison.OrdinalIgnoreCase) && string.Equals(s, "SSPI", StringComparison.OrdinalIgnoreCase)) s = "True";
                    try { sql[k] = s; }
                    catch (ArgumentException) { } // OLE DB only keywords (Auto Translate, Use Procedure for Prepare, ...)
                    catch (FormatException) { }
                }
                if (!string.IsNullOrEmpty(user)) sql.UserID = user;
                if (!string.IsNullOrEmpty(password)) sql.Password = password;
                return new SqlConnection(sql.ConnectionString);
            }
            if (odbc)
            {
                b.Remove("Provider");
                if (!string.IsNullOrEmpty(user)) b["UID"] = user;
                if (!string.IsNullOrEmpty(password)) b["PWD"] = password;
                return new OdbcConnection(b.ConnectionString);
            }
            if (!b.ContainsKey("Provider")) b["Provider"] = provider;
            if (!string.IsNullOrEmpty(user)) b["User ID"] = user;
            if (!string.IsNullOrEmpty(password)) b["Password"] = password;
            return new OleDbConnection(b.ConnectionString);
        }
    }

    /// <summary>Numbers ADO's positional "?" markers as @P1, @P2 ... outside quotes and comments (SqlClient has no "?").</summary>
    internal static class ParameterMarkers
    {
        internal static string Number(string sql)
        {
            if (sql.IndexOf('?') < 0) return sql;
            System.Text.StringBuilder sb = new System.Text.StringBuilder(sql.Length + 16);
            int n = 0;
            for (int i = 0; i < sql.Length; i++)
            {
                char c = sql[i];
                if (c == '\'' || c == '"' || c == '[')
                {
                    char close = c == '[' ? ']' : c;
                    int j = i + 1;
                    while (j < sql.Length && sql[j] != close) j++;
                    sb.Append(sql, i, Math.Min(j, sql.Length - 1) - i + 1);
                    i = j;
                }
                else if (c == '-' && i + 1 < sql.Length && sql[i + 1] == '-')
                {
                    int j = sql.IndexOf('\n', i);
                    if (j < 0) j = sql.Length - 1;
                    sb.Append(sql, i, j - i + 1);
                    i = j;
                }
                else if (c == '/' && i + 1 < sql.Length && sql[i + 1] == '*')
                {
                    int j = sql.IndexOf("*/", i + 2, StringComparison.Ordinal);
                    j = j < 0 ? sql.Length - 1 : j + 1;
                    sb.Append(sql, i, j - i + 1);
                    i = j;
                }
                else if (c == '?') sb.Append("@P").Append(++n);
                else sb.Append(c);
            }
            return sb.ToString();
        }
    }
}
