/*
 * Builds a three-column DataTable for binding a list control: an Int32 id column, a String text
 * column and a value column whose type is given by name. AddRow converts each value to that type
 * and appends the row at once. Callers fill the table row by row, then bind DataTable.
 */
using System;
using System.Data;

namespace OPUS.UI.General
{
	public class CboDataTableOpus
	{
		private DataTable	_table;
		private string		_columnID;
		private string		_columnText;
		private string		_columnValue;
		private string		_columnValueDataType;

		public CboDataTableOpus(string tableName, string columnID, string columnText, string columnValue, string columnValueDataType) {

			_columnID=columnID;
			_columnText=columnText;
			_columnValue=columnValue;
			_columnValueDataType=columnValueDataType;
			_table = new DataTable(tableName);
			_table.Columns.Add(_columnID, Type.GetType("System.Int32"));
			_table.Columns.Add(_columnText, Type.GetType("System.String"));
			// The type name must resolve through Type.GetType, such as "System.Decimal". Each
			// AddRow looks the same name up again.
			_table.Columns.Add(_columnValue, Type.GetType(_columnValueDataType));
        }

		public DataTable DataTable {
			get {
				return _table;
			}
		}

		public DataRow AddRow(int id, string textValue, string text) {
			
			DataRow row = _table.NewRow();
			row[_columnID] = id;
			row[_columnText] = text;
			// Convert.ChangeType turns the string into the column type, so "12" becomes 12 for
			// "System.Int32". A string that cannot be converted throws before the row is added.
			row[_columnValue] = Convert.ChangeType(textValue,Type.GetType(_columnValueDataType));
			_table.Rows.Add(row);
			return row;
		
        }
		public DataRow AddRow(int id, int textValue, string text) {
			
			DataRow row = _table.NewRow();
			row[_columnID] = id;
			row[_columnText] = text;
			row[_columnValue] = Convert.ChangeType(textValue,Type.GetType(_columnValueDataType));
			
            _table.Rows.Add(row);
			return row;
		
        }
	}
}
