// Stands in for ADODB.Recordset, Fields and Field (Microsoft ActiveX Data Objects, COM): the rows come from
// ADO.NET into a DataTable; the Recordset walks and edits that table and writes its changes back through a
// command builder (DbCommandBuilder) on the connection it was opened on.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Data.Common;
using System.Data.Odbc;
using System.Data.OleDb;
using System.Data.SqlClient;
using System.Globalization;
using System.Reflection;
using System.Runtime.InteropServices;

namespace ADODB
{
    public interface _Recordset
    {
        bool EOF { get; }
        bool BOF { get; }
        int RecordCount { get; }
        Fields Fields { get; }
        int State { get; }
        object ActiveConnection { get; set; }
        object Filter { get; set; }
        string Sort { get; set; }
        void Open(object Source = null, object ActiveConnection = null, CursorTypeEnum CursorType = CursorTypeEnum.adOpenUnspecified, LockTypeEnum LockType = LockTypeEnum.adLockUnspecified, int Options = -1);
        void Close();
        void MoveNext();
        void MovePrevious();
        void MoveFirst();
        void MoveLast();
        void AddNew(object FieldList = null, object Values = null);
        void Update(object Fields = null, object Values = null);
        void Delete(AffectEnum AffectRecords = AffectEnum.adAffectCurrent);
    }

    public class Recordset : _Recordset, IDisposable, System.ComponentModel.IListSource
    {
        private Connection _conn;
        private DbCommand _select;
        private DbDataAdapter _adapter;
        private DataTable _table;
        private List<DataRow> _rows = new List<DataRow>();
        private int _pos;
        private bool _currentDeleted;
        private DataRow _newRow;
        private EditModeEnum _edit = EditModeEnum.adEditNone;
        private object _filter = (int)FilterGroupEnum.adFilterNone;
        private string _sort = "";
        private Fields _fields;
        private bool _open;
        private object _source = "";

        public Recordset() { _fields = new Fields(this); }

        public CursorTypeEnum CursorType { get; set; } = CursorTypeEnum.adOpenForwardOnly;
        public LockTypeEnum LockType { get; set; } = LockTypeEnum.adLockReadOnly;
        public EditModeEnum EditMode { get { CheckOpen(); return _edit; } }
        /// <summary>
        /// This value is only stored. Every Recordset here reads all its rows into a DataTable, so
        /// choosing a server cursor location changes nothing. CacheSize and Index below are
        /// likewise only kept and never read.
        /// </summary>
        public CursorLocationEnum CursorLocation { get; set; } = CursorLocationEnum.adUseServer;
        public int CacheSize { get; set; } = 1;
        public int MaxRecords { get; set; }
        public string Index { get; set; } = "";

        /// <summary>VB's rs("x") and rs!x: the Field of that name (reads give the Field; assignments set its Value).</summary>
        public object this[object Index]
        {
            get { return Fields[Index]; }
            set { Fields[Index].Value = value is Field ? ((Field)value).Value : value; }
        }

        public Fields Fields { get { return _fields; } }

        public int State { get { return _open ? (int)ObjectStateEnum.adStateOpen : (int)ObjectStateEnum.adStateClosed; } }

        public object Source
        {
            get { return _source; }
            set { _source = value; }
        }

        public object ActiveConnection
        {
            get { return _conn; }
            set
            {
                if (value == null || value is DBNull) { _conn = null; return; }
                _conn = ToConnection(value);
            }
        }

        public bool EOF { get { CheckOpen(); return _edit != EditModeEnum.adEditAdd && (_rows.Count == 0 || _pos >= _rows.Count); } }

        public bool BOF { get { CheckOpen(); return _edit != EditModeEnum.adEditAdd && (_rows.Count == 0 || _pos < 0); } }

        /// <summary>
        /// Gives the count of rows in view whatever the cursor type. ADO gives -1 for a
        /// forward-only cursor, where the count is not known.
        /// </summary>
        public int RecordCount { get { CheckOpen(); return _rows.Count; } }

        public int AbsolutePosition
        {
            get
            {
                CheckOpen();
                if (_rows.Count == 0) return (int)PositionEnum.adPosUnknown;
                if (_pos < 0) return (int)PositionEnum.adPosBOF;
                if (_pos >= _rows.Count) return (int)PositionEnum.adPosEOF;
                return _pos + 1;
            }
            set { CheckOpen(); CommitPending(); _currentDeleted = false; _pos = Math.Max(-1, Math.Min(_rows.Count, value - 1)); }
        }

