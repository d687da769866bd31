// Stand-in for DataDynamics ActiveReports 3 (ActiveReports3.dll): data sources. OleDBDataSource and SqlDBDataSource hold
// the SQL and the connection string; when a report runs they hand on to ADO.NET (System.Data.OleDb / SqlClient).
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data;
using System.Data.Common;
using System.Globalization;
using System.Reflection;

namespace DataDynamics.ActiveReports.DataSources
{
    /// <summary>Common base of the SQL data sources.</summary>
    public abstract class SqlDataSourceBase : Component
    {
        public string ConnectionString { get; set; }
        public string SQL { get; set; }
        public int CommandTimeout { get; set; } = 30;

        internal abstract DbConnection CreateConnection();
    }

    public class OleDBDataSource : SqlDataSourceBase
    {
        public OleDBDataSource() { }
        public OleDBDataSource(string connectionString, string sql) { ConnectionString = connectionString; SQL = sql; }
        public OleDBDataSource(string connectionString, string sql, int commandTimeout) : this(connectionString, sql) { CommandTimeout = commandTimeout; }
        internal override DbConnection CreateConnection()
        {
            // Mono's OleDbConnection throws from its constructor and again from its finalizer, which ends the process;
            // so under Mono the same failure is reported here without making one.
            if (Type.GetType("Mono.Runtime") != null) throw new NotImplementedException("OleDb is not implemented.");
            return new System.Data.OleDb.OleDbConnection(ConnectionString);
        }
    }

    public class SqlDBDataSource : SqlDataSourceBase
    {
        public SqlDBDataSource() { }
        public SqlDBDataSource(string connectionString, string sql) { ConnectionString = connectionString; SQL = sql; }
        public SqlDBDataSource(string connectionString, string sql, int commandTimeout) : this(connectionString, sql) { CommandTimeout = commandTimeout; }
        internal override DbConnection CreateConnection() { return new System.Data.SqlClient.SqlConnection(ConnectionString); }
    }
}

namespace DataDynamics.ActiveReports
{
    using DataDynamics.ActiveReports.DataSources;

    /// <summary>Reads records one by one from whatever the report's DataSource holds.</summary>
    internal abstract class RecordCursor : IDisposable
    {
        public abstract IList<string> Names { get; }
        public abstract bool Read();
        public abstract object Get(int index);
        public virtual void Dispose() { }

        public static RecordCursor Open(object source, string member)
        {
            switch (source)
            {
                case null: return null;
                case SqlDataSourceBase sql: return new SqlCursor(sql);
                case DataSet ds:
                    DataTable t = !string.IsNullOrEmpty(member) && ds.Tables.Contains(member) ? ds.Tables[member] : (ds.Tables.Count > 0 ? ds.Tables[0] : null);
                    return t == null ? null : new ViewCursor(t.DefaultView);
                case DataTable dt: return new ViewCursor(dt.DefaultView);
                case DataView dv: return new ViewCursor(dv);
                case IDataReader rd: return new ReaderCursor(rd, false);
                case IListSource ls: return Open(ls.GetList(), member);
                case IEnumerable e when !(source is string): return new ObjectCursor(e);
            }
            if (source.GetType().GetProperty("EOF") != null && source.GetType().GetProperty("Fields") != null)
                return new RecordsetCursor(source);
            return null;
        }
    }

    internal sealed class ViewCursor : RecordCursor
    {
        private readonly DataView _view;
        private readonly List<string> _names = new List<string>();
        private int _pos = -1;
        public ViewCursor(DataView view) { _view = view; foreach (DataColumn c in view.Table.Columns) _names.Add(c.ColumnName); }
        public override IList<string> Names => _names;
        public override bool Read() { _pos++; return _pos < _view.Count; }
        public override object Get(int index) { return _view[_pos][index]; }
    }

    internal sealed class ReaderCursor : RecordCursor
    {
        private readonly IDataReader _reader;
        private readonly IDisposable _owner;
        private readonly List<string> _names = new List<string>();
        public ReaderCursor(IDataReader reader, bool own, IDisposable owner = null)
        {
            _reader = reader; _owner = own ? owner : null;
            for (int i = 0; i < reader.FieldCount; i++) _names.Add(reader.GetName(i));
        }
        public override IList<string> Names => _names;
        public override bool Read() { return _reader.Read(); }
        public override object Get(int index) { return _reader.GetValue(index); }
        public override void Dispose() { if (_owner != null) { _reader.Dispose(); _owner.Dispose(); } }
    }

    /// <summary>Runs the data source's SQL over its connection string and reads the result.</summary>
    internal sealed class SqlCursor : RecordCursor
    {
        private readonly ReaderCursor _inner;
        public SqlCursor(SqlDataSourceBase source)
        {
            DbConnection con = source.CreateConnection();
            try
            {
                con.Open();
                DbCommand cmd = con.CreateCommand();
                cmd.CommandText = source.SQL;
                cmd.CommandTimeout = source.CommandTimeout;
                _inner = new ReaderCursor(cmd.ExecuteReader(), true, con);
            }
            catch
            {
                // Mono's OleDb throws from Dispose as well; the finalizer must not throw it again at exit.
                try { con.Dispose(); } catch (NotImplementedException) { }
                GC.SuppressFinalize(con);
                throw;
            }
        }
        public override IList<string> Names => _inner.Names;
        public override bool Read() { return _inner.Read(); }
        public override object Get(int index) { return _inner.Get(index); }
        public override void Dispose() { _inner.Dispose(); }
    }

    /// <summary>A list of objects: each public property is a field.</summary>
    internal sealed class ObjectCursor : RecordCursor
    {
        private readonly IEnumerator _items;
        private readonly List<string> _names = new List<string>();
        private PropertyDescriptorCollection _props;
        private object _current;
        public ObjectCursor(IEnumerable items)
        {
            _items = items.GetEnumerator();
            if (items is ITypedList tl) _props = tl.GetItemProperties(null);
            else
            {
                Type t = null;
                foreach (Type i in items.GetType().GetInterfaces())
                    if (i.IsGenericType && i.GetGenericTypeDefinition() == typeof(IEnumerable<>)) { t = i.GetGenericArguments()[0]; break; }
                if (t != null) _props = TypeDescriptor.GetProperties(t);
            }
            if (_props != null) foreach (PropertyDescriptor p in _props) _names.Add(p.Name);
        }
        public override IList<string> Names => _names;
        public override bool Read()
        {
            if (!_items.MoveNext()) return false;
            _current = _items.Current;
            if (_props == null && _current != null)
            {
                _props = TypeDescriptor.GetProperties(_current);
                foreach (PropertyDescriptor p in _props) _names.Add(p.Name);
            }
            return true;
        }
        public override object Get(int index) { return _current == null ? null : _props[index].GetValue(_current); }
    }

    /// <summary>An ADO Recordset (late-bound): EOF, Fields(i).Name/Value, MoveNext.</summary>
    internal sealed class RecordsetCursor : RecordCursor
    {
        private readonly dynamic _rs;
        private readonly List<string> _names = new List<string>();
        private bool _started;
        public RecordsetCursor(object rs)
        {
            _rs = rs;
            int n = (int)_rs.Fields.Count;
            for (int i = 0; i < n; i++) _names.Add((string)_rs.Fields[i].Name);
        }
        public override IList<string> Names => _names;
        public override bool Read()
        {
            if (_started && !(bool)_rs.EOF) _rs.MoveNext();
            _started = true;
            return !(bool)_rs.EOF;
        }
        public override object Get(int index) { return _rs.Fields[index].Value; }
    }
}
