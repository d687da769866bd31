/*
 * Defines in-memory descriptions of database schema objects: fields, foreign keys, check
 * constraints, indexes and primary keys that belong to a table, plus a collection of stored
 * procedures that belongs to a DB. Every entity derives from DBEntity and carries version metadata
 * (AppVer, ModifiedVer, Build, ExpAppVer, ExpDBVer). Its CurrentAppVer, CurrentDBVer and
 * CurrentBuild are not stored locally but read through the owning Table, or DB for SPs, so that
 * owner must be assigned before they are used. The table-level collections keep items in an
 * ArrayList plus a Hashtable from name to list position, accept only items whose OKToAdd returns
 * true, and act as their own enumerator. SPs instead orders procedures by their order number and
 * resolves unknown names through OpusSP.
 */
using System;
using System.Collections;
using System.Data.SqlClient;
using System.Data.SqlTypes;
using System.ComponentModel;
using Microsoft.SqlServer.Management.Common;
using Microsoft.SqlServer.Management.Smo;
using Microsoft.SqlServer.Management.Sdk.Sfc;
using OPUS.BusinessLogic;
using OPUS.Main;

namespace OPUS.DataAccess
{
	/// <summary>
	/// Represents a field within a Table within the database.
	/// </summary>
	public class Field : DBEntity
	{
		#region Private Variables
		/// <summary>
		/// Starts as FieldType.opNone; only the typed constructors or the Type setter give it a
		/// real type.
		/// </summary>
		private FieldType _type;
		private short _length;
		private bool _allowNull;
		private bool _isIdentity;
		private bool _isRowGuid;
		/// <summary>
		/// Defaults to 1 in the parameterless constructor; no constructor here takes a seed, so
		/// only the IdentitySeed setter changes it.
		/// </summary>
		private short _identitySeed;
		private string _default;
		private bool _primaryKey;
		private string _checkConstraint;
		private bool _unique;
		private byte _precision;
		private byte _scale;
		private bool _computedColumn;
		/// <summary>
		/// Holds the expression of a computed column; only meaningful together with
		/// _computedColumn, which the formula constructor sets.
		/// </summary>
		private string _formula;
		private bool _sparse;
		/// <summary>
		/// Owning table; no Field constructor sets it, so it stays null until the Table setter
		/// runs.
		/// </summary>
		private Table _table;
		#endregion
		
		#region Properties
		/// <summary>
		/// The caller must assign this before reading any Current version property, because those
		/// dereference _table and would throw NullReferenceException while it is null.
		/// </summary>
		internal Table Table
		{
			get {return _table;}
			set {_table = value;}
		}
		/// <summary>
		/// The current version values live on the owning table; every entity of that table
		/// therefore reads the same values, and a write to CurrentDBVer below changes it for all of
		/// them.
		/// </summary>
		internal override OpusAppVer CurrentAppVer {
			get {return _table.CurrentAppVer;}
		}
		internal override short CurrentDBVer {
			get {return _table.CurrentDBVer;}
			set {_table.CurrentDBVer = value;}
		}
		internal override OpusBuild CurrentBuild {
			get {return _table.CurrentBuild;}
		}

		internal FieldType Type
		{
			get {return _type;}
			set {_type = value;}
		}
		internal byte Scale
		{
			get {return _scale;}
			set {_scale = value;}
		}
		internal byte Precision
		{
			get {return _precision;}
			set {_precision = value;}
		}
		internal short Length
		{
			get {return _length;}
			set {_length = value;}
		}
		internal bool AllowNull
		{
			get {return _allowNull;}
			set {_allowNull = value;}
		}
		internal bool IsIdentity
		{
			get {return _isIdentity;}
			set {_isIdentity = value;}
		}
		internal short IdentitySeed
		{
			get {return _identitySeed;}
			set {_identitySeed = value;}
		}
		internal string Default
		{
			get {return _default;}
			set {_default = value;}
		}
		/// <summary>
		/// Setting true on a uniqueidentifier column also sets Default to newid() and clears
		/// IsIdentity. For any other type, or when set to false, only the flag changes and earlier
		/// Default and IsIdentity values stay as they were. Type must be assigned before this
		/// property for the side effect to apply.
		/// </summary>
		internal bool IsRowGUID
		{
			get {return _isRowGuid;}
			set
			{
				_isRowGuid = value;
				if (_isRowGuid && Type == FieldType.opUniqueidentifier)
				{
					Default = "newid()";
					IsIdentity = false;
				}
			}
		}
		internal bool PrimaryKey
		{
			get {return _primaryKey;}
			set {_primaryKey = value;}
		}
		internal string CheckConstraint
		{
			get {return _checkConstraint;}
			set {_checkConstraint = value;}
		}
		internal bool Unique
		{
			get {return _unique;}
			set	{_unique = value;}
		}
		internal bool ComputedColumn
		{
			get {return _computedColumn;}
			set {_computedColumn = value;}
		}
		internal string Formula
		{
			get {return _formula;}
			set {_formula = value;}
		}

		internal bool IsSparse
		{
			get { return _sparse; }
			set { _sparse = value; }
		}
		
		#endregion
		
		#region Constructor
		/// <summary>
		/// Baseline every other constructor chains to: nullable, not identity, identity seed 1, no
		/// key, no constraint, and empty strings rather than null for name, description, default,
		/// check constraint and formula.
		/// </summary>
		internal Field()
		{
			Name = "";
			AppVer = OpusAppVer.Opus51;
			ModifiedVer = 0;
			Description = "";
			_type = FieldType.opNone;
			_length = 0;
			_allowNull = true;
			_isIdentity = false;
			_identitySeed = 1;
			_default = "";
			_primaryKey = false;
			_checkConstraint = "";
			_unique = false;
			_precision = 0;
			_scale =0;
			_formula = "";
			_computedColumn = false;
            _sparse = false;
		}
		#endregion
		
