using System;
using System.Data;
using System.Data.SqlClient;
using System.Data.SqlTypes;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Internal
{
	/// <summary>
	/// Saves LicenseProfileInt rows and turns deletes blocked by related companies or employees
	/// into readable messages.
	/// </summary>
	public class LicenseProfileModifier : OPUSModifier
	{
		public LicenseProfileModifier()
		{
		}

		#region LicenseProfileInt

	
		public virtual DataSet UpdateToSource( DataSet updatedDataSet  )
		{
			//updatedDataSet is the dataset that consists of the rows to updated and/or inserted and/or deleted to/from the source table:
			//LicenseProfileInt

			if (updatedDataSet != null && updatedDataSet.Tables.Contains("LicenseProfileInt") && updatedDataSet.Tables["LicenseProfileInt"].Rows.Count > 0)
			{
				UpdateLicenseProfileToSource(updatedDataSet);
			}

			//The SaveData returns a DataSet with the dataset updated with the new information and as it is now the "source" of truth. 
			//need to call AcceptChanges on the updatedDataSet if the newly modified DataSet is passed by reference
			return updatedDataSet;
		}


		public virtual DataSet UpdateLicenseProfileToSource( DataSet updatedDataSet )
		{
			deleteParams = new SqlParameter[] { new SqlParameter("@LicenseProfileIntID", SqlDbType.Int, 4, "LicenseProfileIntID") };
			 
			// Insert sends no profile ID, since the database creates one; update sends it but not
			// RegDate, so the registration date stays fixed after the first save.
			insertParams = new SqlParameter[] { 
												  new SqlParameter("@User_ID", SqlDbType.Int, 4, "User_ID"),
												  new SqlParameter("@Patient_ID", SqlDbType.Int, 4, "Patient_ID"),
												  new SqlParameter("@RegDate", SqlDbType.DateTime, 4, "RegDate"),
												  new SqlParameter("@ModDate", SqlDbType.DateTime, 4, "ModDate"),
												  new SqlParameter("@Notes", SqlDbType.NText, 2000, "Notes"),
                                                  new SqlParameter("@LicenseCode", SqlDbType.UniqueIdentifier, 4, "LicenseCode")};

			 
			updateParams = new SqlParameter[] {	  
												  new SqlParameter("@LicenseProfileIntID", SqlDbType.Int, 4, "LicenseProfileIntID"),
												  new SqlParameter("@User_ID", SqlDbType.Int, 4, "User_ID"),
												  new SqlParameter("@Patient_ID", SqlDbType.Int, 4, "Patient_ID"),
												  new SqlParameter("@ModDate", SqlDbType.DateTime, 4, "ModDate"),
												  new SqlParameter("@Notes", SqlDbType.NText, 2000, "Notes"),
                                                  new SqlParameter("@LicenseCode", SqlDbType.UniqueIdentifier, 4, "LicenseCode")};
			
			InsertString = "InsertLicenseProfileInt";
			UpdateString = "UpdateLicenseProfileInt";
			DeleteString = "DeleteLicenseProfileInt";
			SourceTable = "LicenseProfileInt";
			CmdType = CommandType.StoredProcedure;
			// Reading insert results back is what replaces the negative temporary id with the real
			// key, before child rows that point to it are saved.
			SaveData(updatedDataSet, UpdateRowSource.Both, UpdateRowSource.Both, UpdateRowSource.None);
			return updatedDataSet;
		}

		#endregion

		/// <summary>
		/// Each check fires only when the error names that foreign key; anything else is rethrown.
		/// </summary>
		protected override void HandleSqlExceptions(Exception ex)
		{
			CheckConstraintException( ex,"FK_BusinessInt_LicenseProfileInt_ID","Unable to remove the License Profile. There are related Companies to this item.");
			CheckConstraintException( ex,"FK_EmployeeInt_LicenseProfileInt_ID","Unable to remove the License Profile. There are related Employees to this item.");
			throw ex;
		}
	}
}
