/*
 * Wraps one DataTable as a grid-style two-dimensional array addressed by row and column position.
 * ReDim and the AppendColumn overloads shape the columns, AppendRows and Clear manage rows, the
 * indexers read and write cells, and QuickSort reorders a row range through CompareCells. ReDim
 * replaces the table outright, so any DataTable reference taken earlier points at the old table
 * afterwards.
 */
using System;
using System.Data;

namespace OPUS.Rome.Service
{
	/// <summary>
	/// Grid array helper backed by a DataTable. Only indexing, appending, Clear, ReDim,
	/// single-row delete and QuickSort touch the data. Most other members do nothing and return 0,
	/// null or nothing.
	/// </summary>
	public class OPUSXarrayDB
	{
		#region constructors

        public OPUSXarrayDB()
        {
			this._dataTable = new DataTable();
        }

		#endregion constructors
        
		#region methods

		/// <summary>
		/// Cells are addressed by zero-based position, not by column name; an index outside the
		/// table throws from the DataTable collections.
		/// </summary>
		public object this[int iRow, int iCol]
        {
			get {return this._dataTable.Rows[iRow][iCol];}
			set {this._dataTable.Rows[iRow][iCol] = value;} 
        }

		// 007's RPTRegn reads and writes the cells as ItemArray(row, col): the cells above under that name.
		public ItemArrayCells ItemArray
		{
			// Returns a new wrapper on each access; it holds no cells of its own and forwards to
			// the indexer above, so writes land in the same table.
			get {return new ItemArrayCells(this);}
		}

		public class ItemArrayCells
		{
			private readonly OPUSXarrayDB _array;

			public ItemArrayCells(OPUSXarrayDB array)
			{
				_array = array;
			}

			public object this[int iRow, int iCol]
			{
				get {return _array[iRow, iCol];}
				set {_array[iRow, iCol] = value;}
			}
		}

		public DataColumn DataColumn(int iCol)
		{
			return this._dataTable.Columns[iCol];
		}
		
		public DataRow DataRow(int iRow)
		{
			return this._dataTable.Rows[iRow];
		}
		
		public virtual void Clear()
        {
			this._dataTable.Rows.Clear();
        }

		public virtual int AppendRows()
        {
            return AppendRows(1);
        }
		
		/// <summary>
		/// Adds cRows rows (at least one) and returns the last new row's index. For
		/// example, with 3 existing rows and cRows of 1 it returns 3.
		/// </summary>
		public virtual int AppendRows(int cRows)
        {
			// Math.Max makes a count of zero or less still add one row, so the returned index
			// always refers to a new row.
			for (int i = 0; i < Math.Max(cRows, 1); i++)
				this._dataTable.Rows.Add(this._dataTable.NewRow());
			return this._dataTable.Rows.Count -1;
        }
		
		public virtual int AppendColumn()
        {
			// Columns.Add() without a name lets the DataTable choose one; the empty-string default
			// makes cells of new rows read as empty text rather than DBNull.
			DataColumn dc = this._dataTable.Columns.Add();
			dc.DataType = System.Type.GetType("System.String");
            dc.DefaultValue = "";
            return this._dataTable.Columns.IndexOf(dc);
        }

      	public virtual int AppendColumn(string colHeader, Type type, object defaultValue, int width)
        {
			DataColumn dc = this._dataTable.Columns.Add();
			dc.Caption = colHeader;
			dc.DataType = type;
			dc.DefaultValue = defaultValue;
			dc.ExtendedProperties.Add("Width",width);
            return this._dataTable.Columns.IndexOf(dc);
        }
        
        public virtual int AppendColumn( string colHeader, Type type, int width)
        {
			DataColumn dc = this._dataTable.Columns.Add();
			dc.Caption = colHeader;
            // Unlike the four-argument overload, the header also becomes the column name, so a
            // header already in use throws a DuplicateNameException.
            dc.ColumnName = colHeader;
            dc.DataType = type;
			dc.ExtendedProperties.Add("Width",width);
            dc.ExtendedProperties.Add("Visible", true);
            return this._dataTable.Columns.IndexOf(dc);
        }