		#region Public Methods
		#endregion

		/// <summary>
		/// Each richer constructor chains back through this one, so the defaults above are applied
		/// first and then selectively overwritten.
		/// </summary>
		internal Field(string name) : this()
		{
			Name = name;
		}
		/// <summary>
		/// Adds the expiry application and database versions on top of the name-only field.
		/// </summary>
		internal Field(string name, OpusAppVer expAppVer, short expDBVer) : this(name)
		{
			ExpAppVer = expAppVer;
			ExpDBVer = expDBVer;
		}
		internal Field(string name, OpusBuild build) : this(name)
		{
			Build = build;
		}
		internal Field(string name, OpusBuild build, OpusAppVer expAppVer, short expDBVer) : this(name, build)
		{
			ExpAppVer = expAppVer;
			ExpDBVer = expDBVer;
		}
		/// <summary>
		/// Sized variant: sets length explicitly, while precision and scale stay 0.
		/// </summary>
		internal Field(string name, FieldType type, short length, bool allowNull, OpusAppVer appVer, short modifiedVer, string description) : this(name)
		{
			_type = type;
			_length = length;
			_allowNull = allowNull;
			AppVer = appVer;
			ModifiedVer = modifiedVer;
			Description = description;
		}
		/// <summary>
		/// Same as the sized variant but also assigns a default value; Default is set through the
		/// property, which has no side effects.
		/// </summary>
		internal Field(string name, FieldType type, short length, bool allowNull, string defaultValue, OpusAppVer appVer, short modifiedVer, string description) : this(name)
		{
			_type = type;
			_length = length;
			_allowNull = allowNull;
			AppVer = appVer;
			ModifiedVer = modifiedVer;
			Description = description;
			Default = defaultValue;
		}
		/// <summary>
		/// Chains to the sized constructor, then records expiry versions; the build variant below
		/// chains the same way and the combined variant chains through the build one.
		/// </summary>
		internal Field(string name, FieldType type, short length, bool allowNull, OpusAppVer appVer, short modifiedVer, string description, OpusAppVer expAppVer, short expDBVer) : this(name, type, length, allowNull, appVer, modifiedVer, description)
		{
			ExpAppVer = expAppVer;
			ExpDBVer = expDBVer;
		}
		internal Field(string name, FieldType type, short length, bool allowNull, OpusAppVer appVer, short modifiedVer, string description, OpusBuild build) : this(name, type, length, allowNull, appVer, modifiedVer, description)
		{
			Build = build;
		}
		internal Field(string name, FieldType type, short length, bool allowNull, OpusAppVer appVer, short modifiedVer, string description, OpusBuild build, OpusAppVer expAppVer, short expDBVer) : this(name, type, length, allowNull, appVer, modifiedVer, description, build)
		{
			ExpAppVer = expAppVer;
			ExpDBVer = expDBVer;
		}
		/// <summary>
		/// Unsized variant: Length keeps its default 0, so this suits types whose size is implied
		/// by the type itself.
		/// </summary>
		internal Field(string name, FieldType type, bool allowNull, OpusAppVer appVer, short modifiedVer, string description) : this(name)
		{
			_type = type;
			_allowNull = allowNull;
			AppVer = appVer;
			ModifiedVer = modifiedVer;
			Description = description;
		}
		internal Field(string name, FieldType type, bool allowNull, string defaultValue, OpusAppVer appVer, short modifiedVer, string description) : this(name)
		{
			_type = type;
			_allowNull = allowNull;
			AppVer = appVer;
			ModifiedVer = modifiedVer;
			Description = description;
			Default = defaultValue;
		}
		internal Field(string name, FieldType type, bool allowNull, OpusAppVer appVer, short modifiedVer, string description, OpusAppVer expAppVer, short expDBVer) : this(name, type, allowNull, appVer, modifiedVer, description)
		{
			ExpAppVer = expAppVer;
			ExpDBVer = expDBVer;
		}
		/// <summary>
		/// Chains to the unsized constructor, then sets both expiry versions and the default value.
		/// </summary>
		internal Field(string name, FieldType type, bool allowNull, string defaultValue, OpusAppVer appVer, short modifiedVer, string description, OpusAppVer expAppVer, short expDBVer) : this(name, type, allowNull, appVer, modifiedVer, description)
		{
			ExpAppVer = expAppVer;
			ExpDBVer = expDBVer;
			Default = defaultValue;
		}
		internal Field(string name, FieldType type, bool allowNull, OpusAppVer appVer, short modifiedVer, string description, OpusBuild build) : this(name, type, allowNull, appVer, modifiedVer, description)
		{
			Build = build;
		}
		internal Field(string name, FieldType type, bool allowNull, OpusAppVer appVer, short modifiedVer, string description, OpusBuild build, OpusAppVer expAppVer, short expDBVer) : this(name, type, allowNull, appVer, modifiedVer, description, build)
		{
			ExpAppVer = expAppVer;
			ExpDBVer = expDBVer;
		}
		/// <summary>
		/// Takes precision and scale instead of a length; Length stays 0. For example precision 18
		/// and scale 2 are stored unchanged as bytes.
		/// </summary>
		internal Field(string name, FieldType type, byte precision, byte scale, bool allowNull, OpusAppVer appVer, short modifiedVer, string description) : this(name)
		{
			_type = type;
			_precision = precision;
			_scale = scale;
			_allowNull = allowNull;
			AppVer = appVer;
			ModifiedVer = modifiedVer;
			Description = description;
		}
		internal Field(string name, FieldType type, byte precision, byte scale, bool allowNull, OpusAppVer appVer, short modifiedVer, string description, OpusBuild build, OpusAppVer expAppVer, short expDBVer) : this(name, type, precision, scale, allowNull, appVer, modifiedVer, description)
		{
			Build = build;
			ExpAppVer = expAppVer;
			ExpDBVer = expDBVer;
		}
		/// <summary>
		/// IsIdentity goes through the property, which simply stores the flag; the row GUID flag
		/// keeps its default false here.
		/// </summary>
		internal Field(string name, FieldType type, bool allowNull, bool isIdentity, OpusAppVer appVer, short modifiedVer, string description) : this(name)
		{
			_type = type;
			_allowNull = allowNull;
			IsIdentity = isIdentity;
			AppVer = appVer;
			ModifiedVer = modifiedVer;
			Description = description;
		}
		internal Field(string name, FieldType type, bool allowNull, bool isIdentity, bool isRowGUID, OpusAppVer appVer, short modifiedVer, string description) : this(name)
		{
			_type = type;
			// Identity is applied before the row GUID flag, which clears it for a
			// uniqueidentifier column.
			_allowNull = allowNull;
			IsIdentity = isIdentity;
			IsRowGUID = isRowGUID;
			AppVer = appVer;
			ModifiedVer = modifiedVer;
			Description = description;
		}
		/// <summary>
		/// Marks the field computed and stores its formula; AllowNull keeps its default true,
		/// Length stays 0 and no default value is set.
		/// </summary>
		internal Field(string name, FieldType type, string formula, OpusAppVer appVer, short modifiedVer, string description) : this(name)
		{
			_type = type;
			ComputedColumn = true;
			_formula = formula;
			AppVer = appVer;
			ModifiedVer = modifiedVer;
			Description = description;
		}
	}
	/// <summary>
	/// Collection of ForeignKeys objects for a Table within the database.
	/// </summary>
	internal class ForeignKeys : IEnumerable, IEnumerator
	{
		#region Private Variables
		/// <summary>
		/// Items in insertion order; positions here are what _foreignKeyIndex points at.
		/// </summary>
		private ArrayList _foreignKeys;
		/// <summary>
		/// Maps a foreign key name to its byte position in _foreignKeys.
		/// </summary>
		private Hashtable _foreignKeyIndex;
		/// <summary>
		/// Mirrors _foreignKeys.Count after each successful add, cast to byte, so a count of 256
		/// would read back as 0.
		/// </summary>
		private byte _count;
		private Table _table;
		#endregion
		