        public object Filter
        {
            get { return _filter; }
            set
            {
                CheckOpen();
                CommitPending();
                _filter = value is string && ((string)value).Length == 0 ? (int)FilterGroupEnum.adFilterNone : value;
                Rebuild();
            }
        }

        public string Sort
        {
            get { return _sort; }
            set
            {
                CheckOpen();
                CommitPending();
                _sort = value ?? "";
                Rebuild();
            }
        }

        // ---------------------------------------------------------------- opening

        public void Open(object Source = null, object ActiveConnection = null, CursorTypeEnum CursorType = CursorTypeEnum.adOpenUnspecified, LockTypeEnum LockType = LockTypeEnum.adLockUnspecified, int Options = -1)
        {
            if (_open) throw AdoError.Create(ErrorValueEnum.adErrObjectOpen, "Operation is not allowed when the object is open.");
            if (Source == null || Source is Missing) Source = _source;
            if (CursorType != CursorTypeEnum.adOpenUnspecified) this.CursorType = CursorType;
            if (LockType != LockTypeEnum.adLockUnspecified) this.LockType = LockType;
            if (ActiveConnection != null && !(ActiveConnection is Missing) && !(ActiveConnection is DBNull)) _conn = ToConnection(ActiveConnection);

            DbCommand cmd;
            Command command = Source as Command;
            if (command != null)
            {
                if (command.ActiveConnection != null && _conn == null) _conn = command.ActiveConnection;
                if (_conn == null) throw NoConnection();
                cmd = command.CreateDbCommand(_conn);
                _source = command.CommandText;
            }
            else
            {
                if (_conn == null) throw NoConnection();
                string text = Convert.ToString(Source);
                CommandTypeEnum type = Options == -1 ? CommandTypeEnum.adCmdUnknown : (CommandTypeEnum)(Options & 0x30F);
                cmd = _conn.CreateCommand(text, type, null, false);
                _source = text;
            }

            DataTable table = Fill(cmd);
            _select = cmd;
            _adapter = null;
            if (table.Columns.Count == 0) return; // no rows returned: the Recordset stays closed, as in ADO
            Attach(table);
        }

        internal void OpenFromTable(DataTable table, Connection conn, CursorTypeEnum cursorType, LockTypeEnum lockType, string source)
        {
            _conn = conn;
            _select = null;
            _adapter = null;
            CursorType = cursorType;
            LockType = lockType;
            _source = source;
            Attach(table);
        }

        private void Attach(DataTable table)
        {
            foreach (DataColumn c in table.Columns) c.ReadOnly = false;
            _table = table;
            _filter = (int)FilterGroupEnum.adFilterNone;
            _sort = "";
            _edit = EditModeEnum.adEditNone;
            _newRow = null;
            _open = true;
            _fields = new Fields(this);
            Rebuild();
        }

        private DataTable Fill(DbCommand cmd)
        {
            DataSet ds = new DataSet();
            ds.EnforceConstraints = false;
            DataTable table = new DataTable();
            ds.Tables.Add(table);
            bool select = cmd.CommandType == CommandType.Text && cmd.CommandText.TrimStart().StartsWith("SELECT", StringComparison.OrdinalIgnoreCase);
            try
            {
                using (DbDataAdapter a = CreateAdapter(cmd))
                {
                    a.MissingSchemaAction = select ? MissingSchemaAction.AddWithKey : MissingSchemaAction.Add;
                    if (MaxRecords > 0) a.Fill(0, MaxRecords, table);
                    else a.Fill(table);
                }
            }
            catch (Exception ex) when (!(ex is COMException))
            {
                throw _conn.ErrorList.Fail(ex);
            }
            foreach (DataColumn c in table.Columns)
                if (c.AutoIncrement) { c.AutoIncrementSeed = -1; c.AutoIncrementStep = -1; }
            return table;
        }

        private static DbDataAdapter CreateAdapter(DbCommand cmd)
        {
            if (cmd is SqlCommand) return new SqlDataAdapter((SqlCommand)cmd);
            if (cmd is OleDbCommand) return new OleDbDataAdapter((OleDbCommand)cmd);
            if (cmd is OdbcCommand) return new OdbcDataAdapter((OdbcCommand)cmd);
            throw new NotSupportedException(cmd.GetType().FullName);
        }

