/*
 * Adds primary-key and cascading foreign-key constraints to tables of an ADO.NET DataSet for
 * subclasses, finding tables and columns by name. Each helper works on the DataSet passed to it,
 * not on the DataSetToUse property. The seed-and-step overload first calls the auto-increment
 * overload, then sets the seed and step.
 */
using System.Data;
using System.Windows.Forms;
namespace OPUS.UI.General
{
    internal class DataFetcher
    {
        private DataSet _dataSet;
        protected DataSet DataSetToUse
        {
            get { return _dataSet; }
            set { _dataSet = value; }
        }

        public DataFetcher()
        {
        }
        protected virtual void SetPrimaryKeyConstraint(DataSet dataSet, string tableName, string[] columnNames)
        {
            // GetUpperBound(0) is the last index, so three names give 2 and an array of 3 slots; x
            // is then reused as the write index.
            int x = columnNames.GetUpperBound(0);
            var cols = new DataColumn[x + 1];
            var col = new DataColumn();
            x = 0;
            foreach (string colName in columnNames)
            {
                col = dataSet.Tables[tableName].Columns[colName];
                cols[x] = col;
                x = x + 1;
            }
            // The true argument makes these columns the primary key, and the constraint is named
            // "PK_" plus the table name.
            dataSet.Tables[tableName].Constraints.Add("PK_" + tableName, cols, true);
        }
        protected virtual void SetForeignKeyConstraint(DataSet dataSet, string parentTableName, string childTableName, string parentColumn, string childColumn, string constraintName)
        {
            var parentCol = dataSet.Tables[parentTableName].Columns[parentColumn];
            var foreignKeyCon = new ForeignKeyConstraint("FK_" + constraintName, parentCol, dataSet.Tables[childTableName].Columns[childColumn]);
            // Deleting or re-keying a parent row deletes or updates its child rows;
            // AcceptRejectRule.None keeps AcceptChanges and RejectChanges from cascading to them.
            foreignKeyCon.DeleteRule = Rule.Cascade;
            foreignKeyCon.UpdateRule = Rule.Cascade;
            foreignKeyCon.AcceptRejectRule = AcceptRejectRule.None;
            dataSet.Tables[childTableName].Constraints.Add(foreignKeyCon);
        }
        protected virtual void SetPrimaryKeyConstraint(DataSet dataSet, string tableName, string columnName, bool isAutoIncrement)
        {
            var idColumn = dataSet.Tables[tableName].Columns[columnName];
            dataSet.Tables[tableName].Constraints.Add("PK_" + tableName, idColumn, true);
            if (isAutoIncrement == true)
            {
                dataSet.Tables[tableName].Columns[columnName].AutoIncrement = true;
            }
        }
        protected virtual void SetPrimaryKeyConstraint(DataSet dataSet, string tableName, string columnName, bool isAutoIncrement, int autoIncrementSeed, int autoIncrementStep)
        {
            SetPrimaryKeyConstraint(dataSet, tableName, columnName, isAutoIncrement);
            // Seed and step are set even when isAutoIncrement is false, but then they generate no
            // values.
            dataSet.Tables[tableName].Columns[columnName].AutoIncrementSeed = autoIncrementSeed;
            dataSet.Tables[tableName].Columns[columnName].AutoIncrementStep = autoIncrementStep;
        }
    }
}