		#region Properties
		private Table Table
		{
			get {return _table;}
			set {_table = value;}
		}
		internal byte Count
		{
			get {return _count;}
		}
		#endregion
		
		#region Constructor
		/// <summary>
		/// The table is kept so that every key added later can be attached to it before validation.
		/// </summary>
		internal ForeignKeys(Table table)
		{
			Table = table;
			_foreignKeys = new ArrayList();
			_foreignKeyIndex = new Hashtable();
		}
		/// <summary>
		/// An unknown name makes the Hashtable return null, and unboxing that to byte throws
		/// NullReferenceException rather than returning null.
		/// </summary>
		internal ForeignKey this[string foreignKeyName]
		{
			get {return (ForeignKey)_foreignKeys[(byte)_foreignKeyIndex[foreignKeyName]];}
		}
		/// <summary>
		/// Table is assigned before OKToAdd so the key's Current version properties, which
		/// dereference _table, have an owner. A key that fails OKToAdd is dropped silently and uses
		/// no position.
		/// </summary>
		private void Add(ForeignKey _foreignKey)
		{
			_foreignKey.Table = Table;
			if (_foreignKey.OKToAdd())
			{
				_foreignKeys.Add(_foreignKey);
				// iNum is post-incremented, so the first accepted key is indexed as 0, the second
				// as 1, matching their ArrayList positions. A duplicate name makes Hashtable.Add
				// throw ArgumentException after the key has already been appended to the list and
				// iNum advanced.
				_foreignKeyIndex.Add(_foreignKey.Name, iNum++);
				_count = (byte)_foreignKeys.Count;
			}
		}
		#endregion
		
		/// <summary>
		/// Shortest overload: defaults to OpusAppVer.Opus51, modified version 0 and an empty
		/// description.
		/// </summary>
		internal void Add(string name, string fieldname, string foreignTablename, string foreignFieldname)
		{
			Add(name, fieldname, foreignTablename, foreignFieldname, OpusAppVer.Opus51, 0, "");
		}
		internal void Add(string name, string fieldname, string foreignTablename, string foreignFieldname, OpusAppVer appVer, short modifiedVer)
		{
			Add(name, fieldname, foreignTablename, foreignFieldname, appVer, modifiedVer, "");
		}
		internal void Add(string name, string fieldname, string foreignTablename, string foreignFieldname, OpusAppVer appVer, short modifiedVer, string description)
		{
			// The constructor receives the table here and the private Add assigns it again; both
			// refer to the same collection owner.
			Add(new ForeignKey(Table, name, fieldname, foreignTablename, foreignFieldname, appVer, modifiedVer, description));
		}
		internal void Add(string name, string fieldname, string foreignTablename, string foreignFieldname, OpusAppVer appVer, short modifiedVer, string description, OpusAppVer expAppVer, short expDBVer)
		{
			Add(new ForeignKey(Table, name, fieldname, foreignTablename, foreignFieldname, appVer, modifiedVer, description, expAppVer, expDBVer));
		}
		internal void Add(string name, string fieldname, string foreignTablename, string foreignFieldname, OpusAppVer appVer, short modifiedVer, string description, OpusBuild build)
		{
			Add(new ForeignKey(Table, name, fieldname, foreignTablename, foreignFieldname, appVer, modifiedVer, description, build));
		}
		internal void Add(string name, string fieldname, string foreignTablename, string foreignFieldname, OpusAppVer appVer, short modifiedVer, string description, OpusBuild build, OpusAppVer expAppVer, short expDBVer)
		{
			Add(new ForeignKey(Table, name, fieldname, foreignTablename, foreignFieldname, appVer, modifiedVer, description, build, expAppVer, expDBVer));
		}
		
