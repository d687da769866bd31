using System;
using System.Collections;
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Main
{
	/// <summary>
    /// Fetches data for the service functions.
    /// </summary>
	public class ServiceFunctionsFetcher : OPUSFetcher
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="ServiceFunctionsFetcher"/> class.
        /// </summary>
        public ServiceFunctionsFetcher()
        {
            // empty
        }

        /// <summary>
        /// Gets the employee resources.
        /// </summary>
        /// <returns>DataSet based on lnkEmployeeResource and Resource tables.</returns>
        public virtual DataSet GetEmployeeResource()
        {
            var select = new System.Text.StringBuilder();
            // The two statements return two result sets, mapped in order to lnkEmployeeResource
            // and Resource.
            select.AppendLine("SELECT * FROM lnkEmployeeResource; ");
            select.AppendLine("SELECT * FROM Resource ORDER BY ResourceName");

            tableMapArray = new System.Collections.ArrayList();

            tableMapArray.Add(new System.Data.Common.DataTableMapping
                ("Table", "lnkEmployeeResource"));
            tableMapArray.Add(new System.Data.Common.DataTableMapping
                ("Table1", "Resource"));

            DataSetToUse = new DataSet();

            SelectString = @select.ToString();

            //Specifies how query results are applied to the DataRow when used by the Update method
            UpdRowSource = UpdateRowSource.Both;

            //Specifies that the string before is normal SQL.
            CmdType = CommandType.Text;

            //Gets the employee resources
            GetData();

            return DataSetToUse;
        }

        /// <summary>
        /// Gets the suscriptions count.
        /// </summary>
        /// <param name="fromEmployeeId">From the employee identifier.</param>
        /// <param name="fromBusinessId">From the business identifier.</param>
        /// <param name="fromDate">From the contract start date.</param>
        /// <returns>
        /// The number of active subscriptions.
        /// </returns>
        public virtual int GetSuscriptionsCount(int fromEmployeeId, int fromBusinessId, DateTime fromDate)
        {
            var query = new System.Text.StringBuilder();
            query.AppendLine("SELECT COUNT(*) AS SubscriptionCount ");
            query.AppendLine("FROM Abonnement Abo");
            query.AppendLine("    INNER JOIN Pasient ON Abo.PID = Pasient.ID");
            query.AppendLine("    INNER JOIN SeDentalCareContract AS AboContract ON Abo.Contract_ID = AboContract.SeDentalCareContractID");
            // The filter must stay the same as the one in
            // ServiceFunctionsModifier.UpdateSubscriptionEmployee, so this count matches the
            // number of rows that would be moved. Status 3 is excluded, and only insurance system
            // 200807 counts.
            query.AppendLine("WHERE Abo.Status <> 3");
            query.AppendLine("    AND Abo.InsuranceSystem = 200807");
            query.AppendLine("    AND Abo.BID = @FromEmployeeID");
            query.AppendLine("    AND Abo.RID = @FromBusinessID");
            // A contract counts only if fromDate falls in the range [StartDate, EndDate). A
            // contract ending exactly on fromDate is excluded.
            query.AppendLine("    AND AboContract.StartDate <= @FromDate AND AboContract.EndDate > @FromDate");
            query.AppendLine("    AND AboContract.Active = 1");            

            selectParamsArrList = new ArrayList();
            selectParamsArrList.Add(new SqlParameter("@FromEmployeeID", fromEmployeeId));
            selectParamsArrList.Add(new SqlParameter("@FromBusinessID", fromBusinessId));
            selectParamsArrList.Add(new SqlParameter("@FromDate", fromDate));

            tableMapArray = new ArrayList();
            tableMapArray.Add(new System.Data.Common.DataTableMapping("Table", "Subscription"));

            DataSetToUse = new DataSet();

            SelectString = @query.ToString();

            //Specifies how query results are applied to the DataRow when used by the Update method
            UpdRowSource = UpdateRowSource.Both;

            //Specifies that the string before is normal SQL.
            CmdType = CommandType.Text;

            //Gets the subscription count
            GetData();

            // COUNT(*) always returns a single int row, even when nothing matches, so the result
            // is 0 rather than an empty table.
            return (int)DataSetToUse.Tables["Subscription"].Rows[0]["SubscriptionCount"];
        }
	}
}
