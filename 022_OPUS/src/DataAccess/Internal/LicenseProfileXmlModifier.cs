using System;
using System.Data;
using System.Data.SqlClient;
using System.Data.SqlTypes;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Internal
{
	/// <summary>
	/// Saves snapshot rows, each holding the full profile DataSet as XML along with the user, date
	/// and notes.
	/// </summary>
	public class LicenseProfileXmlModifier : OPUSModifier
	{
		public LicenseProfileXmlModifier()
		{
		}


		#region LicenseProfileXmlInt

	
		public virtual DataSet UpdateToSource( DataSet updatedDataSet  )
		{
			//updatedDataSet is the dataset that consists of the rows to updated and/or inserted and/or deleted to/from the source table:
			//LicenseProfileXmlInt

			if (updatedDataSet != null && updatedDataSet.Tables.Contains("LicenseProfileXmlInt") && updatedDataSet.Tables["LicenseProfileXmlInt"].Rows.Count > 0)
			{
				UpdateLicenseProfileXmlToSource(updatedDataSet);
			}

			//The SaveData returns a DataSet with the dataset updated with the new information and as it is now the "source" of truth. 
			//need to call AcceptChanges on the updatedDataSet if the newly modified DataSet is passed by reference
			return updatedDataSet;
		}


		public virtual DataSet UpdateLicenseProfileXmlToSource( DataSet updatedDataSet )
		{
			deleteParams = new SqlParameter[] { new SqlParameter("@LicenseProfileXMLIntID", SqlDbType.Int, 4, "LicenseProfileXMLIntID") };
			 
			insertParams = new SqlParameter[] { 
												  new SqlParameter("@LicenseProfileInt_ID", SqlDbType.Int, 4, "LicenseProfileInt_ID"),
												  new SqlParameter("@User_ID", SqlDbType.Int, 4, "User_ID"),
												  new SqlParameter("@CreationDate", SqlDbType.DateTime, 4, "CreationDate"),
												  new SqlParameter("@Notes", SqlDbType.NText, 2000, "Notes"),
												  new SqlParameter("@XMLLicenseProfile", SqlDbType.NText, 0, "XMLLicenseProfile") };
			 
			updateParams = new SqlParameter[] {	  
												  new SqlParameter("@LicenseProfileXMLIntID", SqlDbType.Int, 4, "LicenseProfileXMLIntID"),
												  new SqlParameter("@LicenseProfileInt_ID", SqlDbType.Int, 4, "LicenseProfileInt_ID"),
												  new SqlParameter("@User_ID", SqlDbType.Int, 4, "User_ID"),
												  new SqlParameter("@CreationDate", SqlDbType.DateTime, 4, "CreationDate"),
												  new SqlParameter("@Notes", SqlDbType.NText, 2000, "Notes"),
												  new SqlParameter("@XMLLicenseProfile", SqlDbType.NText, 0, "XMLLicenseProfile") };
			
			InsertString = "InsertLicenseProfileXmlInt";
			UpdateString = "UpdateLicenseProfileXmlInt";
			DeleteString = "DeleteLicenseProfileXmlInt";
			SourceTable = "LicenseProfileXmlInt";
			CmdType = CommandType.StoredProcedure;
			// Insert results are read back, which lets the Facade merge the new snapshot id into
			// the caller's DataSet.
			SaveData(updatedDataSet, UpdateRowSource.Both, UpdateRowSource.Both, UpdateRowSource.None);
			return updatedDataSet;
		}

		#endregion

		protected override void HandleSqlExceptions(Exception ex)
		{
			// No constraint is mapped to a message here, so every database error reaches the
			// caller as it came.
			throw ex;
		}
	}
}
