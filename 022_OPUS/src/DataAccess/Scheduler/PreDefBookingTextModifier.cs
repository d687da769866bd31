using System;
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;

using OPUS.Data.Scheduler;

namespace OPUS.DataAccess.Scheduler
{
	/// <summary>
	/// Here, the UpdatePreDefBookingTextToSource() and DeletePreDefBookingTextToSource() methods are implemented, to save changes
    /// made to the passed dataSet to the local Data Source.
	/// </summary>
    public class PreDefBookingTextModifier : OPUSModifier
    {
        #region Constructors

        /// <summary>
        /// Insert and update use separate parameter sets: the insert sends the client GUID, and the
        /// update adds the timestamp check.
        /// </summary>
        public PreDefBookingTextModifier()
        {
		}
		#endregion

        #region Modify methods
        /// <summary>
        /// This method is used to save data for new and changed predefined booking texts to the local source from
        /// the passed in dataSet.
        /// </summary>
        /// <param name="updatedDataSet"> The dataSet holds all the data that needs to be saved in the local source.</param>
        /// <returns>
        /// This method returns the updated database after changes are made to the dataBase.
        /// </returns>
        /// <remarks>
        /// This method sets up the insert and update commands with their parameters and then
        /// saves the added and modified rows of the updatedDataSet.
        /// </remarks>
        public DataSet UpdatePreDefBookingTextToSource(DataSet updatedDataSet)
        {
            insertParams = new SqlParameter[6];
            // This overload sets source version Current and marks the nullable ID parameters below
            // as nullable.
            insertParams[0] = new SqlParameter("@PreDefBookingTextGUID", SqlDbType.UniqueIdentifier, 4, ParameterDirection.Input, false, 0, 0, "PreDefBookingTextGUID", DataRowVersion.Current, "");
            insertParams[1] = new SqlParameter("@Enterprise_ID", SqlDbType.Int, 4, ParameterDirection.Input, true, 0, 0, "Enterprise_ID", DataRowVersion.Current, "");
            insertParams[2] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, ParameterDirection.Input, true, 0, 0, "Business_ID", DataRowVersion.Current, "");
            insertParams[3] = new SqlParameter("@Employee_ID", SqlDbType.Int, 4, ParameterDirection.Input, true, 0, 0, "Employee_ID", DataRowVersion.Current, "");
            insertParams[4] = new SqlParameter("@Text", SqlDbType.NVarChar, 50, "Text");
            insertParams[5] = new SqlParameter("@Priority", SqlDbType.Decimal, 9, "Priority");


            // The SELECT after the insert returns the server timestamp, which FirstReturnedRecord
            // writes into the row for later updates.
            InsertString = "insert into [PreDefBookingText]( [PreDefBookingTextGUID], [Enterprise_ID], [Business_ID], [Employee_ID], [Text], [Priority])\n" +
                "values(@PreDefBookingTextGUID, @Enterprise_ID, @Business_ID, @Employee_ID, @Text, @Priority);\n" +
                "select * from PreDefBookingText where [PreDefBookingTextGUID] = @PreDefBookingTextGUID";

            updateParams = new SqlParameter[7];
            updateParams[0] = new SqlParameter("@PreDefBookingTextGUID", SqlDbType.UniqueIdentifier, 4, "PreDefBookingTextGUID");
            updateParams[1] = new SqlParameter("@TS_PreDefBookingText", SqlDbType.Timestamp, 8, "TS_PreDefBookingText");
            updateParams[2] = new SqlParameter("@Enterprise_ID", SqlDbType.Int, 4, "Enterprise_ID");
            updateParams[3] = new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID");
            updateParams[4] = new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID");
            updateParams[5] = new SqlParameter("@Text", SqlDbType.NVarChar, 50, "Text");
            updateParams[6] = new SqlParameter("@Priority", SqlDbType.Decimal, 9, "Priority");

            // A stale timestamp makes the update match zero rows; the SELECT after the update
            // reads back the new server timestamp into the row.
            UpdateString = "update [PreDefBookingText]\n" + 
                "set [Enterprise_ID] = @Enterprise_ID, [Business_ID] = @Business_ID, [Employee_ID] = @Employee_ID, [Text] = @Text, [Priority] = @Priority\n" +
                "where [PreDefBookingTextGUID] = @PreDefBookingTextGUID and [TS_PreDefBookingText] = @TS_PreDefBookingText;\n" +
                "select * from PreDefBookingText where [PreDefBookingTextGUID] = @PreDefBookingTextGUID";

            DeleteString = "";
            SourceTable = "PreDefBookingText";
            CmdType = CommandType.Text;
            try
            {
                // Inserts and updates read back the row, so it carries the current timestamp
                // for the next save.
                UpdateRowSource insertRowSource = UpdateRowSource.FirstReturnedRecord;
                UpdateRowSource updateRowSource = UpdateRowSource.FirstReturnedRecord;
                UpdateRowSource deleteRowSource = UpdateRowSource.None;
                SaveData(updatedDataSet, insertRowSource, updateRowSource, deleteRowSource);
            }
            catch (SqlException error)
            {
                throw error;
            }
            catch (Exception error)
            {
                throw error;
            }
            return updatedDataSet;
        }

        /// <summary>
        /// This method is used to save deleted predefined booking texts to the local source from
        /// the passed in dataSet.
        /// </summary>
        /// <param name="updatedDataSet">This Dataset holds all the rows that need to be deleted to the source.</param>
        /// <returns>
        /// This method returns the updated database after changes are made to the dataBase.
        /// </returns>
        /// <remarks>
        /// This method performs the actual database delete.  First the delete statement is defined with
        /// the key and timestamp parameters, then the deleted rows are saved.
        /// </remarks>
        public DataSet DeletePreDefBookingTextToSource(DataSet updatedDataSet)
        {
            InsertString = "";
            UpdateString = "";

            deleteParams = new SqlParameter[2];
            // The GUID is the key and the timestamp the concurrency check, so a row changed
            // elsewhere is not deleted.
            deleteParams[0] = new SqlParameter("@PreDefBookingTextGUID", SqlDbType.UniqueIdentifier, 4, ParameterDirection.Input, false, 10, 0, "PreDefBookingTextGUID", DataRowVersion.Current, "");
            deleteParams[1] = new SqlParameter("@TS_PreDefBookingText", SqlDbType.Timestamp, 8, "TS_PreDefBookingText");
                           
            DeleteString = "delete from [PreDefBookingText]\n";
            DeleteString += "where [PreDefBookingTextGUID] = @PreDefBookingTextGUID and TS_PreDefBookingText = @TS_PreDefBookingText";

            SourceTable = "PreDefBookingText";
            CmdType = CommandType.Text;
            try
            {
                // The insert and update settings do nothing here because both command strings are
                // empty.
                UpdateRowSource insertRowSource = UpdateRowSource.FirstReturnedRecord;
                UpdateRowSource updateRowSource = UpdateRowSource.FirstReturnedRecord;
                UpdateRowSource deleteRowSource = UpdateRowSource.None;
                SaveData(updatedDataSet, insertRowSource, updateRowSource, deleteRowSource);
            }
            catch (SqlException error)
            {
                throw error;
            }
            return updatedDataSet;
        }
        #endregion
	}
}