        private static Connection ToConnection(object value)
        {
            Connection c = value as Connection;
            if (c != null) return c;
            string cs = value as string;
            if (cs != null)
            {
                Connection n = new Connection();
                n.Open(cs);
                return n;
            }
            throw AdoError.Create(ErrorValueEnum.adErrInvalidArgument, "Arguments are of the wrong type, are out of acceptable range, or are in conflict with one another.");
        }

        private static COMException NoConnection()
        {
            return AdoError.Create(ErrorValueEnum.adErrInvalidArgument, "The connection cannot be used to perform this operation. It is either closed or invalid in this context.");
        }

        public void Requery(int Options = -1)
        {
            CheckOpen();
            CommitPending();
            if (_select == null) throw AdoError.Create(ErrorValueEnum.adErrFeatureNotAvailable, "Operation is not supported for this type of object.");
            _select.Connection = _conn.DbConnection;
            _select.Transaction = _conn.Transaction;
            object filter = _filter;
            string sort = _sort;
            Attach(Fill(_select));
            _adapter = null;
            _filter = filter;
            _sort = sort;
            Rebuild();
        }

        /// <summary>
        /// An edit in progress and any pending batch changes are dropped without an error. ADO
        /// raises an error on Close while an edit is in progress in immediate update mode.
        /// </summary>
        public void Close()
        {
            CheckOpen();
            _open = false;
            _table = null;
            _rows = new List<DataRow>();
            _newRow = null;
            _edit = EditModeEnum.adEditNone;
            _adapter = null;
        }

        /// <summary>
        /// Does nothing here. ADO's Cancel stops a pending asynchronous operation, and this stub
        /// never starts one.
        /// </summary>
        public void Cancel() { }

        public void Dispose() { _open = false; }

        // A Recordset given as DataSource (reports, grids) binds as the rows it shows, as ADO's data binding offers them.
        bool System.ComponentModel.IListSource.ContainsListCollection { get { return false; } }

        IList System.ComponentModel.IListSource.GetList()
        {
            CheckOpen();
            DataView view = new DataView(_table) { RowStateFilter = DataViewRowState.CurrentRows };
            if (_filter is string) view.RowFilter = (string)_filter;
            if (_sort.Length > 0) view.Sort = _sort;
            return view;
        }

        public Recordset Clone(LockTypeEnum LockType = LockTypeEnum.adLockUnspecified)
        {
            CheckOpen();
            Recordset r = new Recordset();
            r._conn = _conn;
            r._select = _select;
            r.CursorType = CursorType;
            r.CursorLocation = CursorLocation;
            r.LockType = LockType == LockTypeEnum.adLockUnspecified ? this.LockType : LockType;
            r._source = _source;
            r._table = _table;
            r._open = true;
            r._fields = new Fields(r);
            r.Rebuild();
            return r;
        }

        // ---------------------------------------------------------------- moving

        public void MoveNext()
        {
            CheckOpen();
            CommitPending();
            if (_currentDeleted) { _currentDeleted = false; return; }
            if (EOF) throw NoCurrentRecord();
            _pos++;
        }

        /// <summary>
        /// Moves back whatever the CursorType, even though Supports(adMovePrevious) reports false
        /// for a forward-only Recordset. ADO raises an error for a backward move on such a cursor.
        /// </summary>
        public void MovePrevious()
        {
            CheckOpen();
            CommitPending();
            _currentDeleted = false;
            if (BOF) throw NoCurrentRecord();
            _pos--;
        }

        /// <summary>
        /// On an empty Recordset this leaves BOF and EOF true without an error, and MoveLast below
        /// does the same. ADO raises error 3021 in that case.
        /// </summary>
        public void MoveFirst()
        {
            CheckOpen();
            CommitPending();
            _currentDeleted = false;
            _pos = 0;
        }

        public void MoveLast()
        {
            CheckOpen();
            CommitPending();
            _currentDeleted = false;
            _pos = _rows.Count == 0 ? 0 : _rows.Count - 1;
        }

