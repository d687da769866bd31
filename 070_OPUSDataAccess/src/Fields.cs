/*
 * Holds the field definitions of one table and the ordered field names of keys and indexes. Every
 * Add overload builds a Field from its arguments and passes it to Add(Field). Add(Field) links the
 * field to the owning Table and asks the field whether it fits the current build and version.
 * Accepted fields go into an ordered list that Count, the int indexer and enumeration read.
 * Rejected fields go into a side list that only the name indexer looks at. The overloads without a
 * description or version fill in Opus51, zero and an empty string before delegating to a fuller
 * overload.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using OPUS.Main;

namespace OPUS.DataAccess
{
	/// <summary>
	/// The fields of a Table in the order they were added. A field is kept only when it is valid
	/// for the current build and version (DBEntity.OKToAdd); a later definition of a field under
	/// the same name replaces the earlier one.
	/// </summary>
	internal class Fields : IEnumerable
	{
		/// <summary>
		/// Fields that passed OKToAdd, in the order they were first added; Count, the int indexer,
		/// ContainsKey and enumeration read only this list.
		/// </summary>
		private List<Field> _fields;
		/// <summary>
		/// Fields that OKToAdd rejected. They are never counted or enumerated, and entries with the
		/// same name are all kept rather than replaced.
		/// </summary>
		private List<Field> _otherVersions = new List<Field>();
		/// <summary>
		/// The owning table, assigned to every field passed to Add, whether the field is accepted
		/// or not.
		/// </summary>
		private Table _table;

		internal Fields(Table table)
		{
			_table = table;
			_fields = new List<Field>();
		}

		internal int Count
		{
			get { return _fields.Count; }
		}

		/// <summary>
		/// The field of that name in this version; a definition of another version when the field
		/// is not in this one (so that setting its properties does no harm); null when the table
		/// never has it.
		/// </summary>
		internal Field this[string fieldName]
		{
			get
			{
				// Names match ordinally and case-insensitively, so "Id" and "ID" find the same
				// field. An accepted field always wins over rejected ones, and among rejected
				// definitions FindLast returns the most recently added.
				return _fields.Find(f => string.Equals(f.Name, fieldName, StringComparison.OrdinalIgnoreCase))
					?? _otherVersions.FindLast(f => string.Equals(f.Name, fieldName, StringComparison.OrdinalIgnoreCase));
			}
		}

		/// <summary>
		/// Reads only accepted fields, so a valid index runs from 0 to Count minus 1; any other
		/// index throws from the List.
		/// </summary>
		internal Field this[int index]
		{
			get { return _fields[index]; }
		}

		/// <summary>
		/// Unlike the name indexer, this checks only accepted fields, so it can return false while
		/// this[name] still returns a definition of another version.
		/// </summary>
		internal bool ContainsKey(string fieldName)
		{
			return _fields.Exists(f => string.Equals(f.Name, fieldName, StringComparison.OrdinalIgnoreCase));
		}

		internal void Add(Field field)
		{
			// The table is set before OKToAdd runs, and it is set even on fields that end up in
			// the other-version list.
			field.Table = _table;
			if (field.OKToAdd())
			{
				// Replacing in place keeps the slot of the first definition: adding A, B and then
				// a new A gives [A', B], not [B, A']. The earlier A is dropped and does not move
				// to the other-version list.
				int i = _fields.FindIndex(f => string.Equals(f.Name, field.Name, StringComparison.OrdinalIgnoreCase));
				if (i >= 0)
					_fields[i] = field;
				else
					_fields.Add(field);
			}
			else
				_otherVersions.Add(field);
		}

		/// <summary>
		/// Every overload from here on only constructs a Field and passes it to Add(Field), so the
		/// version check and the replace-by-name rule apply to all of them.
		/// </summary>
		internal void Add(string name)
		{
			Add(new Field(name));
		}

		internal void Add(string name, OpusAppVer expAppVer, short expDBVer)
		{
			Add(new Field(name, expAppVer, expDBVer));
		}

		internal void Add(string name, OpusBuild build)
		{
			Add(new Field(name, build));
		}

		internal void Add(string name, OpusBuild build, OpusAppVer expAppVer, short expDBVer)
		{
			Add(new Field(name, build, expAppVer, expDBVer));
		}

		internal void Add(string name, FieldType type, short length, bool allowNull, OpusAppVer appVer, short modifiedVer, string description)
		{
			Add(new Field(name, type, length, allowNull, appVer, modifiedVer, description));
		}

		internal void Add(string name, FieldType type, short length, bool allowNull, string defaultValue, OpusAppVer appVer, short modifiedVer, string description)
		{
			Add(new Field(name, type, length, allowNull, defaultValue, appVer, modifiedVer, description));
		}

		internal void Add(string name, FieldType type, short length, bool allowNull, OpusAppVer appVer, short modifiedVer, string description, OpusAppVer expAppVer, short expDBVer)
		{
			Add(new Field(name, type, length, allowNull, appVer, modifiedVer, description, expAppVer, expDBVer));
		}

		internal void Add(string name, FieldType type, short length, bool allowNull, OpusAppVer appVer, short modifiedVer, string description, OpusBuild build)
		{
			Add(new Field(name, type, length, allowNull, appVer, modifiedVer, description, build));
		}

		internal void Add(string name, FieldType type, short length, bool allowNull, OpusAppVer appVer, short modifiedVer, string description, OpusBuild build, OpusAppVer expAppVer, short expDBVer)
		{
			Add(new Field(name, type, length, allowNull, appVer, modifiedVer, description, build, expAppVer, expDBVer));
		}

		internal void Add(string name, FieldType type, bool allowNull, OpusAppVer appVer, short modifiedVer, string description)
		{
			Add(new Field(name, type, allowNull, appVer, modifiedVer, description));
		}

		internal void Add(string name, FieldType type, bool allowNull, string defaultValue, OpusAppVer appVer, short modifiedVer, string description)
		{
			Add(new Field(name, type, allowNull, defaultValue, appVer, modifiedVer, description));
		}

		internal void Add(string name, FieldType type, bool allowNull, OpusAppVer appVer, short modifiedVer, string description, OpusAppVer expAppVer, short expDBVer)
		{
			Add(new Field(name, type, allowNull, appVer, modifiedVer, description, expAppVer, expDBVer));
		}

		internal void Add(string name, FieldType type, bool allowNull, string defaultValue, OpusAppVer appVer, short modifiedVer, string description, OpusAppVer expAppVer, short expDBVer)
		{
			Add(new Field(name, type, allowNull, defaultValue, appVer, modifiedVer, description, expAppVer, expDBVer));
		}

		internal void Add(string name, FieldType type, bool allowNull, OpusAppVer appVer, short modifiedVer, string description, OpusBuild build)
		{
			Add(new Field(name, type, allowNull, appVer, modifiedVer, description, build));
		}

		internal void Add(string name, FieldType type, bool allowNull, OpusAppVer appVer, short modifiedVer, string description, OpusBuild build, OpusAppVer expAppVer, short expDBVer)
		{
			Add(new Field(name, type, allowNull, appVer, modifiedVer, description, build, expAppVer, expDBVer));
		}

		internal void Add(string name, FieldType type, byte precision, byte scale, bool allowNull, OpusAppVer appVer, short modifiedVer, string description)
		{
			Add(new Field(name, type, precision, scale, allowNull, appVer, modifiedVer, description));
		}

		internal void Add(string name, FieldType type, byte precision, byte scale, bool allowNull, OpusAppVer appVer, short modifiedVer, string description, OpusBuild build, OpusAppVer expAppVer, short expDBVer)
		{
			Add(new Field(name, type, precision, scale, allowNull, appVer, modifiedVer, description, build, expAppVer, expDBVer));
		}

		internal void Add(string name, FieldType type, bool allowNull, bool isIdentity, OpusAppVer appVer, short modifiedVer, string description)
		{
			Add(new Field(name, type, allowNull, isIdentity, appVer, modifiedVer, description));
		}

		internal void Add(string name, FieldType type, bool allowNull, bool isIdentity, bool isRowGUID, OpusAppVer appVer, short modifiedVer, string description)
		{
			Add(new Field(name, type, allowNull, isIdentity, isRowGUID, appVer, modifiedVer, description));
		}

		internal void Add(string name, FieldType type, string formula, OpusAppVer appVer, short modifiedVer, string description)
		{
			Add(new Field(name, type, formula, appVer, modifiedVer, description));
		}

		// The forms below are those without a description (and the short ones without a
		// version, which stand for 5.1 as a new Field does).
		internal void Add(string name, FieldType type)
		{
			// The literal 0 converts to short, so overload resolution picks the (name, type,
			// allowNull, appVer, modifiedVer, description) form with allowNull true.
			Add(name, type, true, OpusAppVer.Opus51, 0, "");
		}

		internal void Add(string name, FieldType type, short length)
		{
			// This resolves to the length overload with allowNull true, version Opus51, modified
			// version 0 and an empty description.
			Add(name, type, length, true, OpusAppVer.Opus51, 0, "");
		}

		internal void Add(string name, FieldType type, bool allowNull)
		{
			Add(name, type, allowNull, OpusAppVer.Opus51, 0, "");
		}

		internal void Add(string name, FieldType type, bool allowNull, bool isIdentity)
		{
			Add(name, type, allowNull, isIdentity, OpusAppVer.Opus51, 0, "");
		}

		internal void Add(string name, FieldType type, bool allowNull, OpusAppVer appVer, short modifiedVer)
		{
			Add(name, type, allowNull, appVer, modifiedVer, "");
		}

		internal void Add(string name, FieldType type, short length, bool allowNull, OpusAppVer appVer, short modifiedVer)
		{
			Add(name, type, length, allowNull, appVer, modifiedVer, "");
		}

		internal void Add(string name, FieldType type, bool allowNull, bool isIdentity, OpusAppVer appVer, short modifiedVer)
		{
			Add(name, type, allowNull, isIdentity, appVer, modifiedVer, "");
		}

		/// <summary>
		/// Without an explicit string parameter, a call such as Add(name, type, false, null, ver,
		/// 0) could be ambiguous with other six-argument forms.
		/// </summary>
		internal void Add(string name, FieldType type, bool allowNull, string defaultValue, OpusAppVer appVer, short modifiedVer)
		{
			Add(name, type, allowNull, defaultValue, appVer, modifiedVer, "");
		}

		/// <summary>
		/// Yields only accepted fields, in their list order. Because the enumerator is non-generic,
		/// items arrive as object and must be cast to Field.
		/// </summary>
		public IEnumerator GetEnumerator()
		{
			return _fields.GetEnumerator();
		}
	}

	/// <summary>
	/// The names of the fields that make up a key or an index, in their order.
	/// </summary>
	internal class FieldNames : IEnumerable
	{
		/// <summary>
		/// No comparison against the table's Fields happens here, so a name is not checked to exist
		/// in the table.
		/// </summary>
		private List<string> _names = new List<string>();

		internal int Count
		{
			get { return _names.Count; }
		}

		internal string this[int index]
		{
			get { return _names[index]; }
		}

		internal void Add(string fieldName)
		{
			// Nulls, repeated names and case differences are all stored as given. The order of
			// calls becomes the column order of the key or index.
			_names.Add(fieldName);
		}

		public IEnumerator GetEnumerator()
		{
			return _names.GetEnumerator();
		}
	}
}