		#region Implementation of the IEnumerator interface
		/// <summary>
		/// One cursor shared by every enumeration of this collection, created by GetEnumerator.
		/// </summary>
		private IEnumerator _fkEnum;
		private byte iNum;
		
		/// <summary>
		/// Returns the collection itself as the enumerator, so two loops over the same instance at
		/// once share one position. GetEnumerator must run before Reset, MoveNext or Current, which
		/// otherwise dereference a null cursor.
		/// </summary>
		public IEnumerator GetEnumerator()
		{
			_fkEnum = _foreignKeys.GetEnumerator();
			return this;
		}
		public void Reset()
		{
			_fkEnum.Reset();
		}
		public object Current
		{
			// Yields the ForeignKey objects as plain objects in insertion order; callers cast
			// them.
			get {return _fkEnum.Current;}
		}
		public bool MoveNext()
		{
			return _fkEnum.MoveNext();
		}
		#endregion
	}
	/// <summary>
	/// Represents a foreign key within the database.
	/// </summary>
	internal class ForeignKey : DBEntity
	{
		#region Private Variables
		private string _tablename;
		private string _fieldname;
		private string _foreignTablename;
		private string _foreignFieldname;
	    private Table _table;
		#endregion
		
		#region Properties
	    /// <summary>
	    /// As in Field, the current versions are read through the owning table, so Table must be
	    /// set first.
	    /// </summary>
	    internal override OpusAppVer CurrentAppVer
	    {
		    get {return _table.CurrentAppVer;}
	    }
	    internal override short CurrentDBVer
	    {
		    get { return _table.CurrentDBVer; }
		    set { _table.CurrentDBVer = value; }
	    }
	    internal override OpusBuild CurrentBuild
	    {
		    get {return _table.CurrentBuild;}
	    }
		internal Table Table
		{
			get {return _table;}
			set {_table = value;}
		}
		internal string Tablename
		{
			get {return _tablename;}
			set {_tablename = value;}
		}
		internal string ForeignTablename
		{
			get {return _foreignTablename;}
			set {_foreignTablename = value;}
		}
		internal string Fieldname
		{
			get {return _fieldname;}
			set {_fieldname = value;}
		}
		internal string ForeignFieldname
		{
			get {return _foreignFieldname;}
			set {_foreignFieldname = value;}
		}
		#endregion

		/// <summary>
		/// Baseline for the other constructors: Opus51, modified version 0, and empty strings for
		/// all names.
		/// </summary>
		internal ForeignKey()
		{
			Name = "";
			AppVer = OpusAppVer.Opus51;
			ModifiedVer = 0;
			Description = "";
			Tablename = "";
			Fieldname = "";
			ForeignTablename = "";
			ForeignFieldname = "";
		}
		/// <summary>
		/// Tablename is left at its empty default; the table is identified only by the Table
		/// reference.
		/// </summary>
		internal ForeignKey(Table table, string name, string fieldname, string foreignTablename, string foreignFieldname, OpusAppVer appVer, short modVer, string description) : this()
		{
			Table = table;
			Fieldname = fieldname;
			ForeignTablename = foreignTablename;
			ForeignFieldname = foreignFieldname;
			AppVer = appVer;
			ModifiedVer = modVer;
			Description = description;
			Name = name;
		}
		/// <summary>
		/// Same as the previous constructor plus expiry versions; the two build constructors that
		/// follow add Build the same way.
		/// </summary>
		internal ForeignKey(Table table, string name, string fieldname, string foreignTablename, string foreignFieldname, OpusAppVer appVer, short modVer, string description, OpusAppVer expAppVer, short expDBVer) : this()
		{
			Table = table;
			Fieldname = fieldname;
			ForeignTablename = foreignTablename;
			ForeignFieldname = foreignFieldname;
			AppVer = appVer;
			ModifiedVer = modVer;
			Description = description;
			ExpAppVer = expAppVer;
			ExpDBVer = expDBVer;
			Name = name;
		}
		internal ForeignKey(Table table, string name, string fieldname, string foreignTablename, string foreignFieldname, OpusAppVer appVer, short modVer, string description, OpusBuild build) : this()
		{
			Table = table;
			Fieldname = fieldname;
			ForeignTablename = foreignTablename;
			ForeignFieldname = foreignFieldname;
			AppVer = appVer;
			ModifiedVer = modVer;
			Description = description;
			Build = build;
			Name = name;
		}
		internal ForeignKey(Table table, string name, string fieldname, string foreignTablename, string foreignFieldname, OpusAppVer appVer, short modVer, string description, OpusBuild build, OpusAppVer expAppVer, short expDBVer) : this()
		{
			Table = table;
			Fieldname = fieldname;
			ForeignTablename = foreignTablename;
			ForeignFieldname = foreignFieldname;
			AppVer = appVer;
			ModifiedVer = modVer;
			Description = description;
			Build = build;
			ExpAppVer = expAppVer;
			ExpDBVer = expDBVer;
			Name = name;
		}
	}
	/// <summary>
	/// Collection of CheckConstraint objects for a Table in the database.
	/// </summary>
	internal class CheckConstraints : IEnumerable, IEnumerator
	{
		#region Private Variables
		/// <summary>
		/// Same storage scheme as ForeignKeys: an ordered list plus a name-to-byte-position
		/// Hashtable.
		/// </summary>
		private ArrayList _checkConstraints;
		private Hashtable _checkConstraintIndex;
		/// <summary>
		/// Updated only on a successful add; cast to byte like the other collection counts.
		/// </summary>
		private byte _count;
		private Table _table;
		#endregion
		
		#region Properties
		private Table Table
		{
			get {return _table;}
			set {_table = value;}
		}
		internal byte Count
		{
			get {return _count;}
		}
		#endregion