        public void Move(int NumRecords, object Start = null)
        {
            CheckOpen();
            CommitPending();
            int from = _pos;
            if (Start is int || Start is short || Start is BookmarkEnum)
            {
                int s = Convert.ToInt32(Start);
                if (s == (int)BookmarkEnum.adBookmarkFirst) from = 0;
                else if (s == (int)BookmarkEnum.adBookmarkLast) from = _rows.Count - 1;
            }
            else if (Start is DataRow) from = _rows.IndexOf((DataRow)Start);
            if (_currentDeleted && NumRecords > 0) NumRecords--;
            _currentDeleted = false;
            _pos = Math.Max(-1, Math.Min(_rows.Count, from + NumRecords));
        }

        public void Find(string Criteria, int SkipRecords = 0, SearchDirectionEnum SearchDirection = SearchDirectionEnum.adSearchForward, object Start = null)
        {
            CheckOpen();
            CommitPending();
            // Criteria is read as a DataView row filter, so criteria on several columns joined
            // with AND are accepted here. ADO's Find takes a criterion on a single column only.
            DataView view = new DataView(_table, Criteria, "", DataViewRowState.CurrentRows);
            HashSet<DataRow> hits = new HashSet<DataRow>();
            foreach (DataRowView v in view) hits.Add(v.Row);
            int from = _pos;
            if (Start is DataRow) from = _rows.IndexOf((DataRow)Start);
            else if (Start != null && !(Start is Missing) && !(Start is DBNull))
            {
                int s = Convert.ToInt32(Start);
                if (s == (int)BookmarkEnum.adBookmarkFirst) from = 0;
                else if (s == (int)BookmarkEnum.adBookmarkLast) from = _rows.Count - 1;
            }
            _currentDeleted = false;
            int step = SearchDirection == SearchDirectionEnum.adSearchBackward ? -1 : 1;
            for (int i = from + step * SkipRecords; i >= 0 && i < _rows.Count; i += step)
            {
                if (hits.Contains(_rows[i])) { _pos = i; return; }
            }
            _pos = step > 0 ? _rows.Count : -1;
        }

        public void Seek(object KeyValues, SeekEnum SeekOption = SeekEnum.adSeekFirstEQ)
        {
            throw AdoError.Create(ErrorValueEnum.adErrFeatureNotAvailable, "Current provider does not support the necessary interface for Index functionality.");
        }

        public bool Supports(CursorOptionEnum CursorOptions)
        {
            switch (CursorOptions)
            {
                case CursorOptionEnum.adSeek:
                case CursorOptionEnum.adIndex:
                    return false; // neither SQL Server's provider nor a client cursor offers Seek/Index
                case CursorOptionEnum.adAddNew:
                case CursorOptionEnum.adDelete:
                case CursorOptionEnum.adUpdate:
                case CursorOptionEnum.adUpdateBatch:
                    return LockType != LockTypeEnum.adLockReadOnly;
                case CursorOptionEnum.adMovePrevious:
                case CursorOptionEnum.adBookmark:
                case CursorOptionEnum.adApproxPosition:
                    return CursorType != CursorTypeEnum.adOpenForwardOnly;
                default:
                    // Any option not listed, such as adResync, adNotify or adHoldRecords, reports
                    // true here, even though this Recordset has no Resync method.
                    return true;
            }
        }

        // ---------------------------------------------------------------- editing

        public void AddNew(object FieldList = null, object Values = null)
        {
            CheckOpen();
            CheckUpdatable();
            CommitPending();
            _currentDeleted = false;
            _newRow = _table.NewRow();
            _edit = EditModeEnum.adEditAdd;
            if (FieldList != null && !(FieldList is Missing))
            {
                SetValues(FieldList, Values);
                Update();
            }
        }

        public void Update(object Fields = null, object Values = null)
        {
            CheckOpen();
            if (Fields != null && !(Fields is Missing)) SetValues(Fields, Values);
            DataRow row;
            if (_edit == EditModeEnum.adEditAdd)
            {
                row = _newRow;
                _table.Rows.Add(row);
                _rows.Add(row);
                _pos = _rows.Count - 1;
                _newRow = null;
            }
            else if (_edit == EditModeEnum.adEditInProgress)
            {
                row = CurrentRow();
            }
            else return;
            _edit = EditModeEnum.adEditNone;
            if (LockType != LockTypeEnum.adLockBatchOptimistic) Persist(new[] { row });
        }

        public void CancelUpdate()
        {
            CheckOpen();
            if (_edit == EditModeEnum.adEditAdd) _newRow = null;
            else if (_edit == EditModeEnum.adEditInProgress) CurrentRow().RejectChanges();
            _edit = EditModeEnum.adEditNone;
        }

