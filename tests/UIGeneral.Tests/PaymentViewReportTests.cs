using System;
using System.Data;
using OPUS.UI.General.Reports;
using Xunit;

namespace UIGeneral.Tests
{
    public class PaymentViewReportTests
    {
        // The payment rows of a selection as the report reads them, one input row per payment line.
        private static DataSet Payments()
        {
            var table = new DataTable();
            table.Columns.Add("ActorID", typeof(int));
            table.Columns.Add("CustomerNo", typeof(int));
            table.Columns.Add("DisplayedName", typeof(string));
            table.Columns.Add("Kode", typeof(int));
            table.Columns.Add("Inbet", typeof(decimal));
            table.Columns.Add("CodeX", typeof(string));
            table.Columns.Add("Type", typeof(int));
            table.Columns.Add("RecordKode", typeof(int));
            table.Columns.Add("TechnicanAmount", typeof(decimal));
            table.Columns.Add("JKode", typeof(int));
            table.Columns.Add("HealthGroup", typeof(string));
            table.Columns.Add("BirthDate", typeof(DateTime));
            table.Columns.Add("RefDato", typeof(DateTime));
            var ds = new DataSet();
            ds.Tables.Add(table);
            return ds;
        }

        private static double Amount(DataRow row, string column)
        {
            return double.Parse(row[column].ToString().Replace(" ", ""));
        }

        // Per-customer payment report: every input row counts, an insurer's payment (Type 3) lowers
        // the loss by its own amount, and a technician amount with decimals is summed.
        [Fact]
        public void PerCustomer_EveryRowCounts_InsurerPaymentLowersLossByItsAmount_TechnicianDecimalsSummed()
        {
            var ds = Payments();
            DataTable input = ds.Tables[0];
            input.Rows.Add(1, -1, "Cash customer", 2000, 100m, "", 0, 0, DBNull.Value, 0, "", DBNull.Value, DBNull.Value);
            input.Rows.Add(2, 7, "Ann", 0, 30m, "", 3, 15000, 12.5m, 0, "A", DBNull.Value, DBNull.Value);

            var report = new rptPaymentViewPrivate(ds, false, true);

            DataTable rows = ((DataSet)report.DataSource).Tables[0];
            Assert.Equal(2, rows.Rows.Count);
            Assert.Equal(100, Amount(rows.Rows[0], "Cash"));
            Assert.Equal("7", rows.Rows[1]["CustomerNo"].ToString());
            Assert.Equal(30, Amount(rows.Rows[1], "Insurance"));
            Assert.Equal(-30, Amount(rows.Rows[1], "Loss"));
            Assert.Equal(12.5, Amount(rows.Rows[1], "Technical"));
        }

        // A selection without payments still gives a report, with no rows.
        [Fact]
        public void EmptySelection_GivesAReportWithNoRows()
        {
            var report = new rptPaymentViewPrivate(Payments(), true, false);

            Assert.Empty(((DataSet)report.DataSource).Tables[0].Rows);
        }
    }
}
