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
    /// Summary description for PermissionTypeFetcher.
    /// </summary>
    public class PermissionTypeFetcher : OPUSFetcher
    {
        #region Event Handlers.

        #endregion Event Handlers.

        #region Properties.

        #endregion Properties.

        #region Enumerations.

        #endregion Enumerations.

        #region Constructor(s).

        /// <summary>
        /// Constructor of PermissionTypeFetcher Class.
        /// </summary>
        public PermissionTypeFetcher()
        {

        }

        #endregion Constructor(s).

        #region Method(s).

        /// <summary>
        /// A method used to create parameters used in the generated select statement when selecting a specific
        /// PermissionType item.
        /// </summary>
        /// <param name="permissionTypeID">PermissionTypeID for the PermissionType item to Select</param>
        protected virtual void SetSelectParams(int permissionTypeID)
        {
            this.selectParamsArrList = new ArrayList();
            this.selectParamsArrList.Add(new SqlParameter("@PermissionTypeID", permissionTypeID));
        }

        /// <summary>
        /// A method used to associate mapping names with the source tables in the database.
        /// </summary>
        protected virtual void SetTableMapArray()
        {
            this.tableMapArray = new ArrayList();
            // The first result set is named "PermissionType" in the caller's DataSet.
            this.tableMapArray.Add(new DataTableMapping("Table", "PermissionType"));
        }

        /// <summary>
        /// A method used to retrieve a PermissionType list
        /// </summary>
        /// <param name="dataSet">Empty DataSet to use when fetching data</param>
        /// <returns>DataSet with PermissionType list</returns>
        public virtual DataSet GetPermissionTypeList(DataSet dataSet)
        {
            this.DataSetToUse = dataSet;
            this.SelectString = "SelectPermissionTypeList";
            this.SetTableMapArray();
            this.UpdRowSource = UpdateRowSource.Both;
            this.CmdType = CommandType.StoredProcedure;

            this.GetData();
            return this.DataSetToUse;
        }


        #endregion Method(s).

    }
}
