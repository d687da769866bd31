/*
 * Writes changes to Office rows and OfficeEmployee link rows back to the database through stored
 * procedures. Each method fills the inherited insert, update and delete command names and
 * parameter arrays, names the source table, and passes the caller's DataSet to SaveData, returning
 * that same object. Where a method sets a command name to an empty string, no procedure is named
 * for that action, so one pair of methods handles deletes only and the employee update handles
 * inserts only.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;
using OPUS.DataAccess.General;


namespace OPUS.DataAccess.Main
{
    /// <summary>
    /// Klasse til opdatering af Office Opus tabellen
    /// </summary>
    public class OfficeModifier : OPUSModifier
    {
        public OfficeModifier() { }


        /// <summary>
        /// Clears the insert and update names so that values left from an earlier call on this
        /// instance are not reused. Each office is identified by OfficeID together with its
        /// TS_Office row version, passed as varbinary(8).
        /// </summary>
        public virtual DataSet DeleteOfficeToSource( DataSet updatedDataSet)
        {
            InsertString = "";
            UpdateString = "";
            deleteParams = (new SqlParameter[2]);
            // The full constructor sets size, input direction, not nullable, precision 10, scale
            // 0, source column and the Current row version. Because a source column is named, the
            // adapter takes each row's value from that column.
            deleteParams[0] = new SqlParameter("@OfficeID", SqlDbType.Int, 4,ParameterDirection.Input, false, 10, 0, "OfficeID", DataRowVersion.Current, "");
            deleteParams[1] = new SqlParameter("@TS_Office", SqlDbType.VarBinary, 8, ParameterDirection.Input, false, 10, 0, "TS_Office", DataRowVersion.Current, "");
            DeleteString = "DeleteOffice";
            SourceTable = "Office";
            CmdType = CommandType.StoredProcedure;
            SaveData( updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            return updatedDataSet;
        }


        public virtual DataSet DeleteEmployeeToSource( DataSet updatedDataSet)
        {
            InsertString = "";
            UpdateString = "";
            deleteParams = (new SqlParameter[2]);
            // A link row is identified only by its two ids, so no timestamp is sent.
            deleteParams[0] = new SqlParameter("@Employee_ID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "Employee_ID", DataRowVersion.Current, "");
            deleteParams[1] = new SqlParameter("@Office_ID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "Office_ID", DataRowVersion.Current, "");
            DeleteString = "DeleteOfficeEmployee";
            SourceTable = "OfficeEmployee";
            CmdType = CommandType.StoredProcedure;
            SaveData( updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            return updatedDataSet;
        }


        /// <summary>
        /// Covers all three row states for Office. New rows send only OfficeName, while changed and
        /// deleted rows also send OfficeID and the TS_Office value as read.
        /// </summary>
        public virtual DataSet UpdateOfficeToSource( DataSet updatedDataSet)
        {
            insertParams = (new SqlParameter[1]);
            insertParams[0] = new SqlParameter( "@OfficeName", SqlDbType.NVarChar, 20, "OfficeName");
            InsertString = "InsertOffice";

            updateParams = (new SqlParameter[3]);
            updateParams[0] = new SqlParameter("@OfficeID", SqlDbType.Int, 4, "OfficeID");
            updateParams[1] = new SqlParameter( "@TS_Office", SqlDbType.Timestamp, 8,  "TS_Office");
            updateParams[2] = new SqlParameter( "@OfficeName", SqlDbType.NVarChar, 20, "OfficeName");
            UpdateString =  "UpdateOffice";

            deleteParams = (new SqlParameter[2]);
            deleteParams[0] = new SqlParameter("@OfficeID", SqlDbType.Int, 4, "OfficeID");
            deleteParams[1] = new SqlParameter("@TS_Office", SqlDbType.Timestamp, 8, "TS_Office");
            DeleteString = "DeleteOffice";

            SourceTable = "Office";
            CmdType = CommandType.StoredProcedure;
            // Update, delete and new will update the original DataSet.
            SaveData( updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            
            return updatedDataSet;
        }

        /// <summary>
        /// Only InsertOfficeEmployee is named, so this call adds links. Removing links is done
        /// through DeleteEmployeeToSource.
        /// </summary>
        public virtual DataSet UpdateEmployeeToSource(DataSet updatedDataSet)
        {
            insertParams = (new SqlParameter[2]);
            insertParams[0] = new SqlParameter("@Employee_ID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "Employee_ID", DataRowVersion.Current, "");
            insertParams[1] = new SqlParameter("@Office_ID", SqlDbType.Int, 4, ParameterDirection.Input, false, 10, 0, "Office_ID", DataRowVersion.Current, "");
            InsertString = "InsertOfficeEmployee";

            UpdateString = "";

            DeleteString = "";

            SourceTable = "OfficeEmployee";
            CmdType = CommandType.StoredProcedure;
            // Update, delete and new will update the original DataSet.
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;
        }


        /// <summary>
        /// Passes the unique index name IX_Office_OfficeName and its message to
        /// CheckConstraintException, then rethrows ex, so this override never returns normally.
        /// </summary>
        protected override void HandleSqlExceptions(Exception ex)
        {
            CheckConstraintException(ex, "IX_Office_OfficeName", "A office with this name already exists.");
            throw ex;
        }


    }
}
