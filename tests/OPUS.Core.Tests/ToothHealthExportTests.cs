/*
 * Runs LibrettoXmlGenerator over a data set with a single Journal table for the year 2025, then
 * checks which codes reach the file and what patient count the StatusUpdated event reports.
 */
using System;
using System.Data;
using System.IO;
using OPUS.Data.Dental.Libretto;
using Xunit;

namespace OPUS.Core.Tests
{
    // The Libretto export of 007's tooth health statistics: the journal rows of the chosen period go to the file, and the
    // form is told how many patients were written.
    public class ToothHealthExportTests
    {
        [Fact]
        public void LibrettoFileHoldsTheRowsOfThePeriod()
        {
            DataSet ds = new DataSet("Libretto");
            DataTable journal = ds.Tables.Add("Journal");
            journal.Columns.Add("PID", typeof(int));
            journal.Columns.Add("Dato", typeof(DateTime));
            journal.Columns.Add("Kode", typeof(int));
            // Two rows fall in 2025, for two different PIDs, and one falls in February 2026, after
            // ReportEndYear. So the file must hold 11111 and 22222 but not 33333, and the count is
            // 2.
            journal.Rows.Add(1, new DateTime(2025, 3, 1), 11111);
            journal.Rows.Add(2, new DateTime(2025, 9, 1), 22222);
            journal.Rows.Add(2, new DateTime(2026, 2, 1), 33333);
            // GetTempFileName creates an empty file, and finally deletes it whether or not the
            // assertions pass.
            string file = Path.GetTempFileName();
            try
            {
                var generator = new LibrettoXmlGenerator(ds, file, "Libretto", "OPUS.General.Xml.Schemas", "OPUS");
                generator.ReportStartYear = new DateTime(2025, 1, 1);
                generator.ReportEndYear = new DateTime(2025, 12, 31);
                // -1 shows that StatusUpdated never fired. The handler overwrites it on each
                // event, so the value checked is the PatientsAdded of the last event.
                int patients = -1;
                generator.StatusUpdated += (s, e) => patients = e.PatientsAdded;

                Assert.True(generator.Write(true));
                string xml = File.ReadAllText(file);
                Assert.Contains("11111", xml);
                Assert.Contains("22222", xml);
                Assert.DoesNotContain("33333", xml);
                Assert.Equal(2, patients);
            }
            finally
            {
                File.Delete(file);
            }
        }
    }
}