        public void Delete(AffectEnum AffectRecords = AffectEnum.adAffectCurrent)
        {
            CheckOpen();
            CheckUpdatable();
            if (_edit == EditModeEnum.adEditAdd) { _newRow = null; _edit = EditModeEnum.adEditNone; return; }
            List<DataRow> targets = new List<DataRow>();
            if (AffectRecords == AffectEnum.adAffectCurrent) targets.Add(CurrentRow());
            else targets.AddRange(_rows);
            _edit = EditModeEnum.adEditNone;
            foreach (DataRow row in targets)
            {
                bool wasAdded = row.RowState == DataRowState.Added;
                row.Delete();
                if (!wasAdded && LockType != LockTypeEnum.adLockBatchOptimistic)
                {
                    try { Persist(new[] { row }); }
                    catch { row.RejectChanges(); throw; }
                }
                int i = _rows.IndexOf(row);
                if (i >= 0) { _rows.RemoveAt(i); if (i < _pos) _pos--; }
            }
            // ADO leaves a deleted record in place until the cursor moves. Here the row leaves the
            // list at once, and _currentDeleted marks the gap so the next MoveNext stays on the
            // row that slid into its place. Deleting the 3rd of 5 rows leaves _pos on the old 4th.
            if (AffectRecords == AffectEnum.adAffectCurrent) _currentDeleted = true;
            else _pos = 0;
        }

        public void UpdateBatch(AffectEnum AffectRecords = AffectEnum.adAffectAll)
        {
            CheckOpen();
            CommitPending();
            DataRow[] changed = PendingRows();
            if (changed.Length > 0) Persist(changed);
        }

        public void CancelBatch(AffectEnum AffectRecords = AffectEnum.adAffectAll)
        {
            CheckOpen();
            _newRow = null;
            _edit = EditModeEnum.adEditNone;
            _table.RejectChanges();
            Rebuild();
        }

        private DataRow[] PendingRows()
        {
            List<DataRow> list = new List<DataRow>();
            foreach (DataRow r in _table.Rows)
                if (r.RowState != DataRowState.Unchanged) list.Add(r);
            return list.ToArray();
        }

        private void SetValues(object names, object values)
        {
            if (names is Array)
            {
                Array n = (Array)names, v = (Array)values;
                for (int i = 0; i < n.Length; i++) _fields[n.GetValue(i)].Value = v.GetValue(i);
            }
            else _fields[names].Value = values;
        }

        private void CommitPending()
        {
            if (_edit != EditModeEnum.adEditNone) Update();
        }

        // Writes the rows back through a command builder on the Recordset's connection. A Recordset without an
        // open connection (disconnected) keeps its changes pending, as ADO's client cursor does.
        private void Persist(DataRow[] rows)
        {
            if (_conn == null || _conn.State != (int)ObjectStateEnum.adStateOpen || _select == null) return;
            try
            {
                if (_adapter == null) _adapter = BuildAdapter();
                foreach (DbCommand c in new[] { _adapter.InsertCommand, _adapter.UpdateCommand, _adapter.DeleteCommand })
                {
                    if (c == null) continue;
                    c.Connection = _conn.DbConnection;
                    c.Transaction = _conn.Transaction;
                }
                _adapter.Update(rows);
            }
            catch (Exception ex) when (!(ex is COMException))
            {
                throw _conn.ErrorList.Fail(ex);
            }
        }

