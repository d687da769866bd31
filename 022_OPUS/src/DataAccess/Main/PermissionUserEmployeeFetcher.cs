using System.Data;
using System.Data.SqlClient;
using System.Data.Common;
using System.Collections;
using OPUS.DataAccess.General;
using OPUS.Main;
using System.Windows.Forms;



namespace OPUS.DataAccess.Main
{
	/// <summary>
	/// Summary description for PermissionUserEmployeeFetcher.
	/// </summary>
	public class PermissionUserEmployeeFetcher : OPUSFetcher
	{
		#region Event Handlers.

		#endregion Event Handlers.

		#region Properties.

		#endregion Properties.

		#region Enumerations.

		#endregion Enumerations.

		#region Constructor(s).

		/// <summary>
		/// Constructor of PermissionUserEmployeeFetcher Class.
		/// </summary>
		public PermissionUserEmployeeFetcher()
		{
		
		}

		#endregion Constructor(s).

		#region Method(s).

		/// <summary>
		/// A method used to create parameters used in the generated select statement when selecting a specific
		/// PermissionUserEmployee item.
		/// </summary>
		/// <param name="userId">UserId for the PermissionUserEmployee item to Select</param>
		protected virtual void SetSelectParams(int userId)
		{
			this.selectParamsArrList = new ArrayList();
			this.selectParamsArrList.Add(new SqlParameter("@User_ID", userId));
		}

		/// <summary>
		/// A method used to associate mapping names with the source tables in the database.
		/// </summary>
		protected virtual void SetTableMapArray()
		{
			this.tableMapArray = new ArrayList();
			// User and employee links are filled into "lnkPermissionUserEmployee", and callers
			// read that table by name.
			this.tableMapArray.Add(new DataTableMapping("Table","lnkPermissionUserEmployee"));
		}

		/// <summary>
		/// A method used to retrieve a PermissionUserEmployee list
		/// </summary>
		/// <param name="dataSet">Empty DataSet to use when fetching data</param>
		/// <returns>DataSet with PermissionUserEmployee list</returns>
		public virtual DataSet GetPermissionUserEmployeeList(DataSet dataSet)
		{
			this.DataSetToUse = dataSet;
			this.SelectString = "SelectPermissionUserEmployeeList";
			this.SetTableMapArray();
			this.UpdRowSource = UpdateRowSource.Both;
			this.CmdType = CommandType.StoredProcedure;

			this.GetData();
			return this.DataSetToUse;
		}

		public virtual DataSet GetByUser(int userID, DataSet dataSet)
		{
			this.DataSetToUse = dataSet;
			this.SelectString = "SelectPermissionUserEmployee";
			this.selectParamsArrList = new ArrayList();
			this.selectParamsArrList.Add(new SqlParameter("@User_ID", userID));
			this.SetTableMapArray();
			this.UpdRowSource = UpdateRowSource.Both;
			this.CmdType = CommandType.StoredProcedure;

			this.GetData();
			return this.DataSetToUse;
		}

		/// <summary>
		/// This method is the reverse of GetByUser: it selects by Employee_ID through its own
		/// procedure and fills the same mapped table.
		/// </summary>
		public virtual DataSet GetByEmployee(int employeeID, DataSet dataSet)
		{
			this.DataSetToUse = dataSet;
			this.SelectString = "SelectPermissionEmployeeUser";
			this.selectParamsArrList = new ArrayList();
			this.selectParamsArrList.Add(new SqlParameter("@Employee_ID", employeeID));
			this.SetTableMapArray();
			this.UpdRowSource = UpdateRowSource.Both;
			this.CmdType = CommandType.StoredProcedure;

			this.GetData();
			return this.DataSetToUse;
		}

		#endregion Method(s).

	}
}
