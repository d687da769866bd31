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
    /// Summary description for PermissionEntityGroupFetcher.
    /// </summary>
    public class PermissionEntityGroupFetcher : OPUSFetcher
    {
        #region Event Handlers.

        #endregion Event Handlers.

        #region Properties.

        #endregion Properties.

        #region Enumerations.

        #endregion Enumerations.

        #region Constructor(s).

        /// <summary>
        /// Constructor of PermissionEntityGroupFetcher Class.
        /// </summary>
        public PermissionEntityGroupFetcher()
        {

        }

        #endregion Constructor(s).

        #region Method(s).

        /// <summary>
        /// A method used to create parameters used in the generated select statement when selecting a specific
        /// PermissionEntityGroup item.
        /// </summary>
        /// <param name="permissionEntityGroupID">PermissionEntityGroupID for the PermissionEntityGroup item to Select</param>
        protected virtual void SetSelectParams(int permissionEntityGroupID)
        {
            this.selectParamsArrList = new ArrayList();
            this.selectParamsArrList.Add(new SqlParameter("@PermissionEntityGroupID", permissionEntityGroupID));
        }

        /// <summary>
        /// A method used to associate mapping names with the source tables in the database.
        /// </summary>
        protected virtual void SetTableMapArray()
        {
            this.tableMapArray = new ArrayList();
            // The first result set is named "PermissionEntityGroup", and any parameters already in
            // the list are sent as they are because this method does not reset them.
            this.tableMapArray.Add(new DataTableMapping("Table", "PermissionEntityGroup"));
        }

        /// <summary>
        /// A method used to retrieve a PermissionEntityGroup list
        /// </summary>
        /// <param name="dataSet">Empty DataSet to use when fetching data</param>
        /// <returns>DataSet with PermissionEntityGroup list</returns>
        public virtual DataSet GetPermissionEntityGroupList(DataSet dataSet)
        {
            this.DataSetToUse = dataSet;
            this.SelectString = "SelectPermissionEntityGroupList";
            this.SetTableMapArray();
            this.UpdRowSource = UpdateRowSource.Both;
            this.CmdType = CommandType.StoredProcedure;

            this.GetData();
            return this.DataSetToUse;
        }


        #endregion Method(s).

    }
}