        private DbDataAdapter BuildAdapter()
        {
            _select.Connection = _conn.DbConnection;
            _select.Transaction = _conn.Transaction;
            DbDataAdapter adapter = CreateAdapter(_select);
            DbCommandBuilder builder;
            if (adapter is SqlDataAdapter) builder = new SqlCommandBuilder((SqlDataAdapter)adapter);
            else if (adapter is OleDbDataAdapter) builder = new OleDbCommandBuilder((OleDbDataAdapter)adapter);
            else builder = new OdbcCommandBuilder((OdbcDataAdapter)adapter);
            builder.ConflictOption = ConflictOption.OverwriteChanges;
            // Copies of the generated commands: the builder would rewrite (or drop) its own ones.
            DbCommand insert = Copy(builder.GetInsertCommand());
            DbCommand update = null, delete = null;
            try { update = Copy(builder.GetUpdateCommand()); delete = Copy(builder.GetDeleteCommand()); }
            catch (InvalidOperationException)
            {
                builder.ConflictOption = ConflictOption.CompareAllSearchableValues;
                try { update = Copy(builder.GetUpdateCommand()); delete = Copy(builder.GetDeleteCommand()); }
                catch (InvalidOperationException) { } // no key: inserts only, as the provider allows
            }
            builder.DataAdapter = null;
            // A new row gets the value SQL Server gave its identity column, as ADO's client cursor shows it.
            if (insert is SqlCommand)
                foreach (DataColumn c in _table.Columns)
                    if (c.AutoIncrement)
                    {
                        insert.CommandText += "; SELECT SCOPE_IDENTITY() AS [" + c.ColumnName.Replace("]", "]]") + "]";
                        insert.UpdatedRowSource = UpdateRowSource.FirstReturnedRecord;
                        break;
                    }
            adapter.InsertCommand = insert;
            adapter.UpdateCommand = update;
            adapter.DeleteCommand = delete;
            return adapter;
        }

        private static DbCommand Copy(DbCommand c) { return (DbCommand)((ICloneable)c).Clone(); }

        private void CheckUpdatable()
        {
            if (LockType == LockTypeEnum.adLockReadOnly)
                throw AdoError.Create(ErrorValueEnum.adErrFeatureNotAvailable, "Current Recordset does not support updating. This may be a limitation of the provider, or of the selected locktype.");
        }

        // ---------------------------------------------------------------- rows and fields

        private void Rebuild()
        {
            DataView view = new DataView(_table) { RowStateFilter = DataViewRowState.CurrentRows };
            if (_filter is string) view.RowFilter = (string)_filter;
            else
            {
                // Only adFilterPendingRecords and adFilterConflictingRecords narrow the rows.
                // adFilterAffectedRecords and adFilterFetchedRecords show every current row, just
                // as adFilterNone does.
                int g = Convert.ToInt32(_filter);
                if (g == (int)FilterGroupEnum.adFilterPendingRecords)
                    view.RowStateFilter = DataViewRowState.Added | DataViewRowState.ModifiedCurrent;
            }
            if (_sort.Length > 0) view.Sort = _sort;
            _rows = new List<DataRow>(view.Count);
            foreach (DataRowView v in view)
            {
                if (_filter is int && (int)_filter == (int)FilterGroupEnum.adFilterConflictingRecords && !v.Row.HasErrors) continue;
                _rows.Add(v.Row);
            }
            _pos = 0;
            _currentDeleted = false;
        }

        internal DataTable Table { get { CheckOpen(); return _table; } }

        internal sealed class ChunkState { public DataRow Row; public int Offset; }
        internal readonly Dictionary<DataColumn, ChunkState> Chunks = new Dictionary<DataColumn, ChunkState>();

        internal DataRow CurrentRow()
        {
            CheckOpen();
            if (_edit == EditModeEnum.adEditAdd) return _newRow;
            if (_currentDeleted || _pos < 0 || _pos >= _rows.Count) throw NoCurrentRecord();
            return _rows[_pos];
        }

        internal void BeginFieldEdit()
        {
            CheckUpdatable();
            if (_edit == EditModeEnum.adEditNone) _edit = EditModeEnum.adEditInProgress;
        }

        private void CheckOpen()
        {
            if (!_open) throw AdoError.Create(ErrorValueEnum.adErrObjectClosed, "Operation is not allowed when the object is closed.");
        }

        private static COMException NoCurrentRecord()
        {
            return AdoError.Create(ErrorValueEnum.adErrNoCurrentRecord, "Either BOF or EOF is True, or the current record has been deleted. Requested operation requires a current record.");
        }

    }

    public class RecordsetClass : Recordset { }

    public class Fields : IEnumerable
    {
        private readonly Recordset _rs;
        internal Fields(Recordset rs) { _rs = rs; }

        public int Count { get { return _rs.State == (int)ObjectStateEnum.adStateOpen ? _rs.Table.Columns.Count : 0; } }

        public Field this[object Index]
        {
            get
            {
                DataTable t = _rs.Table;
                DataColumn c = null;
                if (Index is string) c = t.Columns[(string)Index];
                else if (Index != null && !(Index is Field)) { int i = Convert.ToInt32(Index); if (i >= 0 && i < t.Columns.Count) c = t.Columns[i]; }
                else if (Index is Field) c = t.Columns[((Field)Index).Name];
                if (c == null)
                    throw AdoError.Create(ErrorValueEnum.adErrItemNotFound, "Item cannot be found in the collection corresponding to the requested name or ordinal.");
                return new Field(_rs, c);
            }
        }

