/*
 * Reads permission rows from the database through stored procedures into a DataSet the caller
 * supplies, mapping the first result set to a table named Permission in every public method. Each
 * method sets the inherited query fields (DataSetToUse, SelectString, the select parameter list,
 * table mappings, UpdRowSource, CmdType), then calls GetData and returns the same DataSet. The
 * parameter list is rebuilt on every call, so values from an earlier query on the same instance
 * are not sent again. Several methods then make PermissionID count downward from -1, so that rows
 * added locally get negative IDs.
 */
using System;
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;
using System.Collections;
using OPUS.DataAccess.General;
using OPUS.Main;



namespace OPUS.DataAccess.Main
{
	/// <summary>
	/// Summary description for PermissionFetcher.
	/// </summary>
	public class PermissionFetcher : OPUSFetcher
    {
		#region Event Handlers.

		#endregion Event Handlers.

		#region Properties.

		#endregion Properties.

		#region Enumerations.

		#endregion Enumerations.

		#region Constructor(s).

		/// <summary>
		/// Constructor of PermissionFetcher Class.
		/// </summary>
		public PermissionFetcher()
		{
		
		}

		#endregion Constructor(s).

		#region Method(s).

		/// <summary>
		/// A method used to create parameters used in the generated select statement when selecting a specific
		/// Permission item.
		/// </summary>
		/// <param name="permissionID">PermissionID for the Permission item to Select</param>
		protected virtual void SetSelectParams(int permissionID)
		{
			// Replacing the list instead of appending to it leaves exactly one parameter for the
			// procedure.
			this.selectParamsArrList = new ArrayList();
			this.selectParamsArrList.Add(new SqlParameter("@PermissionID",permissionID));
		}
		
        protected virtual void SetSelectParamsEmployee(int employeeID)
		{
			this.selectParamsArrList = new ArrayList();
			this.selectParamsArrList.Add(new SqlParameter("@Employee_ID", employeeID));
        }

        protected virtual void SetSelectParamsBusiness(int businessID)
        {
            this.selectParamsArrList = new ArrayList();
            this.selectParamsArrList.Add(new SqlParameter("@Business_ID", businessID));
        }


		/// <summary>
		/// A method used to associate mapping names with the source tables in the database.
		/// </summary>
		protected virtual void SetTableMapArray()
		{
			// Maps the adapter's default result name "Table" to "Permission", so the first result
			// set of each query here fills or creates the Permission table; any later result sets
			// would keep the default names Table1, Table2 and so on.
			this.tableMapArray = new ArrayList();
			this.tableMapArray.Add(new DataTableMapping("Table","Permission"));
		}

		/// <summary>
		/// A method used to retrieve a Permission list
		/// </summary>
		/// <param name="dataSet">Empty DataSet to use when fetching data</param>
        /// <returns>DataSet with Permission list</returns>
        public virtual DataSet GetPermissionList(DataSet dataSet)
        {
            this.DataSetToUse = dataSet;
            this.SelectString = "SelectPermissionList";
            // An empty list calls the procedure with no parameters and also clears any parameters
            // left by an earlier call on this fetcher.
            this.selectParamsArrList = new ArrayList();
            this.SetTableMapArray();
            this.UpdRowSource = UpdateRowSource.Both;
            this.CmdType = CommandType.StoredProcedure;

            this.GetData();

            // The Tables and Columns indexers return null for a missing name, so this line throws
            // if the fill produced no Permission table or no PermissionID column. With seed -1 and
            // step -1, an auto-increment column gives new rows -1, -2, -3 and so on, which cannot
            // clash with positive IDs loaded from the database.
            this.DataSetToUse.Tables["Permission"].Columns["PermissionID"].AutoIncrementSeed = -1;
            this.DataSetToUse.Tables["Permission"].Columns["PermissionID"].AutoIncrementStep = -1;
            
            return this.DataSetToUse;
        }

