/*
 * Describes one database table and its lazily built collections of fields, primary key, foreign
 * keys, indexes and check constraints. It answers version and build queries by asking the DB it
 * belongs to, so DB must be assigned before CurrentAppVer, CurrentDBVer or CurrentBuild is read,
 * or the read throws a NullReferenceException.
 */
using System;
using OPUS.Main;

namespace OPUS.DataAccess
{
	/// <summary>
	/// A table of the database: its fields, primary key, foreign keys, indexes and check
	/// constraints. Version and build questions are answered by the DB it belongs to.
	/// </summary>
	public class Table : DBEntity
	{
		private DB _db;
		private Fields _fields;
		private PrimaryKey _primaryKey;
		private ForeignKeys _foreignKeys;
		private Indexes _indexes;
		private CheckConstraints _checkConstraints;

		internal DB DB
		{
			get { return _db; }
			set { _db = value; }
		}

		internal override OpusAppVer CurrentAppVer
		{
			get { return _db.CurrentAppVer; }
		}

		/// <summary>
		/// The setter writes through to the owning DB, so a change is seen by every table of that
		/// DB.
		/// </summary>
		internal override short CurrentDBVer
		{
			get { return _db.CurrentDBVer; }
			set { _db.CurrentDBVer = value; }
		}

		internal override OpusBuild CurrentBuild
		{
			get { return _db.CurrentBuild; }
		}

		/// <summary>
		/// Created on first read and passed this table, so each collection can reach its table; the
		/// same instance is returned after that.
		/// </summary>
		internal Fields Fields
		{
			get
			{
				if (_fields == null) { _fields = new Fields(this); }
				return _fields;
			}
		}

		internal PrimaryKey PrimaryKey
		{
			get
			{
				if (_primaryKey == null) { _primaryKey = new PrimaryKey(this); }
				return _primaryKey;
			}
		}

		internal ForeignKeys ForeignKeys
		{
			get
			{
				if (_foreignKeys == null) { _foreignKeys = new ForeignKeys(this); }
				return _foreignKeys;
			}
		}

		internal Indexes Indexes
		{
			get
			{
				if (_indexes == null) { _indexes = new Indexes(this); }
				return _indexes;
			}
		}

		internal CheckConstraints CheckConstraints
		{
			get
			{
				if (_checkConstraints == null) { _checkConstraints = new CheckConstraints(this); }
				return _checkConstraints;
			}
		}

		/// <summary>
		/// Defaults that every other constructor keeps for the values it does not set: empty name
		/// and description, Opus51, modified version 0.
		/// </summary>
		internal Table()
		{
			Name = "";
			AppVer = OpusAppVer.Opus51;
			ModifiedVer = 0;
			Description = "";
		}

		internal Table(string name) : this()
		{
			Name = name;
		}

		internal Table(string name, OpusAppVer appVer, short modifiedVer) : this(name, appVer, modifiedVer, "")
		{
		}

		internal Table(string name, OpusAppVer appVer, short modifiedVer, string description) : this()
		{
			Name = name;
			AppVer = appVer;
			ModifiedVer = modifiedVer;
			Description = description;
		}

		/// <summary>
		/// Only this overload and the one taking a build set ExpAppVer and ExpDBVer.
		/// </summary>
		internal Table(string name, OpusAppVer appVer, short modifiedVer, string description, OpusAppVer expAppVer, short expDBVer)
			: this(name, appVer, modifiedVer, description)
		{
			ExpAppVer = expAppVer;
			ExpDBVer = expDBVer;
		}

		/// <summary>
		/// Only this overload and the next one set Build.
		/// </summary>
		internal Table(string name, OpusAppVer appVer, short modifiedVer, string description, OpusBuild build)
			: this(name, appVer, modifiedVer, description)
		{
			Build = build;
		}

		internal Table(string name, OpusAppVer appVer, short modifiedVer, string description, OpusBuild build, OpusAppVer expAppVer, short expDBVer)
			: this(name, appVer, modifiedVer, description, build)
		{
			ExpAppVer = expAppVer;
			ExpDBVer = expDBVer;
		}
	}
}
