/*
 * Sends the changed rows of a DataSet to SQL Server through stored procedures, using the save
 * logic inherited from the base class. Each public method sets the inherited parameter arrays,
 * command texts, source table and command type, then calls SaveData. Those shared fields must be
 * set before SaveData runs, and each call overwrites what the previous call set. Insert, update
 * and delete all run one procedure with the same row key and InUse value.
 */
using System.Data;
using System.Data.OleDb;
using System.Data.SqlClient;
using OPUS;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Main
{
    public class MainModifier : OPUSModifier
    {
        public MainModifier()
        {
        }


        public virtual DataSet UpdateBusinessOPUSIDToSource(DataSet updatedDataSet, byte inUse)
        {
            // The size 4 fits an int, and the source column name binds each parameter to the
            // BusinessOPUSID value of the row being saved. InUse holds one fixed value for every
            // row.
            insertParams = new SqlParameter[2];
            insertParams[0] = new SqlParameter("@BusinessOPUSID", SqlDbType.Int, 4, "BusinessOPUSID");
            insertParams[1] = new SqlParameter("@InUse", inUse);

            updateParams = new SqlParameter[2];
            updateParams[0] = new SqlParameter("@BusinessOPUSID", SqlDbType.Int, 4, "BusinessOPUSID");
            updateParams[1] = new SqlParameter("@InUse", inUse);

            deleteParams = new SqlParameter[2];
            deleteParams[0] = new SqlParameter("@BusinessOPUSID", SqlDbType.Int, 4, "BusinessOPUSID");
            deleteParams[1] = new SqlParameter("@InUse", inUse);

            InsertString = "UpdateBusinessOPUSID";
            UpdateString = "UpdateBusinessOPUSID";
            DeleteString = "UpdateBusinessOPUSID";
            SourceTable = "BusinessInt";
            CmdType = CommandType.StoredProcedure;

            // Two arguments ask for the first record returned by the procedure to be copied back
            // into the row, and the third asks for nothing.
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            // The DataSet passed in is returned, so the caller sees any changes SaveData made to
            // its rows.
            return updatedDataSet;
        }

        /// <summary>
        /// Same steps as the business method, but for the EmployeeInt table and its EmployeeOPUSID
        /// key, so a change to the shared setup belongs in both methods.
        /// </summary>
        public virtual DataSet UpdateEmployeeOPUSIDToSource(DataSet updatedDataSet, byte inUse)
        {
            insertParams = new SqlParameter[2];
            insertParams[0] = new SqlParameter("@EmployeeOPUSID", SqlDbType.Int, 4, "EmployeeOPUSID");
            insertParams[1] = new SqlParameter("@InUse", inUse);

            updateParams = new SqlParameter[2];
            updateParams[0] = new SqlParameter("@EmployeeOPUSID", SqlDbType.Int, 4, "EmployeeOPUSID");
            updateParams[1] = new SqlParameter("@InUse", inUse);

            deleteParams = new SqlParameter[2];
            deleteParams[0] = new SqlParameter("@EmployeeOPUSID", SqlDbType.Int, 4, "EmployeeOPUSID");
            deleteParams[1] = new SqlParameter("@InUse", inUse);

            InsertString = "UpdateEmployeeOPUSID";
            UpdateString = "UpdateEmployeeOPUSID";
            DeleteString = "UpdateEmployeeOPUSID";
            SourceTable = "EmployeeInt";
            CmdType = CommandType.StoredProcedure;

            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return updatedDataSet;
        }
    }
}
