using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections;
using system = System.Data.Common;

namespace OPUS.DataAccess.Main
{
	/// <summary>
	/// KOMMENTAR - Contains methods that retrieve connections between users and user groups.
	/// </summary>
	public class UserUserGroupFetcher : General.OPUSFetcher
	{
		/// <summary>
		/// KOMMENTAR - Constructor
		/// </summary>
		public UserUserGroupFetcher()
		{
		}
		/// <summary>
		/// KOMMENTAR - Sets the array list selectParamsArrList.
		/// </summary>
		protected virtual void SetSelectParams(Guid userUserGroupGUID)
		{
			selectParamsArrList = new ArrayList();
			// SetSelectParams is not called by the methods shown, which build their own parameter
			// lists.
			selectParamsArrList.Add(new SqlParameter("@UserUserGroupGUID",userUserGroupGUID));
		}
		/// <summary>
		/// KOMMENTAR - Sets the array list tableMapArray.
		/// </summary>
		protected virtual void SetTableMapArray()
		{
			tableMapArray = new ArrayList();
			// All methods here fill the lnkUserUserGroup table of the caller's DataSet.
			tableMapArray.Add(new system.DataTableMapping("Table","lnkUserUserGroup"));
		}

		#region Public Methods
		///<summary>
		///KOMMENTAR - Populates a DataSet with all related user and user group connections.
		///</summary>
		///<param name="dataSet">DataSet.</param>
		public virtual DataSet GetUserUserGroupList(DataSet dataSet)
		{
			DataSetToUse = dataSet;

			SelectString = "SelectUserUserGroupList";

			SetTableMapArray();
			
			UpdRowSource = UpdateRowSource.Both;
			
			CmdType=CommandType.StoredProcedure;

			GetData();
			return DataSetToUse;
		}
		#endregion
		/// <summary>
		/// KOMMENTAR - Retrieves a DataSet with the user connections of a user group.
		/// </summary>
		/// <param name="userGroupGUID">A unique identifier for a user group.</param>
		/// <returns>DataSet with user and user group connections from table lnkUserUserGroup.</returns>
		public virtual DataSet GetByUserGroup(Guid userGroupGUID,DataSet dataSet)
		{
			DataSetToUse = dataSet;

			// SelectUserUserGroup filters by group; no procedure filters by user, so GetByUser reads
			// the list and keeps the user's rows.
			SelectString = "SelectUserUserGroup";
			// A new list ensures that only the group filter is sent.
			selectParamsArrList = new ArrayList();
			selectParamsArrList.Add(new SqlParameter("@UserGroupGUID",userGroupGUID));
			SetTableMapArray();
			
			UpdRowSource = UpdateRowSource.Both;
			CmdType=CommandType.StoredProcedure;

			GetData();
			return DataSetToUse;
		}
		public virtual DataSet GetByUser(int userID,DataSet dataSet)
		{
			DataSetToUse = dataSet;

			SelectString = "SelectUserUserGroupList";
			selectParamsArrList = new ArrayList();
			SetTableMapArray();
			
			UpdRowSource = UpdateRowSource.Both;
			CmdType=CommandType.StoredProcedure;

			GetData();
			foreach (DataRow row in DataSetToUse.Tables["lnkUserUserGroup"].Select("User_ID <> " + userID))
				DataSetToUse.Tables["lnkUserUserGroup"].Rows.Remove(row);
			return DataSetToUse;
		}
	}
}
