/*
 * Tests frmChildAllowanceReport in two steps. First, UIScheduler.GetChildAllowanceReport opens the
 * form with one company entry taken from the global control lists. Second, the private static
 * SumChildTime turns booking periods into children's hours and an allowance per company. The
 * second step builds its DataSet by hand, so the table and column names SumChildTime reads
 * (Business, Period, Business_ID, Start, PeriodDuration, BirthDate, ChildAllowance) are fixed
 * here.
 */
using System;
using System.Data;
using System.Reflection;
using System.Runtime.Serialization;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.Scheduler;
using Xunit;

namespace UIScheduler.Tests
{
    public class ChildAllowanceReportTests
    {
        // The report opens as UIScheduler.GetChildAllowanceReport hands it to the main window, listing the active
        // companies; a company's children's time counts the periods of patients not yet adult on the booking's day,
        // in hours, and the allowance is that time at the company's rate.
        [Fact]
        public void ChildTimeAndAllowancePerCompany()
        {
            // One company, active and licensed, is put into the global control lists that the form
            // reads its company list from.
            DSControlFiller lists = new DSControlFiller();
            DataRow company = lists.Business.NewRow();
            company["ActorID"] = 3; company["CompanyName"] = "Clinic"; company["Active"] = true; company["ActiveLicense"] = true;
            lists.Business.Rows.Add(company);
            OpusGlobal.Instance().DSControlFiller = lists;
            // The report is opened from a UIScheduler whose constructor never ran, and that is
            // enough for GetChildAllowanceReport here.
            var ui = (OPUS.UI.Scheduler.UIScheduler)FormatterServices.GetUninitializedObject(typeof(OPUS.UI.Scheduler.UIScheduler));
            using (Form form = ui.GetChildAllowanceReport())
            {
                var list = (CheckedListBox)form.GetType().GetField("lstBusiness", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(form);
                Assert.Equal(1, list.Items.Count);
            }

            DateTime day = new DateTime(2026, 3, 4);
            DataSet ds = new DataSet();
            DataTable business = ds.Tables.Add("Business");
            business.Columns.Add("ActorID", typeof(int));
            business.Columns.Add("DisplayedName", typeof(string));
            business.Columns.Add("ChildAllowance", typeof(decimal));
            // Company 3 has a rate of 600 and company 4 a rate of 500; company 4 has no periods.
            business.Rows.Add(3, "Clinic", 600m);
            business.Rows.Add(4, "Other", 500m);
            DataTable period = ds.Tables.Add("Period");
            period.Columns.Add("Business_ID", typeof(int));
            period.Columns.Add("Start", typeof(DateTime));
            period.Columns.Add("PeriodDuration", typeof(int));
            period.Columns.Add("BirthDate", typeof(DateTime));
            // Only the 30 minutes of the ten-year-old and the 60 minutes of the patient who turns
            // 18 the next day count, which is 90 minutes or 1.5 hours, and 1.5 times 600 is 900.
            // The 45 minutes of the patient turning 18 that day and the 20 minutes without a birth
            // date are left out.
            period.Rows.Add(3, day, 30, day.AddYears(-10));
            period.Rows.Add(3, day, 60, day.AddYears(-18).AddDays(1));   // 18 the day after the booking
            period.Rows.Add(3, day, 45, day.AddYears(-18));              // 18 on the booking's day
            period.Rows.Add(3, day, 20, DBNull.Value);

            MethodInfo sum = typeof(frmChildAllowanceReport).GetMethod("SumChildTime", BindingFlags.Static | BindingFlags.NonPublic);
            // The result has one row per company in the Business table's order, with hours in
            // column 1.
            DataTable result = (DataTable)sum.Invoke(null, new object[] { ds, OpusCountry.Default });
            Assert.Equal(1.5m, result.Rows[0][1]);
            Assert.Equal(900m, result.Rows[0]["ChildAllowance"]);
            // Company 4 has no periods, yet it still gets a row, with 0 hours.
            Assert.Equal(0m, result.Rows[1][1]);
        }
    }
}
