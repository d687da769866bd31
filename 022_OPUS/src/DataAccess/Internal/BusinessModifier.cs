/*
 * Writes changes in a DataSet's BusinessInt table back to the database. UpdateToSource checks that
 * the table is present and has rows. UpdateBusinessToSource then binds the insert, update and
 * delete parameters to row columns, names the stored procedures and calls the inherited SaveData.
 * HandleSqlExceptions passes each SQL error to CheckConstraintException with this table's index
 * name and message before rethrowing it.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;
using OPUS;
using log4net;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Internal
{
    public class BusinessModifier : OPUSModifier
    {
        public BusinessModifier()
        {
        }

        /// <summary>
        /// Updates the OPUS.
        /// </summary>
        /// <param name="updatedDataSet">The updated data set.</param>
        /// <returns></returns>
        public virtual DataSet UpdateToSource(DataSet updatedDataSet)
        {
            #region Update Table BusinessInt.

            // A null data set, a missing BusinessInt table or a table with no rows skips the save,
            // and the argument is returned unchanged.
            if (updatedDataSet != null && updatedDataSet.Tables.Contains("BusinessInt") && updatedDataSet.Tables["BusinessInt"].Rows.Count > 0)
            {
                UpdateBusinessToSource(updatedDataSet);
            }

            #endregion

            return updatedDataSet;
        }

        public virtual DataSet UpdateBusinessToSource(DataSet updatedDataSet)
        {
            // Setting cooprrespoinding parameter array sizes
            deleteParams = new SqlParameter[1];
            // Each parameter names its source column, so its value comes from the row being saved;
            // a delete needs only the key.
            deleteParams[0] = new SqlParameter("@BusinessIntID", SqlDbType.Int, 4, "BusinessIntID");

            insertParams = new SqlParameter[4];
            insertParams[0] = new SqlParameter("@BusinessIntID", SqlDbType.Int, 4, "BusinessIntID");
            insertParams[1] = new SqlParameter("@LicenseProfileInt_ID", SqlDbType.Int, 4, "LicenseProfileInt_ID");
            insertParams[2] = new SqlParameter("@BusinessOPUSID", SqlDbType.Int, 4, "BusinessOPUSID");
            insertParams[3] = new SqlParameter("@BusinessName", SqlDbType.NVarChar, 50, "BusinessName");

            updateParams = new SqlParameter[4];
            updateParams[0] = new SqlParameter("@BusinessIntID", SqlDbType.Int, 4, "BusinessIntID");
            updateParams[1] = new SqlParameter("@LicenseProfileInt_ID", SqlDbType.Int, 4, "LicenseProfileInt_ID");
            updateParams[2] = new SqlParameter("@BusinessOPUSID", SqlDbType.Int, 4, "BusinessOPUSID");
            updateParams[3] = new SqlParameter("@BusinessName", SqlDbType.NVarChar, 50, "BusinessName");

            // Inserts and updates both go to UpdateBusinessInt, which is why the insert list also
            // carries @BusinessIntID.
            InsertString = "UpdateBusinessInt";
            UpdateString = "UpdateBusinessInt";
            DeleteString = "DeleteBusinessInt";
            SourceTable = "BusinessInt";
            CmdType = CommandType.StoredProcedure;

            // Save the data back.
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;
        }

        protected override void HandleSqlExceptions(Exception ex)
        {
            // Check for the sqlException indicating a constraint violationn.
            CheckConstraintException(ex, "IX_BusinessInt_BusinessOPUSID", "A Business with this OPUS ID already exists.");

            // Reached whenever CheckConstraintException returns normally, so the original
            // exception still reaches the caller.
            throw ex;
        }

    }
}
