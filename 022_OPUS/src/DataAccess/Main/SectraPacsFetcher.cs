/*
 * Loads connection settings for one external service: the URL, and ExternalSourceId renamed Port,
 * from the RegExternalService row with a fixed GUID. It follows the inherited pattern of setting
 * the mapping and SQL, calling GetData and returning DataSetToUse. With no matching row, the
 * ExternalService table is empty.
 */
using OPUS.BusinessLogic.DA;
using OPUS.DataAccess.General;
using System.Data;
using System.Data.SqlClient;

namespace OPUS.DataAccess.Main
{
    public class SectraPacsFetcher : OPUSFetcher
    {
        public SectraPacsFetcher()
        {
        }

        public virtual DataSet GetSectaPacsExternalService()
        {
            DataSetToUse = new System.Data.DataSet();
            selectParamsArrList = new System.Collections.ArrayList();
            this.tableMapArray = new System.Collections.ArrayList { new System.Data.Common.DataTableMapping("Table", "ExternalService" ) };
            this.SelectString = "SELECT URL, ExternalSourceId AS Port FROM RegExternalService WHERE ExternalService_GUID = '783C2CCC-FD99-40F1-A4BC-9142ED461AD3'";
            this.UpdRowSource = System.Data.UpdateRowSource.Both;
            this.CmdType = CommandType.Text;
            this.GetData();
            return DataSetToUse;
        }
    }
}