        public void Refresh() { }

        public IEnumerator GetEnumerator()
        {
            List<Field> list = new List<Field>();
            if (_rs.State == (int)ObjectStateEnum.adStateOpen)
                foreach (DataColumn c in _rs.Table.Columns) list.Add(new Field(_rs, c));
            return list.GetEnumerator();
        }
    }

    /// <summary>A column of the current record. Value is its default member; reading it where a plain value is
    /// expected (VB's rs!x in CDbl, Format, Select Case, &amp;) goes through IConvertible to the Value.</summary>
    [DefaultMember("Value")]
    public class Field : IConvertible, IFormattable
    {
        private readonly Recordset _rs;
        private readonly DataColumn _col;

        internal Field(Recordset rs, DataColumn col) { _rs = rs; _col = col; }

        public string Name { get { return _col.ColumnName; } }

        public object Value
        {
            get { return _rs.CurrentRow()[_col]; }
            set
            {
                DataRow row = _rs.CurrentRow();
                _rs.BeginFieldEdit();
                row[_col] = ToColumnValue(value);
            }
        }

        public DataTypeEnum Type { get { return TypeOf(_col.DataType); } }

        public int ActualSize
        {
            get
            {
                object v = Value;
                if (v is DBNull || v == null) return 0;
                if (v is string) return ((string)v).Length;
                if (v is byte[]) return ((byte[])v).Length;
                return SizeOf(_col.DataType);
            }
        }

        public object GetChunk(int Length)
        {
            // Each call goes on where the last call on this column of this record stopped.
            DataRow row = _rs.CurrentRow();
            Recordset.ChunkState st;
            if (!_rs.Chunks.TryGetValue(_col, out st) || !ReferenceEquals(st.Row, row))
                _rs.Chunks[_col] = st = new Recordset.ChunkState { Row = row };
            object v = row[_col];
            if (v is DBNull) return DBNull.Value;
            if (v is byte[])
            {
                byte[] b = (byte[])v;
                int n = Math.Max(0, Math.Min(Length, b.Length - st.Offset));
                if (n == 0) return DBNull.Value;
                byte[] part = new byte[n];
                Buffer.BlockCopy(b, st.Offset, part, 0, n);
                st.Offset += n;
                return part;
            }
            string s = Convert.ToString(v);
            int m = Math.Max(0, Math.Min(Length, s.Length - st.Offset));
            if (m == 0) return DBNull.Value;
            string sp = s.Substring(st.Offset, m);
            st.Offset += m;
            return sp;
        }

        private object ToColumnValue(object value)
        {
            if (value == null || value is Missing) return DBNull.Value;
            if (value is Field) value = ((Field)value).Value;
            if (value is DBNull || _col.DataType == typeof(object) || _col.DataType.IsInstanceOfType(value)) return value;
            if (_col.DataType == typeof(Guid)) return value is string ? new Guid((string)value) : value;
            if (_col.DataType == typeof(byte[])) return value;
            if (_col.DataType == typeof(bool) && value is string)
            {
                string s = ((string)value).Trim();
                if (bool.TryParse(s, out bool b)) return b;
                return Convert.ToDouble(s, CultureInfo.CurrentCulture) != 0;
            }
            if (_col.DataType == typeof(string))
            {
                if (value is bool) return (bool)value ? "True" : "False";
                return Convert.ToString(value, CultureInfo.CurrentCulture);
            }
            if (value is string && ((string)value).Length == 0 && _col.DataType != typeof(string)) return DBNull.Value;
            if (_col.DataType.IsPrimitive && value is string && (_col.DataType == typeof(int) || _col.DataType == typeof(short) || _col.DataType == typeof(long) || _col.DataType == typeof(byte)))
                return Convert.ChangeType(Math.Round(Convert.ToDouble(value, CultureInfo.CurrentCulture), MidpointRounding.ToEven), _col.DataType, CultureInfo.CurrentCulture);
            if ((_col.DataType == typeof(int) || _col.DataType == typeof(short) || _col.DataType == typeof(long) || _col.DataType == typeof(byte))
                && (value is double || value is float || value is decimal))
                return Convert.ChangeType(Math.Round(Convert.ToDecimal(value), MidpointRounding.ToEven), _col.DataType, CultureInfo.CurrentCulture);
            return Convert.ChangeType(value, _col.DataType, CultureInfo.CurrentCulture);
        }