		internal CheckConstraints(Table table)
		{
			Table = table;
			_checkConstraints = new ArrayList();
			_checkConstraintIndex = new Hashtable();
		}
		/// <summary>
		/// Unknown names throw NullReferenceException when the missing Hashtable value is unboxed
		/// to byte.
		/// </summary>
		internal CheckConstraint this[string chkName]
		{
			get {return (CheckConstraint)_checkConstraints[(byte)_checkConstraintIndex[chkName]];}
		}
		/// <summary>
		/// Attaches the table, then keeps the constraint only if OKToAdd accepts it. Duplicate
		/// names throw from Hashtable.Add after the list append.
		/// </summary>
		private void Add(CheckConstraint _checkConstraint)
		{
			_checkConstraint.Table = Table;
			if (_checkConstraint.OKToAdd())
			{
				_checkConstraints.Add(_checkConstraint);
				// The post-incremented iNum gives positions 0, 1, 2 in acceptance order, matching
				// the list.
				_checkConstraintIndex.Add(_checkConstraint.Name, iNum++);
				_count = (byte)_checkConstraints.Count;
			}
		}
		/// <summary>
		/// Fills in an empty description; the remaining overloads add expiry versions, a build, or
		/// both.
		/// </summary>
		internal void Add(string name, string code, OpusAppVer appVer, short modifiedVer)
		{
			Add(name, code, appVer, modifiedVer, "");
		}
		internal void Add(string name, string code, OpusAppVer appVer, short modifiedVer, string description)
		{
			Add(new CheckConstraint(Table, name, code, appVer, modifiedVer, description));
		}
		internal void Add(string name, string code, OpusAppVer appVer, short modifiedVer, string description, OpusAppVer expAppVer, short expDBVer)
		{
			Add(new CheckConstraint(Table, name, code, appVer, modifiedVer, description, expAppVer, expDBVer));
		}
		internal void Add(string name, string code, OpusAppVer appVer, short modifiedVer, string description, OpusBuild build)
		{
			Add(new CheckConstraint(Table, name, code, appVer, modifiedVer, description, build));
		}
		internal void Add(string name, string code, OpusAppVer appVer, short modifiedVer, string description, OpusBuild build, OpusAppVer expAppVer, short expDBVer)
		{
			Add(new CheckConstraint(Table, name, code, appVer, modifiedVer, description, build, expAppVer, expDBVer));
		}

		#region Implementation of the IEnumerator interface
		/// <summary>
		/// Single cursor shared by all enumerations, created by GetEnumerator.
		/// </summary>
		private IEnumerator _chkEnum;
		private byte iNum;
		
		/// <summary>
		/// Returns this collection as its own enumerator; call it before Reset, MoveNext or
		/// Current.
		/// </summary>
		public IEnumerator GetEnumerator()
		{
			_chkEnum = _checkConstraints.GetEnumerator();
			return this;
		}
		public void Reset()
		{
			_chkEnum.Reset();
		}
		public object Current
		{
			get {return _chkEnum.Current;}
		}
		public bool MoveNext()
		{
			return _chkEnum.MoveNext();
		}
		#endregion
	}
	/// <summary>
	/// Represents a check constraint within the database.
	/// </summary>
	internal class CheckConstraint : DBEntity
	{
		#region Private Variables
		private string _tablename;
		/// <summary>
		/// The constraint's expression text, stored exactly as given.
		/// </summary>
		private string _code;
		private Table _table;
		#endregion
		
		#region Properties
		internal Table Table
		{
			get {return _table;}
			set {_table = value;}
		}
		internal string Tablename
		{
			get {return _tablename;}
			set {_tablename = value;}
		}
		internal string Code
		{
			get {return _code;}
			set {_code = value;}
		}
		// abstract properties
		internal override OpusAppVer CurrentAppVer {
			// Versions come from the owning table; reading them before Table is set throws
			// NullReferenceException.
			get {return _table.CurrentAppVer;}
		}
		internal override short CurrentDBVer {
			get {return _table.CurrentDBVer;}
			set {_table.CurrentDBVer = value;}
		}
		internal override OpusBuild CurrentBuild {
			get {return _table.CurrentBuild;}
		}
		#endregion
		
		/// <summary>
		/// Baseline defaults for the overloads below, which chain to it and then overwrite name,
		/// code and versions.
		/// </summary>
		internal CheckConstraint()
		{
			Name = "";
			AppVer = OpusAppVer.Opus51;
			ModifiedVer = 0;
			Description = "";
			Tablename = "";
			Code = "";
		}
		internal CheckConstraint(Table table, string name, string code, OpusAppVer appVer, short modifiedVer, string description) : this()
		{
			Table = table;
			Name = name;
			Code = code;
			AppVer = appVer;
			ModifiedVer = modifiedVer;
			Description = description;
		}
		internal CheckConstraint(Table table, string name, string code, OpusAppVer appVer, short modifiedVer, string description, OpusAppVer expAppVer, short expDBVer) : this()
		{
			Table = table;
			Name = name;
			Code = code;
			AppVer = appVer;
			ModifiedVer = modifiedVer;
			Description = description;
			ExpAppVer = expAppVer;
			ExpDBVer = expDBVer;
		}
		internal CheckConstraint(Table table, string name, string code, OpusAppVer appVer, short modifiedVer, string description, OpusBuild build) : this()
		{
			Table = table;
			Name = name;
			Code = code;
			AppVer = appVer;
			ModifiedVer = modifiedVer;
			Description = description;
			Build = build;
		}
		internal CheckConstraint(Table table, string name, string code, OpusAppVer appVer, short modifiedVer, string description, OpusBuild build, OpusAppVer expAppVer, short expDBVer) : this()
		{
			Table = table;
			Name = name;
			Code = code;
			AppVer = appVer;
			ModifiedVer = modifiedVer;
			Description = description;
			Build = build;
			ExpAppVer = expAppVer;
			ExpDBVer = expDBVer;
		}
	}
	/// <summary>
	/// Collection of Index objects for a Table within the database.
	/// </summary>
	internal class Indexes : IEnumerable, IEnumerator
	{
		#region Private Variables
		/// <summary>
		/// Indexes in acceptance order; _indexIndex maps each name to its position here.
		/// </summary>
		private ArrayList _indexes;
		private Hashtable _indexIndex;
		/// <summary>
		/// Cast from the list count after every accepted add.
		/// </summary>
		private byte _count;
		private Table _table;
		#endregion
		
