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
    /// Summary description for PermissionEntityFetcher.
    /// </summary>
    public class PermissionEntityFetcher : OPUSFetcher
    {
        #region Event Handlers.

        #endregion Event Handlers.

        #region Properties.

        #endregion Properties.

        #region Enumerations.

        #endregion Enumerations.

        #region Constructor(s).

        /// <summary>
        /// Constructor of PermissionEntityFetcher Class.
        /// </summary>
        public PermissionEntityFetcher()
        {

        }

        #endregion Constructor(s).

        #region Method(s).

        /// <summary>
        /// A method used to create parameters used in the generated select statement when selecting a specific
        /// PermissionEntity item.
        /// </summary>
        /// <param name="permissionEntityID">PermissionEntityID for the PermissionEntity item to Select</param>
        protected virtual void SetSelectParams(int permissionEntityID)
        {
            this.selectParamsArrList = new ArrayList();
            this.selectParamsArrList.Add(new SqlParameter("@PermissionEntityID", permissionEntityID));
        }

        protected virtual void SetSelectParams(PermissionOwnerType type)
        {
            this.selectParamsArrList = new ArrayList();
            // The enum goes to the procedure as its integer value, so changing enum values changes
            // the data selected.
            this.selectParamsArrList.Add(new SqlParameter("@PermissionOwnerType", (int)type));
        }

        /// <summary>
        /// A method used to associate mapping names with the source tables in the database.
        /// </summary>
        protected virtual void SetTableMapArray()
        {
            this.tableMapArray = new ArrayList();
            // The first result set is renamed to "PermissionEntity", and callers read the table by
            // that name.
            this.tableMapArray.Add(new DataTableMapping("Table", "PermissionEntity"));
        }

        /// <summary>
        /// A method used to retrieve a PermissionEntity list
        /// </summary>
        /// <param name="dataSet">Empty DataSet to use when fetching data</param>
        /// <returns>DataSet with PermissionEntity list</returns>
        public virtual DataSet GetPermissionEntityList(DataSet dataSet, PermissionOwnerType type)
        {
            this.DataSetToUse = dataSet;
            this.SelectString = "SelectPermissionEntityList";
            this.SetSelectParams(type);
            this.SetTableMapArray();
            this.UpdRowSource = UpdateRowSource.Both;
            this.CmdType = CommandType.StoredProcedure;

            this.GetData();
            return this.DataSetToUse;
        }


        #endregion Method(s).

    }
}
