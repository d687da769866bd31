/*
 * Finds which columns of DataRows or a DataTable hold pending edits by comparing each cell's
 * Original and Current row versions. The single-row query is the base. The multi-row query
 * flattens and de-duplicates it, the table query first narrows to GetChanges, and the name query
 * projects column names. The results are lazy LINQ sequences, so they reflect the rows' state when
 * enumerated.
 */
namespace OPUS.BusinessLogic.Extensions
{
    using System.Collections.Generic;
    using System.Data;
    using System.Linq;
    using System;
    
    
    public static class DataRowExtensions
    {
        /// <summary>
        /// A row without an Original version, such as a newly added one, counts every column as
        /// changed. A deleted row has no Current version and counts none. Two DBNulls are equal,
        /// one DBNull against a value differs, and otherwise object Equals decides, so "Ann"
        /// against "Anna" is a change.
        /// </summary>
        private static bool HasCellChanged(DataRow row, DataColumn col)
        {
            if (!row.HasVersion(DataRowVersion.Original))
            {
                return true;
            }

            if (!row.HasVersion(DataRowVersion.Current))
            {
                return false;
            }
            var originalvalue = row[col, DataRowVersion.Original];
            var currentvalue = row[col, DataRowVersion.Current];
            
            // check for null
            if (originalvalue == DBNull.Value && currentvalue == DBNull.Value)
            {
                return false;
            }
            
            return originalvalue == DBNull.Value || currentvalue == DBNull.Value || !originalvalue.Equals(currentvalue);
        }
        
        // query changed columns from a single row
        public static IEnumerable<DataColumn> GetChangedColumns(this DataRow row)
        {
            return row.Table.Columns.Cast<DataColumn>()
                      .Where(col => HasCellChanged(row, col));
        }

        // just project column-name
        public static IEnumerable<string> GetChangedColumnNames(this DataRow row)
        {
            return row.GetChangedColumns().Select(r => r.ColumnName);
        }

        // query changed columns from multiple rows at once
        public static IEnumerable<DataColumn> GetChangedColumns(this IEnumerable<DataRow> rows)
        {
            // Distinct collapses the same DataColumn reported by several rows into one entry.
            return rows.SelectMany(row => row.GetChangedColumns()).Distinct();
        }

        // query changed columns from entire table
        public static IEnumerable<DataColumn> GetChangedColumns(this DataTable table)
        {
            // GetChanges returns a copy holding only added, modified or deleted rows, or null when
            // nothing changed, so the returned columns belong to that copy rather than to table.
            DataTable changes = table.GetChanges();
            if (changes == null)
            {
                return Enumerable.Empty<DataColumn>();
            }

            return changes
                        .Rows.Cast<DataRow>()
                        .GetChangedColumns();
        }

        /// <summary>
        /// IndexOf searches the whole row collection of each row's table, giving -1 for a row it
        /// does not contain.
        /// </summary>
        public static List<int> GetRowIndices(this EnumerableRowCollection<DataRow> rows)
        {
            return (from r in rows
                    select r.Table.Rows.IndexOf(r)).ToList();
        }
    }
}