		#region Properties
		private Table Table
		{
			get {return _table;}
			set {_table = value;}
		}
		internal byte Count
		{
			get {return _count;}
		}

		#endregion

		internal Indexes(Table table)
		{
			Table = table;
			_indexes = new ArrayList();
			_indexIndex = new Hashtable();
		}
		/// <summary>
		/// An unknown index name throws NullReferenceException when the null Hashtable value is
		/// unboxed to byte.
		/// </summary>
		internal Index this[string indexName]
		{
			get {return (Index)_indexes[(byte)_indexIndex[indexName]];}
		}
		/// <summary>
		/// Internal, unlike the private Add of the other collections, so a prebuilt Index can be
		/// passed in. Table is set before OKToAdd, and rejected indexes take no position.
		/// </summary>
		internal void Add(Index _index)
		{
			_index.Table = Table;
			if (_index.OKToAdd())
			{
				_indexes.Add(_index);
				_indexIndex.Add(_index.Name, iNum++);
				_count = (byte)_indexes.Count;
			}
		}
		/// <summary>
		/// Defaults to OpusAppVer.Opus51 and modified version 0; the fields become the index key
		/// columns in the order given.
		/// </summary>
		internal void Add(string name, bool unique, params string[] fields)
		{
			Add(new Index(name, unique, OpusAppVer.Opus51, 0, fields));
		}
		internal void Add(string name, bool unique, OpusAppVer appVer, short modifiedVer, params string[] fields)
		{
			Add(new Index(name, unique, appVer, modifiedVer, fields));
		}
		internal void Add(string name, bool unique, OpusAppVer appVer, short modifiedVer, OpusAppVer expAppVer, short expDBVer, params string[] fields)
		{
			Add(new Index(name, unique, appVer, modifiedVer, expAppVer, expDBVer, fields));
		}
        /// <summary>
        /// Omitted expiry arguments default to 0, which the Index constructor treats as not set and
        /// leaves the inherited expiry values alone.
        /// </summary>
        internal void Add(string name, bool unique, OpusAppVer appVer, short modifiedVer, string filteredIndex, string[] includeFields, string[] fields, OpusAppVer expAppVer = 0, short expDBVer = 0)
		{
			Add(new Index(name, unique, appVer, modifiedVer, expAppVer, expDBVer, filteredIndex, includeFields, fields));
		}

		#region Implementation of the IEnumerator interface
		/// <summary>
		/// Shared cursor over _indexes, replaced on every GetEnumerator call.
		/// </summary>
		private IEnumerator _ixEnum;
		private byte iNum;
		
		/// <summary>
		/// Returns this collection as its own enumerator; it must be called before the other
		/// enumerator members.
		/// </summary>
		public IEnumerator GetEnumerator()
		{
			_ixEnum = _indexes.GetEnumerator();
			return this;
		}
		public void Reset()
		{
			_ixEnum.Reset();
		}
		public object Current
		{
			get {return _ixEnum.Current;}
		}
		public bool MoveNext()
		{
			return _ixEnum.MoveNext();
		}
		#endregion
	}

	/// <summary>
	/// Represents an index within the database.
	/// </summary>
	internal class Index : DBEntity
	{
		#region Private Variables
		/// <summary>
		/// Key column names; created lazily by the Fields getter.
		/// </summary>
		private FieldNames _fields;
		private string _tablename;
		private string _fieldname;
		private bool _unique;
		private Table _table;
        /// <summary>
        /// Included, non-key column names; created lazily by the IncludeFields getter.
        /// </summary>
        private FieldNames _includeFields;
        /// <summary>
        /// Filter text for a filtered index; empty by default.
        /// </summary>
        private string _filteredIndex;
		#endregion
		
		#region Properties

		// abstract properties
		internal override OpusAppVer CurrentAppVer
		{
			get {return _table.CurrentAppVer;}
		}
		internal override short CurrentDBVer 
		{
			get {return _table.CurrentDBVer;}
			set {_table.CurrentDBVer = value;}
		}
		internal override OpusBuild CurrentBuild 
		{
			get {return _table.CurrentBuild;}
		}

		internal Table Table
		{
			get {return _table;}
			set {_table = value;}
		}
		internal string Tablename
		{
			get {return _tablename;}
			set {_tablename = value;}
		}
		internal string Fieldname
		{
			get {return _fieldname;}
			set {_fieldname = value;}
		}
		internal bool Unique
		{
			get {return _unique;}
			set {_unique = value;}
		}
		/// <summary>
		/// Never returns null: a null field is replaced with an empty FieldNames on first read,
		/// including after Clear or after null was assigned.
		/// </summary>
		internal FieldNames Fields
		{
			get
			{
				if (_fields == null) {_fields = new FieldNames();}
				return _fields;
			}
			// The empty FieldNames created first is immediately replaced by the assigned value;
			// assigning null is accepted and the next get recreates an empty list.
			set
			{
				if (_fields == null) {_fields = new FieldNames();}
				_fields = value;
			}
		}
        /// <summary>
        /// Lazily created like Fields, so callers can add to it without a null check.
        /// </summary>
        internal FieldNames IncludeFields
        {
            get
            {
                if (_includeFields == null) { _includeFields = new FieldNames(); }
                return _includeFields;
            }
            set
            {
                if (_includeFields == null) { _includeFields = new FieldNames(); }
                _includeFields = value;
            }
        }
        internal string FilteredIndex
        {
            get
            {
                return _filteredIndex;
            }
            set
            {
                _filteredIndex = value;
            }
        }
		#endregion
		
