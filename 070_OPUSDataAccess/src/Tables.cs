using System;
using System.Collections;
using OPUS.Main;

namespace OPUS.DataAccess
{
	/// <summary>
	/// The tables of a DB, kept in OrderNum order. A name not yet held is made by OpusTables
	/// from its attributed definition, as SPs and Views do.
	/// </summary>
	internal class Tables : IEnumerable
	{
		private SortedList _tableList;
		private Hashtable _tableIndex;
		private DB _db;
		private long _seq;

		internal DB DB
		{
			get { return _db; }
			set { _db = value; }
		}

		internal Tables()
		{
			_tableList = new SortedList();
			_tableIndex = new Hashtable();
		}

		internal Tables(DB db) : this()
		{
			_db = db;
		}

		internal int Count
		{
			get { return _tableList.Count; }
		}

		internal bool Contains(string tableName)
		{
			return _tableIndex.ContainsKey(tableName.ToLower());
		}

		internal Table this[string tableName]
		{
			get
			{
				if (_tableIndex.ContainsKey(tableName.ToLower()))
					return (Table)_tableIndex[tableName.ToLower()];

				OpusTables opusTables = new OpusTables(_db);
				return opusTables.AddTable(tableName);
			}
		}

		internal void Add(Table table)
		{
			table.DB = _db;
			// A table added again under its name (a later definition) replaces the earlier one.
			if (_tableIndex.ContainsKey(table.Name.ToLower()))
				Remove(table.Name);
			_tableIndex.Add(table.Name.ToLower(), table);
			_tableList.Add(((long)table.OrderNum << 32) + _seq++, table);
		}

		internal void Remove(string tableName)
		{
			Table table = (Table)_tableIndex[tableName.ToLower()];
			if (table == null)
				return;
			_tableIndex.Remove(tableName.ToLower());
			_tableList.RemoveAt(_tableList.IndexOfValue(table));
		}

		public IEnumerator GetEnumerator()
		{
			return _tableList.Values.GetEnumerator();
		}
	}
}
