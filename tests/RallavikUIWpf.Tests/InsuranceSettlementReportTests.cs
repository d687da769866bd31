/*
 * Checks the column layout of rptInsuranceSettlements. Each label starts where the one before it
 * ends. A column that would cross 11.2 starts at 11.5 instead. The last column ends at the
 * report's PrintWidth. The labels are private instance fields, so they are read through
 * reflection.
 */
using System.Collections.Generic;
using System.Reflection;
using DataDynamics.ActiveReports;
using OPUS.BusinessLogic.Entities;
using Rallavik.UI.Wpf.Reports;
using Xunit;

namespace Rallavik.UI.Wpf.Tests
{
    public class InsuranceSettlementReportTests
    {
        private static Label Field(rptInsuranceSettlements report, string name)
        {
            // If a field name is not found, GetField gives null and GetValue throws
            // NullReferenceException.
            return (Label)typeof(rptInsuranceSettlements).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(report);
        }

        [Fact]
        public void Columns_chain_left_to_right_and_a_column_crossing_the_page_moves_to_the_next_page_width()
        {
            var item = new InsuranceSettlement
            {
                CustomerNo = 1001,
                PatientName = new string('N', 40),
                Dekningstype = new string('D', 40),
                TreatmentForm = new string('T', 60),
                RefundAmount = 250.5
            };

            var report = new rptInsuranceSettlements(new List<InsuranceSettlement> { item });

            Label id = Field(report, "lblPatientID"), name = Field(report, "lblPatientName");
            Label record = Field(report, "lblRecordText"), refund = Field(report, "lblRefundAmount");
            // The third argument is the number of decimal places used when comparing the float
            // values.
            Assert.Equal(2.1f, name.Width, 3);
            Assert.Equal(3.0f, record.Width, 3);
            // The name column's left edge equals the ID column's width.
            Assert.Equal(id.Width, name.Location.X, 3);
            // ID + name + date + coverage type pass 11.2, so the treatment column starts the second page width.
            Assert.Equal(11.5f, record.Location.X, 3);
            Assert.Equal(record.Location.X + record.Width, refund.Location.X, 3);
            // The refund column's right edge is the report's full print width.
            Assert.Equal(refund.Location.X + refund.Width, report.PrintWidth, 3);
        }
    }
}
