/*
 * Checks that the balance report lays out its grid from a list of column styles, with millimetre
 * widths turned into inches. The test reads the report's private header and detail sections by
 * reflection, then compares the label and text box positions, bindings and formats.
 */
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Reflection;
using DataDynamics.ActiveReports;
using OPUS.Main;
using Xunit;

namespace Rallavik.UI.Wpf.Tests
{
    public class PatientBalanceReportTests
    {
        /// <summary>
        /// Reads a non-public instance field by name. If no field has that name, GetField returns
        /// null and the GetValue call throws instead of returning a default.
        /// </summary>
        private static T Field<T>(rptPatientBalanceReport report, string name)
        {
            return (T)typeof(rptPatientBalanceReport).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(report);
        }

        [Fact]
        public void Layout_places_columns_side_by_side_from_millimetres_and_binds_only_columns_with_a_data_field()
        {
            // The third column has no DataField, so it gets a header label but no text box. That
            // is why only two boxes come back, and why boxes[1] still lines up with labels[1].
            var columns = new List<RowStyle>
            {
                new RowStyle { HeaderText = "Patient", ColumnWidth = 100, DataField = "PatientName" },
                new RowStyle { HeaderText = "Balance", ColumnWidth = 50, DataField = "Balance", Format = "N2" },
                new RowStyle { HeaderText = "Note", ColumnWidth = 40 }
            };

            var report = new rptPatientBalanceReport(new DataSet(), "Balance", columns, "h1", "h2", "h3", "h4");

            var labels = Field<PageHeader>(report, "gridHeader").Controls.OfType<Label>().ToList();
            var boxes = Field<Detail>(report, "gridDetails").Controls.OfType<TextBox>().ToList();
            // 100 mm is 10 cm, and 10 × 0.39 gives 3.9 inches. The third argument compares to
            // three decimal places.
            Assert.Equal(3.9f, labels[0].Width, 3);                   // 100 mm at 0.39 inch per cm
            Assert.Equal(3.9f + 0.05f, labels[1].Left, 3);            // next column after a 0.05 inch gap
            Assert.Equal(new[] { "PatientName", "Balance" }, boxes.Select(b => b.DataField));
            Assert.Equal("N2", boxes[1].OutputFormat);
            // A column's detail box shares its header label's left edge, so values print under
            // their headings.
            Assert.Equal(boxes[1].Left, labels[1].Left, 3);
        }
    }
}
