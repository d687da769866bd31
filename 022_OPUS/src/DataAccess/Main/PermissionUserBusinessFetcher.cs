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
	/// Summary description for PermissionUserBusinessFetcher.
	/// </summary>
	public class PermissionUserBusinessFetcher : OPUSFetcher
	{
		#region Event Handlers.

		#endregion Event Handlers.

		#region Properties.

		#endregion Properties.

		#region Enumerations.

		#endregion Enumerations.

		#region Constructor(s).

		/// <summary>
		/// Constructor of PermissionUserBusinessFetcher Class.
		/// </summary>
		public PermissionUserBusinessFetcher()
		{
		
		}

		#endregion Constructor(s).

		#region Method(s).

		/// <summary>
		/// A method used to create parameters used in the generated select statement when selecting a specific
		/// PermissionUserBusiness item.
		/// </summary>
		/// <param name="userId">UserId for the PermissionUserBusiness item to Select</param>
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
			// User and business links are filled into "lnkPermissionUserBusiness", the same table
			// name that the modifier uses as its source table.
			this.tableMapArray.Add(new DataTableMapping("Table","lnkPermissionUserBusiness"));
		}

		/// <summary>
		/// A method used to retrieve a PermissionUserBusiness list
		/// </summary>
		/// <param name="dataSet">Empty DataSet to use when fetching data</param>
		/// <returns>DataSet with PermissionUserBusiness list</returns>
		public virtual DataSet GetPermissionUserBusinessList(DataSet dataSet)
		{
			this.DataSetToUse = dataSet;
			this.SelectString = "SelectPermissionUserBusinessList";
			this.SetTableMapArray();
			this.UpdRowSource = UpdateRowSource.Both;
			this.CmdType = CommandType.StoredProcedure;

			this.GetData();
			return this.DataSetToUse;
		}

		public virtual DataSet GetByUser(int userID, DataSet dataSet)
		{
			this.DataSetToUse = dataSet;
			this.SelectString = "SelectPermissionUserBusiness";
			this.selectParamsArrList = new ArrayList();
			this.selectParamsArrList.Add(new SqlParameter("@User_ID",userID));
			this.SetTableMapArray();
			this.UpdRowSource = UpdateRowSource.Both;
			this.CmdType = CommandType.StoredProcedure;

			this.GetData();
			return this.DataSetToUse;
		}

        /// <summary>
        /// This method is the reverse of GetByUser: it selects by Business_ID through a separate
        /// procedure and fills the same mapped table.
        /// </summary>
        public virtual DataSet GetByBusiness(int BusinessID, DataSet dataSet)
        {
            this.DataSetToUse = dataSet;
            this.SelectString = "SelectPermissionBusinessUser";
            this.selectParamsArrList = new ArrayList();
            this.selectParamsArrList.Add(new SqlParameter("@Business_ID", BusinessID));
            this.SetTableMapArray();
            this.UpdRowSource = UpdateRowSource.Both;
            this.CmdType = CommandType.StoredProcedure;

            this.GetData();
            return this.DataSetToUse;
        }

		#endregion Method(s).

	}
}
