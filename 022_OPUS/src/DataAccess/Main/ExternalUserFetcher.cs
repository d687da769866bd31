// For ExternalServicesController, the user services of 019: reads the external-user rows (table ExternalUser, linked
// from [User].ExternalUser_ID) into the "ExternalUser" table of the given data set.
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using system = System.Data.Common;

namespace OPUS.DataAccess.Main
{
    public class ExternalUserFetcher : General.OPUSFetcher
    {
        public ExternalUserFetcher()
        {
        }

        public virtual DataSet GetExternalUserByUserName(string userName, DataSet dataSet)
        {
            DataSetToUse = dataSet;
            // 070's SelectExternalUserByUserName: the login's own name (ExternalUser.Username, as frmUser stores it:
            // the part before a ':'), which 019's LoginServices.Login passes apart from the user's name.
            SelectString = "SelectExternalUserByUserName";
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@UserName", userName));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new system.DataTableMapping("Table", "ExternalUser"));
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.StoredProcedure;
            GetData();
            return DataSetToUse;
        }

        public virtual DataSet GetExternalUserByUser(int userID, DataSet dataSet)
        {
            DataSetToUse = dataSet;
            SelectString = "SELECT ExternalUser.* FROM ExternalUser " +
                           "INNER JOIN [User] ON [User].ExternalUser_ID = ExternalUser.ExternalUserID " +
                           "WHERE [User].UserID = @UserID";
            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@UserID", userID));
            tableMapArray = new ArrayList();
            tableMapArray.Add(new system.DataTableMapping("Table", "ExternalUser"));
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();
            return DataSetToUse;
        }

        public virtual DataSet GetExternalUserList(DataSet dataSet)
        {
            DataSetToUse = dataSet;
            SelectString = "SELECT ExternalUser.* FROM ExternalUser";
            selectParamsArrList = new ArrayList();
            tableMapArray = new ArrayList();
            tableMapArray.Add(new system.DataTableMapping("Table", "ExternalUser"));
            UpdRowSource = UpdateRowSource.Both;
            CmdType = CommandType.Text;
            GetData();
            return DataSetToUse;
        }
    }
}
