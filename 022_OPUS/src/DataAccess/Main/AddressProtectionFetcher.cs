/*
 * Reads AddressProtection from the MainActor row whose ActorID matches the Customer_ID of the
 * MessageCentral row for one message GUID. The method loads the query text, its single parameter
 * and a table mapping into inherited fetcher state, then lets GetData fill DataSetToUse, which it
 * returns.
 */
using System.Data;
using System.Data.SqlClient;
using System.Collections;
using OPUS.DataAccess.General;
using System.Data.Common;

namespace OPUS.DataAccess.Main
{
    public class AddressProtectionFetcher : OPUSFetcher
    {

        public AddressProtectionFetcher() : base()
        {
        }

        public virtual DataSet GetAddressProtection(string messageGuid)
        {
            this.DataSetToUse = new DataSet();

            this.selectParamsArrList = new ArrayList();
            this.selectParamsArrList.Add(new SqlParameter("MessageGUID"
                , messageGuid));

            this.tableMapArray = new ArrayList(1);
            // Pairs the adapter's default first-result name, Table, with MainActor.
            this.tableMapArray.Add(new DataTableMapping("Table", "MainActor"));
            this.SelectString = "SELECT AddressProtection FROM MainActor MA LEFT JOIN MessageCentral MC ON MA.ActorID = MC.Customer_ID WHERE MessageGUID = @MessageGUID";
            this.UpdRowSource = UpdateRowSource.Both;
            this.CmdType = CommandType.Text;
            this.GetData();

            return this.DataSetToUse;
        }
    }
}
