using System;
using System.Data;
using System.Data.SqlClient;
using System.Collections;
using system = System.Data.Common;

namespace OPUS.DataAccess.Main
{
	/// <summary>
	/// KOMMENTAR - Provides methods that retrieve information from the UserGroup table in Opus.
	/// </summary>
	public class UserGroupFetcher : General.OPUSFetcher
	{
		/// <summary>
		/// KOMMENTAR - Constructor
		/// </summary>
		public UserGroupFetcher()
		{
		}
		/// <summary>
		/// KOMMENTAR - Sets the array list selectParamsArrList.
		/// </summary>
		protected virtual void SetSelectParams(Guid userGroupGUID)
		{
			selectParamsArrList = new ArrayList();
			// The parameter name is lowercase here, while the modifiers use @UserGroupGUID. SQL
			// Server matches parameter names without regard to case under the usual collations.
			selectParamsArrList.Add(new SqlParameter("@userGroupGUID",userGroupGUID));
		}
		/// <summary>
		/// KOMMENTAR - Sets the array list tableMapArray.
		/// </summary>
		protected virtual void SetTableMapArray()
		{
			tableMapArray = new ArrayList();
			// Maps the adapter's default "Table" onto the UserGroup table of the DataSet passed
			// in.
			tableMapArray.Add(new system.DataTableMapping("Table","UserGroup"));
		}

		#region Public Methods
		///<summary>
		///KOMMENTAR - Populates a DataSet with all user groups in table UserGroup.
		///</summary>
		///<param name="dataSet">DataSet.</param>
		public virtual DataSet GetUserGroupList(DataSet dataSet)
		{
			// The DataSet comes from the caller and is filled in place, so rows already in it are
			// merged by primary key, not replaced.
			DataSetToUse = dataSet;

			SelectString = "SelectUserGroupList";

			selectParamsArrList = new ArrayList();

			SetTableMapArray();
			
			UpdRowSource = UpdateRowSource.Both;
			
			CmdType=CommandType.StoredProcedure;

			GetData();
			return DataSetToUse;
		}

		/// <summary>
		/// KOMMENTAR - Retrieves a DataSet with information on a user group.
		/// </summary>
		/// <param name="userGroupGUID">A unique identifier for a user group.</param>
		/// <returns>DataSet with information on user group from table UserGroup.</returns>
		public virtual DataSet GetUserGroupByID(Guid userGroupGUID,DataSet dataSet)
		{
			DataSetToUse = dataSet;

			SelectString = "SelectUserGroupById";

			SetSelectParams(userGroupGUID);
			SetTableMapArray();
			
			// Both lets output parameters and the returned row update the filled rows.
			UpdRowSource = UpdateRowSource.Both;
			CmdType=CommandType.StoredProcedure;

			GetData();
			return DataSetToUse;
		}
		#endregion
	}
}
