/*
 * Loads the SelectPermissionIntViewList stored procedure's result into a PermissionView table of
 * the caller's DataSet through GetData and returns that DataSet. No select parameters or
 * auto-increment settings are touched.
 */
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using System.Data.Common;
using OPUS.DataAccess.General;
using log4net;
using log4net.Config;
using OPUS.BusinessLogic.Helpers;

namespace OPUS.DataAccess.Internal
{
    public class PermissionViewFetcher : OPUSFetcher
    {

        #region CONSTRUCTORS

        public PermissionViewFetcher()
        {
        }

        #endregion CONSTRUCTORS

        #region METHODS

        protected virtual void SetTableMapArray()
        {
            tableMapArray = new ArrayList();

            // The default result name "Table" is mapped to PermissionView.
            tableMapArray.Add(new DataTableMapping("Table", "PermissionView"));
        }


        #region PUBLIC PERMISSION METHODS
      
       
        public virtual DataSet GetPermissionViewList(DataSet dataSet)
        {
            DataSetToUse = dataSet;


            SelectString = "SelectPermissionIntViewList";

            SetTableMapArray();

            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;

            GetData();

 
            return DataSetToUse;
        }
        #endregion PUBLIC PERMISSION METHODS
        #endregion METHODS
    }
}
