/*
 * Writes the added, changed and deleted rows of a DataSet's EmployeeInt table back to the database
 * through stored procedures. UpdateEmployeeToSource loads parameter lists, procedure names, source
 * table and command type into state inherited from OPUSModifier and then calls SaveData, so those
 * assignments must come before that call. UpdateToSource only checks for a null DataSet or a
 * missing or empty table before handing off.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Data.SqlTypes;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Internal
{
	public class EmployeeModifier : OPUSModifier
	{
		public EmployeeModifier()
		{
		}

		#region EmployeeInt

	
		/// <summary>
		/// Hands back the same reference it was given, whether or not anything was saved.
		/// </summary>
		public virtual DataSet UpdateToSource( DataSet updatedDataSet  )
		{
			//updatedDataSet is the dataset that consists of the rows to updated and/or inserted and/or deleted to/from the source table:
			//EmployeeInt

			if (updatedDataSet != null && updatedDataSet.Tables.Contains("EmployeeInt") && updatedDataSet.Tables["EmployeeInt"].Rows.Count > 0)
			{
				UpdateEmployeeToSource(updatedDataSet);
			}

			//The SaveData returns a DataSet with the dataset updated with the new information and as it is now the "source" of truth. 
			//need to call AcceptChanges on the updatedDataSet if the newly modified DataSet is passed by reference
			return updatedDataSet;
		}


		public virtual DataSet UpdateEmployeeToSource( DataSet updatedDataSet )
		{
			// The fourth argument names the DataRow column each value is read from, so one
			// parameter list serves every row; a delete needs only the key.
			deleteParams = new SqlParameter[] { new SqlParameter("@EmployeeIntID", SqlDbType.Int, 4, "EmployeeIntID") };
			 
			insertParams = new SqlParameter[] { 
												  new SqlParameter("@EmployeeIntID", SqlDbType.Int, 4, "EmployeeIntID"),
												  new SqlParameter("@LicenseProfileInt_ID", SqlDbType.Int, 4, "LicenseProfileInt_ID"),
												  new SqlParameter("@EmployeeOPUSID", SqlDbType.Int, 4, "EmployeeOPUSID"),
												  new SqlParameter("@EmployeeNo", SqlDbType.Int, 4, "EmployeeNo"),
												  new SqlParameter("@EmployeeType", SqlDbType.NChar, 1, "EmployeeType"),
												  new SqlParameter("@RegQuitted", SqlDbType.DateTime, 8, "RegQuitted"),
												  new SqlParameter("@Title", SqlDbType.NVarChar, 20, "Title"),
												  new SqlParameter("@FirstName", SqlDbType.NVarChar, 50, "FirstName"),
												  new SqlParameter("@LastName", SqlDbType.NVarChar, 50, "LastName") };

			 
			updateParams = new SqlParameter[] {	  
												  new SqlParameter("@EmployeeIntID", SqlDbType.Int, 4, "EmployeeIntID"),
												  new SqlParameter("@LicenseProfileInt_ID", SqlDbType.Int, 4, "LicenseProfileInt_ID"),
												  new SqlParameter("@EmployeeOPUSID", SqlDbType.Int, 4, "EmployeeOPUSID"),
												  new SqlParameter("@EmployeeNo", SqlDbType.Int, 4, "EmployeeNo"),
												  new SqlParameter("@EmployeeType", SqlDbType.NChar, 1, "EmployeeType"),
												  new SqlParameter("@RegQuitted", SqlDbType.DateTime, 8, "RegQuitted"),
												  new SqlParameter("@Title", SqlDbType.NVarChar, 20, "Title"),
												  new SqlParameter("@FirstName", SqlDbType.NVarChar, 50, "FirstName"),
												  new SqlParameter("@LastName", SqlDbType.NVarChar, 50, "LastName") };
			
			// Insert and update share UpdateEmployeeInt, so new and changed rows both pass the
			// same nine parameters, EmployeeIntID included.
			InsertString = "UpdateEmployeeInt";
			UpdateString = "UpdateEmployeeInt";
			DeleteString = "DeleteEmployeeInt";
			SourceTable = "EmployeeInt";
			CmdType = CommandType.StoredProcedure;
			SaveData(updatedDataSet, UpdateRowSource.Both, UpdateRowSource.Both, UpdateRowSource.None);
			return updatedDataSet;
		}

		#endregion

		protected override void HandleSqlExceptions(Exception ex)
		{
			// Passes the exception, an index name and a duplicate-OPUS-ID message to
			// CheckConstraintException; if that call returns, the original exception is rethrown.
			CheckConstraintException( ex,"IX_EmployeeInt_EmployeeOPUSID","An Employee with this OPUS ID already exists.");
			throw ex;
		}
	}
}
