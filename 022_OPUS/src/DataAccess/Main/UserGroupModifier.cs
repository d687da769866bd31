using System;
using System.Data;
using System.Data.SqlClient;
using system = System.Data.Common;

namespace OPUS.DataAccess.Main
{
	/// <summary>
	/// KOMMENTAR - Provides methods that update UserGroup table in Opus.
	/// </summary>
	public class UserGroupModifier : General.OPUSModifier
	{
		/// <summary>
		/// KOMMENTAR - Constructor
		/// </summary>
		public UserGroupModifier()
		{
		}
		#region Public Methods
		///<summary>
		///KOMMENTAR - Modify db to contain all new and modified records in the dataset.
		///</summary>
		///<param name="dataSet">DataSet containing user group information.</param>
		public virtual DataSet UpdateToSource(DataSet dataSet)
		{
			// Insert and update UserGroup data.
			if(dataSet!=null && dataSet.Tables["UserGroup"].Rows.Count>0)
			{
				// Nothing is sent when the DataSet is null or its UserGroup table has no rows. A
				// missing UserGroup table throws a NullReferenceException.
				dataSet = UpdateUserGroupToSource(dataSet);
			}
			return dataSet;
		}

		/// <summary>
		/// KOMMENTAR - Delete a user group record in the Opus database.
		/// </summary>
		/// <param name="dataSet">A DataSet with user group information.</param>
		public virtual DataSet DeleteUserGroupToSource(DataSet dataSet)
		{
			// Don't have an insert record.
			insertParams=null;
			InsertString = "";

			// Don't have an update record.
			updateParams=null;
			UpdateString = "";

			// Set parameters to delete record and execut stored procedure
			deleteParams = new SqlParameter[2];
			// UserGroupGUID is a client-side key, so deletes and updates find the row by GUID, and
			// TS_UserGroup guards against concurrent changes.
			deleteParams[0] = new SqlParameter("@UserGroupGUID", SqlDbType.UniqueIdentifier,	0,	"UserGroupGUID");
			deleteParams[1] = new SqlParameter("@TS_UserGroup",	SqlDbType.Timestamp,			8,	"TS_UserGroup");

			DeleteString = "DeleteUserGroup";
			SourceTable="UserGroup";
			CmdType=CommandType.StoredProcedure;

			SaveData(dataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

			return dataSet;
		}
        
		/// <summary>
		/// KOMMENTAR - Insert and update user group records in the Opus database.
		/// </summary>
		/// <param name="dataSet">A DataSet with user group information.</param>
		public virtual DataSet UpdateUserGroupToSource(DataSet dataSet)
		{
			// The GUID is sent on insert, so the caller must set it before saving; the database
			// does not generate it here.
			insertParams = new SqlParameter[5];
			insertParams[0] =  new SqlParameter("@UserGroupGUID",		SqlDbType.UniqueIdentifier,	0,		"UserGroupGUID");
			insertParams[1] =  new SqlParameter("@UserGroupName",		SqlDbType.NVarChar,			50,		"UserGroupName");
			insertParams[2] =  new SqlParameter("@Description",			SqlDbType.NVarChar,			600,	"Description");
            insertParams[3] =  new SqlParameter("@Expires", SqlDbType.Bit, 1, "Expires");
            // ExpiryDate is sent as DateTime, unlike the user's SmallDateTime.
            insertParams[4] =  new SqlParameter("@ExpiryDate", SqlDbType.DateTime, 0, "ExpiryDate");

			InsertString = "InsertUserGroup";

			// Set up update command
			updateParams = new SqlParameter[6];
			updateParams[0] = new SqlParameter("@UserGroupGUID",	SqlDbType.UniqueIdentifier,		0,		"UserGroupGUID");
			updateParams[1] = new SqlParameter("@TS_UserGroup",		SqlDbType.Timestamp,			8,		"TS_UserGroup");
			updateParams[2] = new SqlParameter("@UserGroupName",	SqlDbType.NVarChar,				50,		"UserGroupName");
			updateParams[3] = new SqlParameter("@Description",		SqlDbType.NVarChar,				600,	"Description");
            updateParams[4] = new SqlParameter("@Expires", SqlDbType.Bit, 1, "Expires");
            updateParams[5] = new SqlParameter("@ExpiryDate", SqlDbType.DateTime, 0, "ExpiryDate");

			UpdateString = "UpdateUserGroup";

			// Deleted rows are not processed here and must go through DeleteUserGroupToSource.
			deleteParams = null;
			DeleteString = "";

			SourceTable = "UserGroup";

			CmdType=CommandType.StoredProcedure;

			SaveData(dataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

			return dataSet;
		}

		protected override void HandleSqlExceptions(Exception ex)
		{
			// A clash on IX_UserGroup is reported as a duplicate group name at the same office.
			CheckConstraintException(ex, "IX_UserGroup", "A user group with this name at this office already exists.");
			throw ex;
		}
		#endregion
	}
}