		#region Methods
		/// <summary>
		/// Replaces the whole key column list rather than appending to it.
		/// </summary>
		internal void Add(FieldNames fields)
		{
			Fields = fields;
		}
		internal void Reset()
		{
		}
		/// <summary>
		/// Drops the column list; the next read of Fields yields a new empty one.
		/// </summary>
		internal void Clear()
		{
			_fields = null;
		}
		#endregion

		/// <summary>
		/// Indexes default to unique and to an empty filter; callers that want a non-unique index
		/// must pass false.
		/// </summary>
		internal Index()
		{
			Name = "";
			AppVer = OpusAppVer.Opus51;
			ModifiedVer = 0;
			Description = "";
			Tablename = "";
			Fieldname = "";
			Unique = true;
            FilteredIndex = string.Empty;
		}
		/// <summary>
		/// Key columns are appended one by one through the lazily created Fields list, keeping the
		/// params order.
		/// </summary>
		internal Index(string name, bool unique, OpusAppVer appVer, short modifiedVer, params string[] fields) : this()
		{
			Name = name;
			Unique = unique;
			AppVer = appVer;
			ModifiedVer = modifiedVer;
			foreach (string field in fields)
			{
				Fields.Add(field);
			}
		}
		/// <summary>
		/// Same as the previous constructor but always assigns the expiry versions, even when 0.
		/// </summary>
		internal Index(string name, bool unique, OpusAppVer appVer, short modifiedVer, OpusAppVer expAppVer, short expDBVer, params string[] fields) : this()
		{
			Name = name;
			Unique = unique;
			AppVer = appVer;
			ModifiedVer = modifiedVer;
			ExpAppVer = expAppVer;
			ExpDBVer = expDBVer;
			foreach (string field in fields)
			{
				Fields.Add(field);
			}
		}
        /// <summary>
        /// Expiry values of 0 mean not given and leave the DBEntity values untouched. FilteredIndex
        /// is assigned as passed, so null replaces the empty default. Null include or key column
        /// arrays are skipped, leaving those lists empty.
        /// </summary>
        internal Index(string name, bool unique, OpusAppVer appVer, short modifiedVer, OpusAppVer expAppVer, short expDBVer,string filteredIndex, string[] includeFields, string[] fields) : this()
		{
			Name = name;
			Unique = unique;
			AppVer = appVer;
			ModifiedVer = modifiedVer;
            if (expAppVer != 0)
            {
                ExpAppVer = expAppVer;
            }
            if (expDBVer != 0)
            {
			    ExpDBVer = expDBVer;
            }
            FilteredIndex = filteredIndex;
            if (includeFields != null)
            {
                foreach (string item in includeFields)
                {
                    IncludeFields.Add(item);
                }
            }
            if (fields != null)
            {
                foreach (string fieldname in fields)
                {
                    Fields.Add(fieldname);
                }
            }
		}
	}

	/// <summary>
	/// Represents a primary key for a table within the database.
	/// </summary>
	internal class PrimaryKey : DBEntity
	{
		#region Private Variables
		/// <summary>
		/// Key column names, created lazily by the Fields getter.
		/// </summary>
		private FieldNames _fields;
		private string _tablename;
		private string _fieldname;
		/// <summary>
		/// Set to true by the constructor; nothing else here changes it.
		/// </summary>
		private bool _isIdentity;
		private Table _table;
		#endregion
		
		#region Properties

        // abstract properties
		internal override OpusAppVer CurrentAppVer 
		{
			get {return _table.CurrentAppVer;}
		}
        internal override short CurrentDBVer
		{
			get {return _table.CurrentDBVer;}
			set {_table.CurrentDBVer = value;}
		}
		internal override OpusBuild CurrentBuild 
        {
			get {return _table.CurrentBuild;}
		}

		internal Table Table
		{
			get {return _table;}
			set {_table = value;}
		}
		internal string Tablename
		{
			get {return _tablename;}
			set {_tablename = value;}
		}
		internal string Fieldname
		{
			get {return _fieldname;}
			set {_fieldname = value;}
		}
		internal bool IsIdentity
		{
			get {return _isIdentity;}
			set {_isIdentity = value;}
		}
		/// <summary>
		/// Same lazy scheme as Index.Fields: reading never yields null, and assigning null is
		/// undone by the next read.
		/// </summary>
		internal FieldNames Fields
		{
			get 
			{
				if (_fields == null) {_fields = new FieldNames();}
				return _fields;
			}
			set 
			{
				if (_fields == null) {_fields = new FieldNames();}
				_fields = value;
			}
		}
		#endregion

		#region Public Methods
		#endregion
		
		#region Internal Methods
		/// <summary>
		/// Only renames the key; the generated default name is overwritten.
		/// </summary>
		internal void Add(string name)
		{
			Name = name;
		}
		private void Add(FieldNames fields)
		{
			Fields = fields;
		}
		/// <summary>
		/// Renames the key and appends one column; calling it repeatedly builds a multi-column key
		/// in call order.
		/// </summary>
		internal void Add(string name, string fieldName)
		{
			Name = name;
			Fields.Add(fieldName);
		}

		/// <summary>
		/// Requires a non-null table, whose name and AppVer are read at once. The key is named PK_
		/// plus the table name, so a table named Orders gets PK_Orders.
		/// </summary>
		internal PrimaryKey(Table table)
		{
			Table = table;
			Name = "PK_" + table.Name;
			AppVer = table.AppVer;
			ModifiedVer = 0;
			Description = "";
			Tablename = table.Name;
			Fieldname = "";
			IsIdentity = true;
		}
		#endregion
	}

