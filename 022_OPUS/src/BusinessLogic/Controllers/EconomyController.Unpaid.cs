// For 006's frmPatinetBalanceReport, the patients' balance at a date: the unpaid invoices (Betaling) registered before
// the date, with the amount, the amount paid (Bel less RestBel), the patient's customer number and name, grouped per
// patient and by age in UnpaidFeeStatistics. The caller's conditions are on the invoice's journal rows (j.RID the
// clinic's business licence, j.BID the practitioner's employee licence, as the journal SQL names them); their values
// are the active business and employee the program gives (OpusInformation).
using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using OPUS.BusinessLogic.DA;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Helpers;

namespace OPUS.BusinessLogic.Controllers
{
    public partial class EconomyController
    {
        public UnpaidFeeStatistics GetUnpaidStatistics(Dictionary<string, string> conditions, DateTime toDate)
        {
            var parameters = new List<SqlParameter> { new SqlParameter("@ToDate", toDate) };
            if (conditions.ContainsKey("RID"))
                parameters.Add(new SqlParameter("@RID", OpusInformation.ActiveBusiness_BusinessLicense));
            if (conditions.ContainsKey("BID"))
                parameters.Add(new SqlParameter("@BID", OpusInformation.ActiveEmployee_LicenceID));
            string sql = "SELECT CAST(b.Bel AS float) AS Amount, CAST(b.Bel - b.RestBel AS float) AS PaidAmount, " +
                         "CAST(c.CustomerNo AS int) AS CustomerNumber, b.Dato AS RegisteredDate, " +
                         "ISNULL(ma.FirstName + ' ', '') + ISNULL(ma.LastName, '') AS CustomerName " +
                         "FROM Betaling b INNER JOIN Customer c ON b.PID = c.ActorID INNER JOIN MainActor ma ON b.PID = ma.ActorID " +
                         "WHERE b.Slettet = 0 AND b.NoX = 1 AND b.RestBel <> 0 AND b.Dato < @ToDate " +
                         "AND EXISTS (SELECT 1 FROM Journal j WHERE j.FaktID = b.ID" + string.Concat(conditions.Values) + ")";
            var entries = new List<CustomerFeeEntry>();
            foreach (DataRow row in DatabaseFactory.ExecuteDataSet(sql, null, parameters).Tables[0].Rows)
            {
                var entry = new CustomerFeeEntry();
                entry.ParseDataRow(row);
                entries.Add(entry);
            }
            var statistics = new UnpaidFeeStatistics();
            statistics.ProcessDataSet(entries, toDate);
            return statistics;
        }
    }
}