        /// <summary>
        /// The type comes only from the .NET column type, whatever the server type is. A SQL Server
        /// decimal therefore reports adCurrency where ADO reports adNumeric, and a varchar reports
        /// adVarWChar where ADO reports adVarChar.
        /// </summary>
        internal static DataTypeEnum TypeOf(Type t)
        {
            if (t == typeof(string)) return DataTypeEnum.adVarWChar;
            if (t == typeof(int)) return DataTypeEnum.adInteger;
            if (t == typeof(short)) return DataTypeEnum.adSmallInt;
            if (t == typeof(byte)) return DataTypeEnum.adUnsignedTinyInt;
            if (t == typeof(long)) return DataTypeEnum.adBigInt;
            if (t == typeof(bool)) return DataTypeEnum.adBoolean;
            if (t == typeof(decimal)) return DataTypeEnum.adCurrency;
            if (t == typeof(double)) return DataTypeEnum.adDouble;
            if (t == typeof(float)) return DataTypeEnum.adSingle;
            if (t == typeof(DateTime)) return DataTypeEnum.adDBTimeStamp;
            if (t == typeof(Guid)) return DataTypeEnum.adGUID;
            if (t == typeof(byte[])) return DataTypeEnum.adLongVarBinary;
            return DataTypeEnum.adVariant;
        }

        private static int SizeOf(Type t)
        {
            if (t == typeof(int) || t == typeof(float)) return 4;
            if (t == typeof(short)) return 2;
            if (t == typeof(byte) || t == typeof(bool)) return 1;
            if (t == typeof(long) || t == typeof(double) || t == typeof(decimal) || t == typeof(DateTime)) return 8;
            if (t == typeof(Guid)) return 16;
            return 0;
        }

        // -------- the Field read as its Value

        public override string ToString() { object v = Value; return v is DBNull ? "" : Convert.ToString(v, CultureInfo.CurrentCulture); }

        public string ToString(string format, IFormatProvider formatProvider)
        {
            object v = Value;
            IFormattable f = v as IFormattable;
            return f != null ? f.ToString(format, formatProvider) : Convert.ToString(v, formatProvider);
        }

        private IConvertible Conv { get { object v = Value; return v as IConvertible ?? Convert.ToString(v); } }

        TypeCode IConvertible.GetTypeCode() { object v = Value; return v is IConvertible ? ((IConvertible)v).GetTypeCode() : TypeCode.Object; }
        bool IConvertible.ToBoolean(IFormatProvider p) { return Conv.ToBoolean(p); }
        byte IConvertible.ToByte(IFormatProvider p) { return Conv.ToByte(p); }
        char IConvertible.ToChar(IFormatProvider p) { return Conv.ToChar(p); }
        DateTime IConvertible.ToDateTime(IFormatProvider p) { return Conv.ToDateTime(p); }
        decimal IConvertible.ToDecimal(IFormatProvider p) { return Conv.ToDecimal(p); }
        double IConvertible.ToDouble(IFormatProvider p) { return Conv.ToDouble(p); }
        short IConvertible.ToInt16(IFormatProvider p) { return Conv.ToInt16(p); }
        int IConvertible.ToInt32(IFormatProvider p) { return Conv.ToInt32(p); }
        long IConvertible.ToInt64(IFormatProvider p) { return Conv.ToInt64(p); }
        sbyte IConvertible.ToSByte(IFormatProvider p) { return Conv.ToSByte(p); }
        float IConvertible.ToSingle(IFormatProvider p) { return Conv.ToSingle(p); }
        string IConvertible.ToString(IFormatProvider p) { object v = Value; return v is DBNull ? "" : Convert.ToString(v, p); }
        object IConvertible.ToType(Type t, IFormatProvider p) { return Conv.ToType(t, p); }
        ushort IConvertible.ToUInt16(IFormatProvider p) { return Conv.ToUInt16(p); }
        uint IConvertible.ToUInt32(IFormatProvider p) { return Conv.ToUInt32(p); }
        ulong IConvertible.ToUInt64(IFormatProvider p) { return Conv.ToUInt64(p); }
    }
}