	/// <summary>
	/// Stored procedures of a DB, enumerated in order-number order rather than insertion order.
	/// </summary>
	internal class SPs : IDictionaryEnumerator, IEnumerator
	{
		#region Private Variables
		/// <summary>
		/// Insertion-order list; not used for lookup or enumeration.
		/// </summary>
		private ArrayList _sps;
		/// <summary>
		/// Order number to SP, kept sorted by the SortedList; this is what the indexer and the
		/// enumerator read.
		/// </summary>
		private SortedList _spList;
		/// <summary>
		/// Maps a procedure name to its order number, which is then the key into _spList.
		/// </summary>
		private Hashtable _spIndex;
		private DB _db;
		private byte _count;
		#endregion
		
		#region Properties
		/// <summary>
		/// The owning DB whose current versions the properties below forward; the parameterless
		/// constructor leaves it null until this is set.
		/// </summary>
		public DB DB
		{
			get {return _db;}
			set 
			{
				_db = value;
			}
		}
		internal OpusAppVer CurrentAppVer {
			get {return _db.CurrentAppVer;}
		}
		internal short CurrentDBVer {
			get {return _db.CurrentDBVer;}
		}
		internal OpusBuild CurrentBuild {
			get {return _db.CurrentBuild;}
		}
		#endregion
		
		#region Constructor
		/// <summary>
		/// Creates the three empty structures; _db stays null until the other constructor or the DB
		/// setter supplies it.
		/// </summary>
		internal SPs()
		{
			_sps = new ArrayList();
			_spIndex = new Hashtable();
			_spList = new SortedList();
		}
		internal SPs(DB db) : this()
		{
			_db = db;
		}
		/// <summary>
		/// Mirrors _spList.Count cast to byte after each add.
		/// </summary>
		internal byte Count
		{
			get {return _count;}
		}
		/// <summary>
		/// Known names are resolved name to order number to SP. Unknown names are not stored as
		/// misses but handed to OpusSP.AddSP with this collection's DB, and its result is returned.
		/// </summary>
		internal SP this[string spName]
		{
			get
			{
				try
				{
					if (_spIndex.ContainsKey(spName)) 
					{
						// The stored order number is converted to Int16 before being used as the
						// sorted list key.
						return (SP)_spList[Convert.ToInt16(_spIndex[spName])];
					}
					else
					{
						OpusSP dal = new OpusSP(_db);
						SP sp = new SP();
						return dal.AddSP(spName);
					}
				}
				catch (NullReferenceException)
				{
					// A NullReferenceException during lookup falls back to the same OpusSP.AddSP
					// call as an unknown name.
					OpusSP dal = new OpusSP(_db);
					SP sp = new SP();
					return dal.AddSP(spName);
				}
			}
		}
		/// <summary>
		/// Updates the list, the name index and the sorted list in that order. A duplicate name or
		/// duplicate order number makes the Hashtable or SortedList throw ArgumentException after
		/// the earlier structures were already changed.
		/// </summary>
		internal void Add(SP _sp)
		{
			_sps.Add(_sp);
			_spIndex.Add(_sp.Name, _sp.OrderNum);
			_spList.Add(_sp.OrderNum, _sp);
			// Counted from the sorted list, so it reflects the number of distinct order numbers
			// stored.
			_count = (byte)_spList.Count;
		}
		/// <summary>
		/// Builds an SP from the name, versions and description and adds it; the remaining
		/// overloads add expiry versions, a build, or both.
		/// </summary>
		internal void Add(string spName, string commandLine, OpusAppVer appVer, short modifiedVer, string description)
		{
			Add(new SP(spName, appVer, modifiedVer, description));
		}
		internal void Add(string spName, string commandLine, OpusAppVer appVer, short modifiedVer, string description, OpusAppVer expAppVer, short expDBVer)
		{
			Add(new SP(spName, appVer, modifiedVer, description, expAppVer, expDBVer));
		}
		internal void Add(string spName, string commandLine, OpusAppVer appVer, short modifiedVer, string description, OpusBuild build)
		{
			Add(new SP(spName, appVer, modifiedVer, description, build));
		}
		internal void Add(string spName, string commandLine, OpusAppVer appVer, short modifiedVer, string description, OpusBuild build, OpusAppVer expAppVer, short expDBVer)
		{
			Add(new SP(spName, appVer, modifiedVer, description, build, expAppVer, expDBVer));
		}
		#endregion

		#region Implementation of the IDictionaryEnumerator interface
		/// <summary>
		/// Single cursor over _spList, shared by every enumeration of this instance.
		/// </summary>
		private IDictionaryEnumerator _spsEnum;

		/// <summary>
		/// Returns this object as the enumerator; GetEnumerator must run before Reset, MoveNext or
		/// Current, which use the cursor it creates.
		/// </summary>
		public IDictionaryEnumerator GetEnumerator()
		{
			_spsEnum = _spList.GetEnumerator();
			return this;
		}
		/// <summary>
		/// Key and Value always return null and Entry an empty DictionaryEntry; only Current
		/// exposes the SP at the cursor.
		/// </summary>
		public object Key
		{
			get{return null;}
		}
		public object Value
		{
			get{return null;}
		}
		public DictionaryEntry Entry
		{
			get{return new DictionaryEntry();}
		}
		public void Reset()
		{
			_spsEnum.Reset();
		}
		/// <summary>
		/// Casts the sorted list value at the cursor to SP, so procedures come out in ascending
		/// order number.
		/// </summary>
		public object Current
		{
			get {return ((SP)_spsEnum.Value);}
		}
		public bool MoveNext()
		{
			return _spsEnum.MoveNext();
		}
		#endregion
	}
}