        public virtual void ReDim(int rowLB, int rowUB, int columnLB, int columnUB)
        {
			// The new table starts with no rows and replaces the old one. Columns are named by
			// their bound, so ReDim(0, 0, 1, 3) creates string columns "1", "2" and "3" at
			// positions 0 to 2, each with an empty default.
			this._dataTable = new DataTable();
			for (int col = columnLB ; col <= columnUB ; col++)
			{
				DataColumn dc = this._dataTable.Columns.Add(col.ToString(), System.Type.GetType("System.String"));
                dc.DefaultValue = "";
            }
        }

		public virtual object Value
        {
			get{return null;}
			set{}
        }

		public virtual DataTable DataTable
		{
			// Returns the live table, not a copy; after ReDim this is a different object.
			get{return this._dataTable;}
		}

		/// <summary>
		/// Sorts the rows iRowStart..iRowEnd by the keys in pp, given in threes (column, XORDER, XTYPE) as 007's callers
		/// pass them; an end past the last row (callers pass UpperBound) stops at the last row. Number and date types
		/// compare by value, XTYPE_STRINGCASESENSITIVE by ordinal, the others as text ignoring case; equal rows keep
		/// their order.
		/// </summary>
		public virtual void QuickSort(int iRowStart, int iRowEnd, params object[] pp)
        {
			// Clamping to Count - 1 keeps the range inside the table; a negative start, or fewer
			// than two rows in range, leaves the rows untouched.
			int last = Math.Min(iRowEnd, this._dataTable.Rows.Count - 1);
			if (iRowStart < 0 || last <= iRowStart)
				return;
			System.Collections.Generic.List<object[]> rows = new System.Collections.Generic.List<object[]>();
			for (int i = iRowStart; i <= last; i++)
				rows.Add(this._dataTable.Rows[i].ItemArray);
			System.Collections.Generic.List<int> order = new System.Collections.Generic.List<int>();
			for (int i = 0; i < rows.Count; i++)
				order.Add(i);
			// Sorting positions rather than rows lets the final tie-break on original position
			// keep equal rows in order, which List.Sort alone does not promise. A missing
			// direction means ascending and a missing type means XTYPE_DEFAULT; for example, pp of
			// (2, XORDER_DESCEND, XTYPE_NUMBER) puts larger numbers in column 2 first.
			order.Sort((a, b) =>
			{
				for (int k = 0; k < pp.Length; k += 3)
				{
					int col = Convert.ToInt32(pp[k]);
					XORDER dir = k + 1 < pp.Length ? (XORDER)Convert.ToInt32(pp[k + 1]) : XORDER.XORDER_ASCEND;
					XTYPE type = k + 2 < pp.Length ? (XTYPE)Convert.ToInt32(pp[k + 2]) : XTYPE.XTYPE_DEFAULT;
					int c = CompareCells(rows[a][col], rows[b][col], type);
					if (c != 0)
						return dir == XORDER.XORDER_DESCEND ? -c : c;
				}
				return a.CompareTo(b);
			});
			for (int j = 0; j < order.Count; j++)
				this._dataTable.Rows[iRowStart + j].ItemArray = rows[order[j]];
        }

		private static int CompareCells(object x, object y, XTYPE type)
		{
			// Cells compare through their text form; DBNull converts to an empty string.
			string sx = Convert.ToString(x), sy = Convert.ToString(y);
			switch (type)
			{
				case XTYPE.XTYPE_BYTE: case XTYPE.XTYPE_CURRENCY: case XTYPE.XTYPE_DOUBLE: case XTYPE.XTYPE_INTEGER:
				case XTYPE.XTYPE_LONG: case XTYPE.XTYPE_SINGLE: case XTYPE.XTYPE_NUMBER:
					double dx, dy;
					// A failed parse leaves 0, so empty or non-numeric cells sort as zero.
					double.TryParse(sx, out dx);
					double.TryParse(sy, out dy);
					return dx.CompareTo(dy);
				case XTYPE.XTYPE_DATE:
					DateTime tx, ty;
					// Likewise an unparsable date becomes DateTime.MinValue and sorts earliest.
					DateTime.TryParse(sx, out tx);
					DateTime.TryParse(sy, out ty);
					return tx.CompareTo(ty);
				case XTYPE.XTYPE_STRINGCASESENSITIVE:
					return string.CompareOrdinal(sx, sy);
				default:
					return string.Compare(sx, sy, StringComparison.CurrentCultureIgnoreCase);
			}
		}

