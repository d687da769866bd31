using System;
using System.Data;
using System.Data.SqlClient;
using OPUS.DataAccess.General;

namespace OPUS.DataAccess.Main
{
	/// <summary>
	/// Saves data for the service functions.
	/// </summary>
	public class ServiceFunctionsModifier : OPUSModifier
    {
        /// <summary>
        /// Initializes a new instance of the <see cref="ServiceFunctionsModifier"/> class.
        /// </summary>
        public ServiceFunctionsModifier()
        {
            // empty
        }

        /// <summary>
        /// Updates the subscription employee.
        /// </summary>
        /// <param name="fromEmployeeId">From the employee identifier.</param>
        /// <param name="fromBusinessId">From the business identifier.</param>
        /// <param name="fromDate">From the contract start date.</param>
        /// <param name="toEmployeeId">To the employee identifier.</param>
        public virtual void UpdateSubscriptionEmployee(int fromEmployeeId, int fromBusinessId, DateTime fromDate, int toEmployeeId)
        {
            var update = new System.Text.StringBuilder();
            update.AppendLine("UPDATE Abonnement ");
            update.AppendLine("SET BID = @ToEmployeeID ");
            // Reassigns the dentist (BID) only for rows matching the same filter as
            // ServiceFunctionsFetcher.GetSuscriptionsCount. The business (RID) is left as it is.
            // The join to Pasient drops subscriptions whose patient row is missing.
            update.AppendLine("WHERE AbID IN (");
            update.AppendLine("SELECT AbID ");
            update.AppendLine("FROM Abonnement Abo");
            update.AppendLine("    INNER JOIN Pasient ON Abo.PID = Pasient.ID");
            update.AppendLine("    INNER JOIN SeDentalCareContract AS AboContract ON Abo.Contract_ID = AboContract.SeDentalCareContractID");
            update.AppendLine("WHERE Abo.Status <> 3");
            update.AppendLine("    AND Abo.InsuranceSystem = 200807");
            update.AppendLine("    AND Abo.BID = @FromEmployeeID");
            update.AppendLine("    AND Abo.RID = @FromBusinessID");
            update.AppendLine("    AND AboContract.StartDate <= @FromDate AND AboContract.EndDate > @FromDate");
            update.AppendLine("    AND AboContract.Active = 1");
            update.AppendLine(")");

            updateParams = new SqlParameter[4];
            updateParams[0] = new SqlParameter("@FromEmployeeID", fromEmployeeId);
            updateParams[1] = new SqlParameter("@FromBusinessID", fromBusinessId);
            updateParams[2] = new SqlParameter("@FromDate", fromDate);
            // The parameter name's casing differs from @ToEmployeeID in the SQL. This works
            // because SQL Server parameter names follow the database collation, which is usually
            // case-insensitive.
            updateParams[3] = new SqlParameter("@ToEmployeeId", toEmployeeId);

            InsertString = "";
            UpdateString = update.ToString();
            DeleteString = "";
            // No source table is given; this runs as a single statement through the parameterless
            // SaveData rather than through a DataSet.
            SourceTable = "";

            //Specifies that the string before is normal SQL.
            CmdType = CommandType.Text;

            //Saves the data
            SaveData();
        }
	}
}
