// Stands in for ADOX (Microsoft ADO Ext. for DDL and Security, COM interop Interop.ADOX): Catalog.Create makes
// the database file through the machine's own ADOX/Jet engine where there is one (Windows); tables, columns and
// indexes appended to the catalog are created with Jet DDL (CREATE TABLE / CREATE INDEX) over System.Data.OleDb.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data.OleDb;
using System.Globalization;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Text;

namespace ADOX
{
    public enum DataTypeEnum
    {
        adEmpty = 0, adTinyInt = 16, adSmallInt = 2, adInteger = 3, adBigInt = 20, adUnsignedTinyInt = 17,
        adUnsignedSmallInt = 18, adUnsignedInt = 19, adUnsignedBigInt = 21, adSingle = 4, adDouble = 5,
        adCurrency = 6, adDecimal = 14, adNumeric = 131, adBoolean = 11, adGUID = 72, adDate = 7, adDBDate = 133,
        adDBTime = 134, adDBTimeStamp = 135, adBSTR = 8, adChar = 129, adVarChar = 200, adLongVarChar = 201,
        adWChar = 130, adVarWChar = 202, adLongVarWChar = 203, adBinary = 128, adVarBinary = 204, adLongVarBinary = 205
    }

    public enum ColumnAttributesEnum { adColFixed = 1, adColNullable = 2 }

    public enum AllowNullsEnum { adIndexNullsAllow = 0, adIndexNullsDisallow = 1, adIndexNullsIgnore = 2, adIndexNullsIgnoreAny = 4 }

    public enum KeyTypeEnum { adKeyPrimary = 1, adKeyForeign = 2, adKeyUnique = 3 }

    public class Catalog
    {
        private readonly Tables _tables;
        public Catalog() { _tables = new Tables(this); }

        internal string ConnectionString { get; private set; }

        public object ActiveConnection
        {
            // Reading gives the connection string in this stub; ADOX gives an ADO Connection
            // object, so code that calls members on it fails here.
            get { return ConnectionString; }
            set
            {
                if (value is string) { ConnectionString = (string)value; return; }
                PropertyInfo p = value == null ? null : value.GetType().GetProperty("ConnectionString");
                ConnectionString = p == null ? null : (string)p.GetValue(value, null);
            }
        }

        public Tables Tables { get { return _tables; } }

        /// <summary>Makes a new, empty database: only the machine's Jet/ACE engine can write that file format.</summary>
        public object Create(string ConnectString)
        {
            Type engine = null;
            try { engine = Type.GetTypeFromProgID("ADOX.Catalog"); }
            catch (NotImplementedException) { } // Mono: no COM activation, so no Jet engine
            if (engine == null)
                throw new COMException("Provider cannot be found. It may not be properly installed.", unchecked((int)0x800A0E7A));
            object native = Activator.CreateInstance(engine);
            try
            {
                engine.InvokeMember("Create", BindingFlags.InvokeMethod, null, native, new object[] { ConnectString });
                object conn = engine.InvokeMember("ActiveConnection", BindingFlags.GetProperty, null, native, null);
                if (conn != null) conn.GetType().InvokeMember("Close", BindingFlags.InvokeMethod, null, conn, null);
            }
            finally { Marshal.ReleaseComObject(native); }
            ConnectionString = ConnectString;
            return ConnectString;
        }

        internal void Run(string sql)
        {
            if (string.IsNullOrEmpty(ConnectionString))
                throw new COMException("Operation is not allowed when the object is closed.", unchecked((int)0x800A0E78));
            using (OleDbConnection cn = new OleDbConnection(ConnectionString))
            using (OleDbCommand cmd = new OleDbCommand(sql, cn))
            {
                cn.Open();
                cmd.ExecuteNonQuery();
            }
        }
    }

    public class CatalogClass : Catalog { }

    public class Table
    {
        public Table() { Columns = new Columns(this); Indexes = new Indexes(this); }
        public string Name { get; set; } = "";
        public Catalog ParentCatalog { get; set; }
        public Columns Columns { get; }
        public Indexes Indexes { get; }
        public string Type { get { return "TABLE"; } }

        internal string CreateSql()
        {
            StringBuilder sb = new StringBuilder("CREATE TABLE [" + Name + "] (");
            bool first = true;
            foreach (Column c in Columns)
            {
                if (!first) sb.Append(", ");
                first = false;
                sb.Append(c.DefinitionSql());
            }
            return sb.Append(")").ToString();
        }
    }

    public class TableClass : Table { }