		public virtual void Get(int iRow, int iColumn, ref object pVal)
        {
        }
		
		public virtual void Set(int iRow, int iColumn, object newVal)
        {
        }
		
		public virtual void AboutBox()
        {
        }

		public virtual void Delete(short nDim, int index)
        {
        }

		public virtual void Insert(short nDim, int index)
        {
        }

		public virtual void LoadRows(object array)
        {
            LoadRows(array, true);
        }

		public virtual void LoadRows(object array, bool transpose)
        {
        }


		public virtual int AppendColumns()
        {
            return AppendColumns(1);
        }

		public virtual int AppendColumns(int cColumns)
        {
			return 0;
		}

		public virtual int DeleteColumns(int iColumn)
        {
            return DeleteColumns(iColumn, 1);
        }

		public virtual int DeleteColumns(int iColumn, int cColumns)
        {
			return 0;
		}

		public virtual int DeleteRows(int iRow)
        {
            // Removes the row only when iRow is below the row count, returning 1; an index past
            // the end removes nothing and returns 0.
            if (_dataTable.Rows.Count >= iRow + 1)
            {
                _dataTable.Rows.RemoveAt(iRow);
                return 1;
            }
            else
                return 0;
        }

		public virtual int DeleteRows(int iRow, int cRows)
        {
			return 0;
		}

		public virtual int InsertColumns(int iColumn)
        {
            return InsertColumns(iColumn, 1);
        }

		public virtual int InsertColumns(int iColumn, int cColumns)
        {
			return 0;
		}

		public virtual int InsertRows(int iRow)
        {
            return InsertRows(iRow, 1);
        }

		public virtual int InsertRows(int iRow, int cRows)
        {
			return 0;
		}

		public virtual int Count
        {
			get
            {
				return this._dataTable.Rows.Count;
			}
		}

		public virtual int LowerBound
        {
			get { return 0; }
		}

		public virtual int UpperBound
        {
			// One past the last row index: with 3 rows it returns 3, which is why QuickSort clamps
			// its end.
			get { return this._dataTable.Rows.Count; }
		}
				
		#endregion methods

        #region fields
        private DataTable _dataTable;
        #endregion fields
        
        #region sub structures


        public enum XCOMP
        {
            XCOMP_DEFAULT = 0,
            XCOMP_EQ = 1,
            XCOMP_LT,
            XCOMP_LE,
            XCOMP_GT,
            XCOMP_GE,
            XCOMP_NE
            }
        public enum XORDER
        {
            XORDER_ASCEND = 0,
            XORDER_DESCEND
            }
        public enum XTYPE
        {
            XTYPE_DEFAULT = 0,
            XTYPE_BOOLEAN,
            XTYPE_BYTE,
            XTYPE_CURRENCY,
            XTYPE_DATE,
            XTYPE_DOUBLE,
            XTYPE_INTEGER,
            XTYPE_LONG,
            XTYPE_SINGLE,
            XTYPE_STRING,
            XTYPE_STRINGCASESENSITIVE,
            XTYPE_NUMBER,
            // 007's frmHenvList sorts its date columns and its text columns in the current culture: the date
            // and text types, which QuickSort already compares by value and as text ignoring case.
            AT_XDATE_CURRENT_CULTURE = XTYPE_DATE,
            AT_XSTRING_CURRENT_CULTURE = XTYPE_STRING
        }
		#endregion sub structures
	}
}
