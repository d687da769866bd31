using System.Data;
using System.Data.SqlClient;
using System.Collections;
using system = System.Data.Common;

namespace OPUS.DataAccess.Main
{
	/// <summary>
	/// KOMMENTAR - Contains methods that retrieve the permissions of a user.
	/// </summary>
	public class UserPermissionFetcher : General.OPUSFetcher
	{
		/// <summary>
		/// KOMMENTAR - Constructor
		/// </summary>
		public UserPermissionFetcher()
		{
		}

		#region Public Methods
		/// <summary>
		/// KOMMENTAR - Sets the array list selectParamsArrList.
		/// </summary>
		protected virtual void SetSelectParams(int userID)
		{
			selectParamsArrList = new ArrayList();
			// The procedure expects @User_ID, with an underscore, unlike the @UserID used by the
			// user fetchers.
			selectParamsArrList.Add(new SqlParameter("@User_ID",userID));
		}
		/// <summary>
		/// KOMMENTAR - Sets the array list tableMapArray.
		/// </summary>
		protected virtual void SetTableMapArray()
		{
			tableMapArray = new ArrayList();
			// Rows fill a table called Permission, not one named after the procedure.
			tableMapArray.Add(new system.DataTableMapping("Table","Permission"));
		}
				
		#region GetData
		///<summary>
		///KOMMENTAR - Fills the DataSet passed in as an argument with all permissions belonging to a specific user.
		///</summary>
		///<param name="userId">Unuque user identificator.</param>
		///<param name="dataSet">DataSet that is populated with permission information from the underlying store.</param>
		///<returns>DataSet with permissions.</returns>
		public virtual DataSet GetUserPermissionList(int userId, DataSet dataSet)
		{
			// The caller's DataSet is filled in place and returned.
			DataSetToUse = dataSet;

			SelectString = "SelectUserPermissionList";
			
			SetSelectParams(userId);
			SetTableMapArray();
			
			// Both lets output parameters and the returned row update the filled rows.
			UpdRowSource = UpdateRowSource.Both;
			CmdType=CommandType.StoredProcedure;

			GetData();
			return DataSetToUse;
		}
		#endregion
		#endregion
	}
}
