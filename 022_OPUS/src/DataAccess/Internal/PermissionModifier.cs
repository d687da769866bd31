/*
 * Writes changed PermissionInt rows back to the database through the inherited SaveData, using
 * stored procedures. Inserts and updates share one procedure, and deletes use another. Each
 * SqlParameter names the DataRow column that supplies its value.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;
using OPUS.DataAccess;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Internal
{
    public class PermissionModifier : OPUSModifier
    {
        public PermissionModifier()
        {
        }

        #region PUBLIC METHODS
        public virtual DataSet UpdateToSource(DataSet updatedDataSet)
        {
            // Saving happens only when the DataSet exists, has a PermissionInt table and that
            // table holds at least one row; otherwise the DataSet is returned untouched.
            if (updatedDataSet != null && updatedDataSet.Tables.Contains("PermissionInt") && updatedDataSet.Tables["PermissionInt"].Rows.Count > 0)
            {
              UpdatePermissionToSource(updatedDataSet);
            }

            return updatedDataSet;
        }

        public virtual DataSet UpdatePermissionToSource(DataSet updatedDataSet)
        {
            // Deletion needs only the key.
            deleteParams = new SqlParameter[] 
		    {
			    new SqlParameter("@PermissionID", SqlDbType.Int, 4, "PermissionID") 
		    }; 

            // Each parameter takes its value from the column named last. The sizes are 4 bytes for
            // Int and 2 for SmallInt, so Permission is sent as a smallint.
            insertParams = new SqlParameter[] 
		    {
			    new SqlParameter("@PermissionID", SqlDbType.Int, 4, "PermissionID"),
			    new SqlParameter("@PermissionEntity_ID", SqlDbType.Int, 4, "PermissionEntity_ID"),
			    new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID"),
			    new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID"),
			    new SqlParameter("@Application_ID", SqlDbType.Int, 4, "Application_ID"),
			    new SqlParameter("@Permission", SqlDbType.SmallInt, 2, "Permission"),
		    };

            updateParams = new SqlParameter[] 
		    {
			    new SqlParameter("@PermissionID", SqlDbType.Int, 4, "PermissionID"),
			    new SqlParameter("@PermissionEntity_ID", SqlDbType.Int, 4, "PermissionEntity_ID"),
			    new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID"),
			    new SqlParameter("@Business_ID", SqlDbType.Int, 4, "Business_ID"),
			    new SqlParameter("@Application_ID", SqlDbType.Int, 4, "Application_ID"),
			    new SqlParameter("@Permission", SqlDbType.SmallInt, 2, "Permission")
		 
		    };

            // The same procedure receives both inserted and updated rows, with identical parameter
            // lists.
            InsertString = "UpdatePermissionInt";
            UpdateString = "UpdatePermissionInt";
            DeleteString = "DeletePermissionInt";
            SourceTable = "PermissionInt";
            CmdType = CommandType.StoredProcedure;

            // Passes FirstReturnedRecord twice and None once. With FirstReturnedRecord, the values
            // in the first row a procedure returns are written back onto the DataRow it saved.
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
            return updatedDataSet;
        }
        #endregion PUBLIC METHODS

        #region PROTECTED METHODS
        /// <summary>
        /// Rethrows whatever it is given, so errors reach the caller unchanged.
        /// </summary>
        protected override void HandleSqlExceptions(Exception ex)
        {
            throw ex;
        }
        #endregion PROTECTED METHODS
    }
}