    public class Tables : IEnumerable
    {
        private readonly Catalog _catalog;
        /// <summary>
        /// Only tables appended through this object are listed here; ADOX lists every table in the
        /// database, system tables included, and its Refresh reloads them, while Refresh below does
        /// nothing.
        /// </summary>
        private readonly List<Table> _list = new List<Table>();
        internal Tables(Catalog catalog) { _catalog = catalog; }

        public int Count { get { return _list.Count; } }
        /// <summary>
        /// A name that is not found gives null in this stub, unlike ADOX, which raises error 3265
        /// (item not found); the Columns and Indexes indexers do the same.
        /// </summary>
        public Table this[object Item] { get { return Item is string ? _list.Find(t => string.Equals(t.Name, (string)Item, StringComparison.OrdinalIgnoreCase)) : _list[Convert.ToInt32(Item)]; } }

        public void Append(object Item)
        {
            Table t = Item as Table ?? new Table { Name = Convert.ToString(Item) };
            t.ParentCatalog = _catalog;
            _catalog.Run(t.CreateSql());
            foreach (Index i in t.Indexes) _catalog.Run(i.CreateSql(t.Name));
            _list.Add(t);
        }

        public void Delete(object Item)
        {
            Table t = this[Item];
            _catalog.Run("DROP TABLE [" + (t != null ? t.Name : Convert.ToString(Item)) + "]");
            if (t != null) _list.Remove(t);
        }

        public void Refresh() { }
        public IEnumerator GetEnumerator() { return _list.GetEnumerator(); }
    }

    public class Property
    {
        internal Property(string name) { Name = name; }
        public string Name { get; }
        public object Value { get; set; }
    }

    public class Properties : IEnumerable
    {
        private readonly Dictionary<string, Property> _items = new Dictionary<string, Property>(StringComparer.OrdinalIgnoreCase);
        public int Count { get { return _items.Count; } }
        public Property this[object Item]
        {
            get
            {
                string n = Convert.ToString(Item);
                // Any name gives a property here, made on first use and reaching the database only
                // as AutoIncrement, Nullable or DefaultValue; with ADOX the provider decides which
                // properties exist and an unknown name raises an error.
                if (!_items.TryGetValue(n, out Property p)) _items[n] = p = new Property(n);
                return p;
            }
        }
        public void Refresh() { }
        public IEnumerator GetEnumerator() { return _items.Values.GetEnumerator(); }
    }

    public class Column
    {
        public string Name { get; set; } = "";
        public DataTypeEnum Type { get; set; } = DataTypeEnum.adVarWChar;
        public int DefinedSize { get; set; }
        public int Precision { get; set; }
        public byte NumericScale { get; set; }
        public ColumnAttributesEnum Attributes { get; set; }
        public Catalog ParentCatalog { get; set; }
        public Properties Properties { get; } = new Properties();

        private object Prop(string name)
        {
            foreach (Property p in Properties) if (string.Equals(p.Name, name, StringComparison.OrdinalIgnoreCase)) return p.Value;
            return null;
        }

        internal string DefinitionSql()
        {
            bool auto = Prop("AutoIncrement") is bool && (bool)Prop("AutoIncrement");
            string type;
            int size = DefinedSize;
            switch (Type)
            {
                case DataTypeEnum.adInteger: type = auto ? "COUNTER" : "LONG"; break;
                case DataTypeEnum.adSmallInt: type = "SHORT"; break;
                case DataTypeEnum.adTinyInt: case DataTypeEnum.adUnsignedTinyInt: type = "BYTE"; break;
                case DataTypeEnum.adSingle: type = "SINGLE"; break;
                case DataTypeEnum.adDouble: type = "DOUBLE"; break;
                case DataTypeEnum.adCurrency: type = "CURRENCY"; break;
                case DataTypeEnum.adDecimal: case DataTypeEnum.adNumeric: type = "DECIMAL(" + (Precision > 0 ? Precision : 18) + "," + NumericScale + ")"; break;
                case DataTypeEnum.adBoolean: type = "YESNO"; break;
                case DataTypeEnum.adGUID: type = "GUID"; break;
                case DataTypeEnum.adDate: case DataTypeEnum.adDBDate: case DataTypeEnum.adDBTime: case DataTypeEnum.adDBTimeStamp: type = "DATETIME"; break;
                case DataTypeEnum.adLongVarChar: case DataTypeEnum.adLongVarWChar: type = "MEMO"; break;
                case DataTypeEnum.adBinary: case DataTypeEnum.adVarBinary: type = "BINARY(" + (size > 0 ? size : 255) + ")"; break;
                case DataTypeEnum.adLongVarBinary: type = "LONGBINARY"; break;
                default: type = "TEXT(" + (size > 0 && size <= 255 ? size : 255) + ")"; break;
            }
            StringBuilder sb = new StringBuilder("[" + Name + "] " + type);
            object nullable = Prop("Nullable");
            if ((nullable is bool && !(bool)nullable) || (nullable == null && (Attributes & ColumnAttributesEnum.adColNullable) == 0 && auto))
                sb.Append(" NOT NULL");
            object def = Prop("DefaultValue");
            string d = def == null ? "" : Convert.ToString(def, CultureInfo.InvariantCulture);
            if (d.Length > 0 && !auto) sb.Append(" DEFAULT ").Append(d);
            return sb.ToString();
        }
    }

