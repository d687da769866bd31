/*
 * Reads resources and employee-resource links into DataSets. Each fetch creates a new DataSetToUse
 * and sets the select text or procedure, parameters, table mappings and command type on fields
 * inherited from OPUSFetcher. It then calls GetData and sets keys on the filled tables. Table
 * mappings rename result sets by position, so the order of a query's SELECTs has to match the
 * order of its mapping.
 */
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Scheduler {
	public class ResourceFetcher: OPUSFetcher {
		#region Constructor
		public ResourceFetcher():base(){}
		#endregion

		#region Overrided Methods
		protected virtual void SetSelectParams(int resourceID){
			this.selectParamsArrList = new ArrayList();
			this.selectParamsArrList.Add(new SqlParameter("@ResourceID", resourceID));

		}
		protected virtual void SetSelectParamsEmployeeResource(int employeeID){
			this.selectParamsArrList = new ArrayList();
			this.selectParamsArrList.Add(new SqlParameter("@EmployeeID", employeeID));

		}
		/// <summary>
		/// Maps the first result set to lnkEmployeeResource and the second to BusinessResources, so
		/// a query used with this mapping must return the links first.
		/// </summary>
		protected virtual void SetTableMapArrayEmployeeResource(){
			this.tableMapArray = new ArrayList();
			this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table","lnkEmployeeResource"));
			this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table1","BusinessResources"));

		}
		protected virtual void SetTableMapArray(){
			this.tableMapArray = new ArrayList();
			this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Resource"));

		}
		/// <summary>
		/// Gives lnkEmployeeResource a composite key of Employee_ID plus Resource_ID, then turns
		/// off constraint enforcement on the DataSet. It reads DataSetToUse, so it must run after
		/// GetData has filled that table.
		/// </summary>
		protected virtual void SetDataSetRelations(){
			string[] primaryCols = new string[2];
			primaryCols[0] = "Employee_ID";
			primaryCols[1] = "Resource_ID";
			SetPrimaryKeyConstraint(this.DataSetToUse, "lnkEmployeeResource", primaryCols);
			this.DataSetToUse.EnforceConstraints = false;
		}

		#endregion
		#region FetchMethods;
		/// <summary>
		/// With businessresources false, only rows whose ResourceType is 1 are returned; true
		/// returns all resources. The LEFT JOIN keeps resources without a room, whose Office_ID is
		/// then null.
		/// </summary>
		public virtual DataSet GetResourceList(bool businessresources){
			DataSetToUse = new DataSet("ResourceList");//Tried to get info from storedProc but still returning null on Reference field
			System.Text.StringBuilder sql;
			sql = new System.Text.StringBuilder();
			sql.Append("SELECT RS.[ResourceID], \n");
			sql.Append("       RS.[TS_Resource], \n");
			sql.Append("       RS.[Room_ID], \n");
			sql.Append("       R.[Office_ID], \n");
			sql.Append("       RS.[ResourceName], \n");
			sql.Append("       RS.[Description], \n");
			sql.Append("       RS.[ResourceType], \n");
			sql.Append("       RS.[ResourceTypeID], \n");
			sql.Append("       RS.[Active] \n");
			sql.Append("FROM   ([Resource] RS \n");
			sql.Append("        LEFT JOIN [Room] R \n");
			sql.Append("          ON RS.[Room_ID] = R.[RoomID]) \n");
			if (!businessresources) {
				sql.Append("WHERE RS.ResourceType = 1 \n");
			}
			sql.Append("ORDER BY RS.[ResourceName] \n");
			SelectString = sql.ToString();
			SetTableMapArray();
			UpdRowSource = UpdateRowSource.Both;
			CmdType = CommandType.Text;
			GetData();
			// The key is set after GetData, once the Resource table exists in the new DataSet.
			SetPrimaryKeyConstraint(DataSetToUse , "Resource", "ResourceID", true, -1, -1);


			return DataSetToUse ;


		}

		public virtual DataSet GetResourceByID(int resourceID){
			DataSetToUse = new DataSet();
			this.SelectString = "SelectResourceByID";	
			SetSelectParams(resourceID);
			SetTableMapArray();
			UpdRowSource = UpdateRowSource.Both;
			CmdType = CommandType.StoredProcedure;
			GetData();
			SetPrimaryKeyConstraint(DataSetToUse , "Resource", "ResourceID", true, -1, -1);
			return DataSetToUse;
		}

		public virtual DataSet GetEmployeeResourceByEmployeeID(int employeeID){
			DataSetToUse = new DataSet();
			this.SelectString = "SelectEmployeeResourceByEmployeeID";	
			SetSelectParamsEmployeeResource(employeeID);
			SetTableMapArrayEmployeeResource();
			UpdRowSource = UpdateRowSource.Both;
			CmdType = CommandType.StoredProcedure;
			GetData();
			SetDataSetRelations();
			return DataSetToUse;
		}


        /// <summary>
        /// Runs two statements in one batch. The first returns the links of every employee tied to
        /// businessID, and the second returns active resources whose ResourceTypeID equals
        /// businessID. The positional mapping puts them into lnkEmployeeResource and
        /// BusinessResources.
        /// </summary>
        public virtual DataSet GetBusinessResourceByBusinessID(int businessID)
        {
            DataSetToUse = new DataSet();
            SelectString = "Select Employee_ID, Resource_ID, ResourceName, [Description], ResourceType, ResourceTypeID\n";
            SelectString += "FROM lnkEmployeeResource LEFT JOIN Resource ON Resource_ID = ResourceID\n";
            SelectString += "WHERE Employee_ID in \n";
            SelectString += "(Select Employee_ID from lnkEmployeeBusiness where Business_ID = " + businessID.ToString() + ");";
            SelectString += "SELECT * FROM Resource WHERE Active = 1 AND ResourceTypeID = " + businessID.ToString();
            SetTableMapArrayEmployeeResource();
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();
            SetDataSetRelations();
            return DataSetToUse;
        } //#2415


		/// <summary>
		/// Uses its own single mapping and sets no primary key on EmployeeResourceList.
		/// </summary>
		public virtual DataSet GetEmployeeResourceList(){
			DataSetToUse = new DataSet();
			this.SelectString = "SelectEmployeeResourceList";
			this.tableMapArray = new ArrayList();
			this.tableMapArray.Add(new System.Data.Common.DataTableMapping("Table","EmployeeResourceList"));
			UpdRowSource = UpdateRowSource.Both;
			CmdType = CommandType.StoredProcedure;
			GetData();
			return DataSetToUse;
		}


		#endregion

	}
}
