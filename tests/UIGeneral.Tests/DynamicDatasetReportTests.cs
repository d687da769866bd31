/*
 * Runs rptDynamicDataset on a two-row table with styles for two of its three columns. It then
 * rebuilds the printed lines from the first page's text items, grouping them by vertical position,
 * ordering them left to right and leaving out the title.
 */
using System.Collections.Generic;
using System.Data;
using System.Linq;
using DataDynamics.ActiveReports.Document;
using OPUS.Main;
using OPUS.UI.General;
using Xunit;

namespace UIGeneral.Tests
{
    public class DynamicDatasetReportTests
    {
        // 007/018/006 print a DataSet table through rptDynamicDataset: the row styles choose the columns, their
        // order (VisiblePosition), header and format; each data row prints as one line of cells.
        [Fact]
        public void Run_PrintsTitle_OneColumnHeaderPerStyle_AndOneDetailLinePerRow()
        {
            var table = new DataTable("Result");
            table.Columns.Add("Name", typeof(string));
            table.Columns.Add("Age", typeof(int));
            // This column has no row style, so it must print nowhere.
            table.Columns.Add("Unprinted", typeof(string));
            table.Rows.Add("Ann", 41, "x");
            table.Rows.Add("Bob", 7, "y");
            var ds = new DataSet();
            ds.Tables.Add(table);
            // The list order is Name then Age, but VisiblePosition 1 puts Age first on the page.
            var styles = new List<RowStyle>
            {
                new RowStyle { DataField = "Name", HeaderText = "Patient", ColumnWidth = 30, VisiblePosition = 2 },
                new RowStyle { DataField = "Age", HeaderText = "Years", ColumnWidth = 14, VisiblePosition = 1, Format = "000" }
            };

            var report = new rptDynamicDataset(ds, "Result", styles, true, "Status list", "", "", "", false, false, 10f, 0.4f, false);
            report.AltenateType = ReportAlternateType.AlternateRow;
            report.Run();

            Assert.Equal(1, report.Document.Pages.Count);
            var texts = report.Document.Pages[0].Texts;
            Assert.Contains(texts, t => t.Text == "Status list");
            // Texts sharing a Top form one line; sorting the groups by Top and the texts by Left
            // gives the header first, then the rows, each read left to right.
            var lines = texts.Where(t => t.Text != "Status list").GroupBy(t => t.Top).OrderBy(g => g.Key)
                .Select(g => g.OrderBy(t => t.Left).Select(t => t.Text).ToArray()).ToList();
            Assert.Equal(new[] { "Years", "Patient" }, lines[0]);
            // Format 000 pads the ages 41 and 7 to three digits.
            Assert.Equal(new[] { "041", "Ann" }, lines[1]);
            Assert.Equal(new[] { "007", "Bob" }, lines[2]);
            // Exactly three lines are printed, so neither the unstyled column nor anything else
            // adds a line.
            Assert.Equal(3, lines.Count);
        }
    }
}
