using System;
using System.Data;
using System.Data.SqlClient;
using system = System.Data.Common;

namespace OPUS.DataAccess.Main
{
	/// <summary>
	/// KOMMENTAR - Provides methods that update lnkUserUserGroup table in Opus.
	/// </summary>
	public class UserUserGroupModifier : General.OPUSModifier
	{
		/// <summary>
		/// KOMMENTAR - Constructor
		/// </summary>
		public UserUserGroupModifier()
		{
		}
		#region Public Methods
		/// <summary>
		/// KOMMENTAR - Delete user and user group connections in the Opus database.
		/// </summary>
		/// <param name="dataSet">A DataSet with user and user group connections.</param>
		public virtual DataSet DeleteUserUserGroupToSource(DataSet dataSet)
		{
			// Don't have an insert record.
			insertParams=null;
			InsertString = "";

			// Don't have an update record.
			updateParams=null;
			UpdateString = "";

			// Set parameters to delete record and execut stored procedure
			deleteParams = new SqlParameter[2];
			// A link row is identified by the pair of group GUID and user ID. There is no
			// timestamp, so deletes are not checked for concurrent changes.
			deleteParams[0] = new SqlParameter("@UserGroup_GUID", SqlDbType.UniqueIdentifier,	0,	"UserGroup_GUID");
			deleteParams[1] = new SqlParameter("@User_ID",	      SqlDbType.Int,				4,	"User_ID");
			
			DeleteString = "DeleteUserUserGroup";
			SourceTable="lnkUserUserGroup";
			CmdType=CommandType.StoredProcedure;

			SaveData(dataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

			return dataSet;
		}
    
		/// <summary>
		/// KOMMENTAR - Insert user and user group connections in the Opus database.
		/// </summary>
		/// <param name="dataSet">A DataSet with user and user group connections.</param>
		public virtual DataSet UpdateUserUserGroupToSource(DataSet dataSet)
		{
			// Only inserts are handled, because a link has nothing to update. Changing a link
			// means deleting one row and inserting another.
			insertParams = new SqlParameter[2];
			insertParams[0] = new SqlParameter("@User_ID",				SqlDbType.Int,				4,		"User_ID");
			insertParams[1] = new SqlParameter("@UserGroup_GUID",		SqlDbType.UniqueIdentifier,	0,		"UserGroup_GUID");

			InsertString = "InsertUserUserGroup";

			updateParams=null;

			UpdateString = "";

			deleteParams = null;

			DeleteString = "";

			SourceTable = "lnkUserUserGroup";

			CmdType=CommandType.StoredProcedure;

			SaveData(dataSet, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.FirstReturnedRecord, UpdateRowSource.None);

			return dataSet;
		}
    
		/// <summary>
		/// A duplicate pair of user and group violates IX_UserUserGroup and is reported with the
		/// message text shown.
		/// </summary>
		protected override void HandleSqlExceptions(Exception ex)
		{
			CheckConstraintException(ex, "IX_UserUserGroup", "A user group with this name at this office already exists.");
			throw ex;
		}
		#endregion
	}
}