        /// <summary>
        /// Same as GetPermissionList, but the rows come from SelectPermissionLicenseList; the
        /// negative ID setup afterwards is the same.
        /// </summary>
        public virtual DataSet GetPermissionLicenseList(DataSet dataSet)
        {
            this.DataSetToUse = dataSet;
            this.SelectString = "SelectPermissionLicenseList";
            this.selectParamsArrList = new ArrayList();
            this.SetTableMapArray();
            this.UpdRowSource = UpdateRowSource.Both;
            this.CmdType = CommandType.StoredProcedure;

            this.GetData();

            this.DataSetToUse.Tables["Permission"].Columns["PermissionID"].AutoIncrementSeed = -1;
            this.DataSetToUse.Tables["Permission"].Columns["PermissionID"].AutoIncrementStep = -1;

            return this.DataSetToUse;
        }

        public virtual DataSet GetApplicationPermissionList(DataSet dataSet)
        {
            this.DataSetToUse = dataSet;
            this.SelectString = "SelectApplicationPermissionList";
            this.selectParamsArrList = new ArrayList();
            this.SetTableMapArray();
            // Turning constraint checks off before the fill lets rows load even if they break the
            // DataSet's keys or relations. The setting stays off on the returned DataSet, and a
            // null dataSet throws here.
            this.DataSetToUse.EnforceConstraints = false;
            this.UpdRowSource = UpdateRowSource.Both;
            this.CmdType = CommandType.StoredProcedure;

            this.GetData();
            return this.DataSetToUse;
        }

        public virtual DataSet GetEmployeePermissionList(int employeeId, DataSet dataSet)
        {
            this.DataSetToUse = dataSet;
            this.SelectString = "SelectEmployeePermissionList";
            this.SetSelectParamsEmployee(employeeId);
            this.SetTableMapArray();
            this.DataSetToUse.EnforceConstraints = false;
            this.UpdRowSource = UpdateRowSource.Both;
            this.CmdType = CommandType.StoredProcedure;

            this.GetData();
            return this.DataSetToUse;
        }

        public virtual DataSet GetBusinessPermissionList(int businessId, DataSet dataSet)
        {
            this.DataSetToUse = dataSet;
            this.SelectString = "SelectBusinessPermissionList";
            this.SetSelectParamsBusiness(businessId);
            this.SetTableMapArray();
            this.DataSetToUse.EnforceConstraints = false;
            this.UpdRowSource = UpdateRowSource.Both;
            this.CmdType = CommandType.StoredProcedure;

            this.GetData();
            return this.DataSetToUse;
        }

        /// <summary>
        /// Sends three filters at once (the owner type as its int value, a numeric ID and a Guid),
        /// then applies the same negative PermissionID numbering as GetPermissionList.
        /// </summary>
        public virtual DataSet GetByGroupId(PermissionOwnerType type, int id, Guid guid,  DataSet dataSet)
        {
            this.DataSetToUse = dataSet;
            this.SelectString = "SelectPermissionByGroupID";
            this.selectParamsArrList = new ArrayList();
            this.selectParamsArrList.Add(new SqlParameter("@PermissionOwnerType", (int)type));
            this.selectParamsArrList.Add(new SqlParameter("@ID", id));
            this.selectParamsArrList.Add(new SqlParameter("@GUID", guid));
            this.SetTableMapArray();
            this.UpdRowSource = UpdateRowSource.Both;
            this.CmdType = CommandType.StoredProcedure;
            this.GetData();
            this.DataSetToUse.Tables["Permission"].Columns["PermissionID"].AutoIncrementSeed = -1;
            this.DataSetToUse.Tables["Permission"].Columns["PermissionID"].AutoIncrementStep = -1;
            return this.DataSetToUse;
        }

        /// <summary>
        /// The results of SelectPermissionEntityGroupList land in the Permission table here,
        /// because this class maps every first result set to Permission.
        /// </summary>
        public virtual DataSet GetPermissionEntityGroupList(DataSet dataSet)
        {
            this.DataSetToUse = dataSet;
            this.SelectString = "SelectPermissionEntityGroupList";
            this.selectParamsArrList = new ArrayList();
            this.SetTableMapArray();
            this.UpdRowSource = UpdateRowSource.Both;
            this.CmdType = CommandType.StoredProcedure;

            this.GetData();
            return this.DataSetToUse;
        }

		#endregion Method(s).

	}
}
