/*
 * Runs the archive list report over a table holding a customer number and a birth date, with a row
 * style for the customer number only. It then gathers the text of every rendered page to check
 * that the left-out column printed nothing.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using OPUS.Main;
using OPUS.UI.General.Reports;
using Xunit;

namespace UIGeneral.Tests
{
    public class ArchiveListReportTests
    {
        // The archive list prints only the columns the user chose: a birth date left out prints nowhere.
        [Fact]
        public void Run_ColumnLeftOut_PrintsNoValueOfIt()
        {
            var table = new DataTable("Archive");
            table.Columns.Add("CustomerNo", typeof(string));
            table.Columns.Add("BirthDate", typeof(string));
            table.Rows.Add("1001", "1970-05-17");
            var ds = new DataSet();
            ds.Tables.Add(table);
            var styles = new List<RowStyle> { new RowStyle { DataField = "CustomerNo", Width = 1f } };

            var report = new rptArchiveList(ds, "Archive", styles);
            report.Run();

            var texts = report.Document.Pages.Cast<DataDynamics.ActiveReports.Document.Page>()
                .SelectMany(p => p.Texts).Select(t => t.Text).ToList();
            Assert.Contains("1001", texts);
            // The birth date is searched for both by its raw year and in the current culture's
            // short date form, in case the report formats it as a date.
            Assert.DoesNotContain(texts, t => t.Contains("1970") || t.Contains(new DateTime(1970, 5, 17).ToShortDateString()));
        }
    }
}
