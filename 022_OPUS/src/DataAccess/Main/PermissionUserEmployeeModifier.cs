/*
 * Writes changes in a DataSet's lnkPermissionUserEmployee rows back to the database through stored
 * procedures. Each public method fills the inherited parameter arrays, command names, SourceTable
 * and CmdType, then hands the DataSet to SaveData. These fields must all be set before that call,
 * and the next call overwrites them. One method sets up only the delete command and the other only
 * insert and update. Every command is keyed on the User_ID and Employee_ID pair.
 */
#region Using directives

using System;
using System.Data;
using System.Data.Sql;
using System.Data.SqlClient;

using OPUS.General;
using OPUS.DataAccess.General;
#endregion
namespace OPUS.DataAccess.Main
{
	#region PermissionUserEmployeeModifier

	public class PermissionUserEmployeeModifier : OPUSModifier
	{

        public PermissionUserEmployeeModifier()
        {
            // nothing here.
        }

        public virtual DataSet DeletePermissionUserEmployeeToSource(DataSet dataSet)
        {
            // Setup insert parameters
            insertParams = null;

            // Setup update parameters
            updateParams = null;

            // Setup delete parameters
            deleteParams = new SqlParameter[2];
            // The fourth argument names the source column, so the parameter value is read from
            // that column of each row being saved.
            deleteParams[0] = new SqlParameter("@User_ID", SqlDbType.Int, 4, "User_ID");
            deleteParams[1] = new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID");

            InsertString = "";
            UpdateString = "";
            DeleteString = "DeletePermissionUserEmployee";
            SourceTable = "lnkPermissionUserEmployee";
            CmdType = CommandType.StoredProcedure;

            SaveData(dataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return dataSet;

        }

        public virtual DataSet UpdatePermissionUserEmployeeToSource(DataSet dataSet)
        {
            // Setup insert parameters
            insertParams = new SqlParameter[2];
            // Insert and update bind the same two columns, so the link row is identified by both
            // keys in either procedure.
            insertParams[0] = new SqlParameter("@User_ID", SqlDbType.Int, 4, "User_ID");
            insertParams[1] = new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID");

            // Setup update parameters
            updateParams = new SqlParameter[2];
            updateParams[0] = new SqlParameter("@User_ID", SqlDbType.Int, 4, "User_ID");
            updateParams[1] = new SqlParameter("@Employee_ID", SqlDbType.Int, 4, "Employee_ID");

            // Setup delete parameters
            deleteParams = null;

            InsertString = "InsertPermissionUserEmployee";
            UpdateString = "UpdatePermissionUserEmployee";
            DeleteString = "";
            SourceTable = "lnkPermissionUserEmployee";
            CmdType = CommandType.StoredProcedure;

            SaveData(dataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

            return dataSet;

        }

        /// <summary>
        /// Rethrows whatever exception it is given, so nothing is handled or suppressed at this
        /// level.
        /// </summary>
        protected override void HandleSqlExceptions(Exception ex)
        {
            throw ex;
        }

	}
	#endregion
}