    public class ColumnClass : Column { }

    public class Columns : IEnumerable
    {
        private readonly object _owner;
        private readonly List<Column> _list = new List<Column>();
        internal Columns(object owner) { _owner = owner; }

        public int Count { get { return _list.Count; } }
        public Column this[object Item] { get { return Item is string ? _list.Find(c => string.Equals(c.Name, (string)Item, StringComparison.OrdinalIgnoreCase)) : _list[Convert.ToInt32(Item)]; } }

        public void Append(object Item, DataTypeEnum Type = DataTypeEnum.adVarWChar, int DefinedSize = 0)
        {
            Column c = Item as Column;
            if (c == null) c = new Column { Name = Convert.ToString(Item), Type = Type, DefinedSize = DefinedSize };
            // The column is only added to the list; ADOX, when the table is already in the
            // catalog, also adds the column to the database.
            _list.Add(c);
        }

        /// <summary>
        /// Removes from the list only, and a missing name does nothing; ADOX drops the column from
        /// a table in the database and raises an error for a missing name.
        /// </summary>
        public void Delete(object Item) { _list.Remove(this[Item]); }
        public void Refresh() { }
        public IEnumerator GetEnumerator() { return _list.GetEnumerator(); }
    }

    public class Index
    {
        public Index() { Columns = new Columns(this); }
        public string Name { get; set; } = "";
        public bool Unique { get; set; }
        public bool PrimaryKey { get; set; }
        public bool Clustered { get; set; }
        public AllowNullsEnum IndexNulls { get; set; }
        public Columns Columns { get; }
        public Properties Properties { get; } = new Properties();

        internal string CreateSql(string table)
        {
            StringBuilder sb = new StringBuilder("CREATE ");
            if (Unique && !PrimaryKey) sb.Append("UNIQUE ");
            sb.Append("INDEX [").Append(Name).Append("] ON [").Append(table).Append("] (");
            bool first = true;
            foreach (Column c in Columns)
            {
                if (!first) sb.Append(", ");
                first = false;
                sb.Append("[").Append(c.Name).Append("]");
            }
            sb.Append(")");
            if (PrimaryKey) sb.Append(" WITH PRIMARY");
            else if (IndexNulls == AllowNullsEnum.adIndexNullsDisallow) sb.Append(" WITH DISALLOW NULL");
            else if (IndexNulls == AllowNullsEnum.adIndexNullsIgnore) sb.Append(" WITH IGNORE NULL");
            return sb.ToString();
        }
    }

    public class IndexClass : Index { }

    public class Indexes : IEnumerable
    {
        private readonly Table _table;
        private readonly List<Index> _list = new List<Index>();
        internal Indexes(Table table) { _table = table; }

        public int Count { get { return _list.Count; } }
        public Index this[object Item] { get { return Item is string ? _list.Find(i => string.Equals(i.Name, (string)Item, StringComparison.OrdinalIgnoreCase)) : _list[Convert.ToInt32(Item)]; } }

        public void Append(object Item, object Columns = null)
        {
            Index i = Item as Index;
            if (i == null)
            {
                i = new Index { Name = Convert.ToString(Item) };
                if (Columns is string) i.Columns.Append(Columns);
                else if (Columns is Array) foreach (object c in (Array)Columns) i.Columns.Append(c);
            }
            // An index appended to a table that is already in the database is created at once.
            if (_table.ParentCatalog != null && _table.ParentCatalog.Tables.Count > 0 && ContainsTable(_table.ParentCatalog, _table))
                _table.ParentCatalog.Run(i.CreateSql(_table.Name));
            _list.Add(i);
        }

        private static bool ContainsTable(Catalog c, Table t)
        {
            foreach (Table x in c.Tables) if (ReferenceEquals(x, t)) return true;
            return false;
        }

        /// <summary>
        /// Removes from the list only; ADOX drops the index from a table already in the database.
        /// </summary>
        public void Delete(object Item) { _list.Remove(this[Item]); }
        public void Refresh() { }
        public IEnumerator GetEnumerator() { return _list.GetEnumerator(); }
    }
}
