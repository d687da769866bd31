/*
 * Saves changed RegSettingInt rows through the inherited SaveData, using stored procedures.
 * Inserts and updates go through one procedure, deletes through another. Any exception is rethrown
 * to the caller.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Internal
{
	public class RegSettingModifier : OPUSModifier
	{
		public RegSettingModifier()
		{
		}

		#region PUBLIC METHODS
		public virtual DataSet UpdateToSource(DataSet updatedDataSet)
		{
			// Saving happens only for a non-null DataSet whose RegSettingInt table has rows; the
			// DataSet is returned in every case.
			if(updatedDataSet != null && updatedDataSet.Tables.Contains("RegSettingInt") && updatedDataSet.Tables["RegSettingInt"].Rows.Count > 0)
			{
				UpdateRegSettingToSource(updatedDataSet);
			}

			return updatedDataSet;
		}

		public virtual DataSet UpdateRegSettingToSource(DataSet updatedDataSet)
		{
			deleteParams = new SqlParameter[] 
		    {
			    new SqlParameter("@RegSettingIntID", SqlDbType.Int, 4, "RegSettingIntID") 
		    }; 
			            
			// SettingValue is sent as NVarChar with size 500, so at most 500 characters of a
			// longer value are passed to the procedure.
			insertParams = new SqlParameter[] 
		    {
			    new SqlParameter("@RegSettingIntID", SqlDbType.Int, 4, "RegSettingIntID"),
			    new SqlParameter("@Setting_ID", SqlDbType.Int, 4, "Setting_ID"),
			    new SqlParameter("@LicenseProfileInt_ID", SqlDbType.Int, 4, "LicenseProfileInt_ID"),
			    new SqlParameter("@SettingValue", SqlDbType.NVarChar, 500, "SettingValue")
		    };

			updateParams = new SqlParameter[] 
		    {
			    new SqlParameter("@RegSettingIntID", SqlDbType.Int, 4, "RegSettingIntID"),
			    new SqlParameter("@Setting_ID", SqlDbType.Int, 4, "Setting_ID"),
			    new SqlParameter("@LicenseProfileInt_ID", SqlDbType.Int, 4, "LicenseProfileInt_ID"),
			    new SqlParameter("@SettingValue", SqlDbType.NVarChar, 500, "SettingValue")
		    };
					
			
			// Inserted and updated rows share the UpdateRegSettingInt procedure, since both
			// parameter lists are identical.
			InsertString = "UpdateRegSettingInt";	
			UpdateString = "UpdateRegSettingInt";
			DeleteString = "DeleteRegSettingInt";
			SourceTable = "RegSettingInt";
			CmdType = CommandType.StoredProcedure;

            // FirstReturnedRecord copies the first row a procedure returns back onto the saved
            // DataRow; None skips that for the remaining command.
            SaveData(updatedDataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);
			return updatedDataSet;
		}
		#endregion PUBLIC METHODS

		#region PROTECTED METHODS

		/// <summary>
		/// Rethrows the exception as given, so failures surface to whoever called the save.
		/// </summary>
		protected override void HandleSqlExceptions(Exception ex)
		{
			throw ex;
		}

		#endregion PROTECTED METHODS


	}
}
