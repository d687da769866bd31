/*
 * Builds one SkaPaFileRowPatientkoder3 from journal-row values and writes it to a temporary file.
 * It then checks, field by field, the two tab-separated lines it produces. The first is a TVD08
 * line. The second is a TVÅ08 line that carries the first line's SID as its reason.
 */
using System;
using System.IO;
using System.Text;
using Rallavik.SkaPa;
using Xunit;

namespace Rallavik.ServiceModules.Tests
{
    public class SkaPaFileRowTests
    {
        [Fact]
        public void AJournalCodeRowGivesATvd08LineAndATva08Line()
        {
            var file = Path.GetTempFileName();
            try
            {
                var helper = new SkaPaFilesHelper();
                // As SkaPaCreateFiles builds it from a journal row: tooth 16, surfaces distal and
                // mesial (4 + 32), composite (29700), child dental care ("b").
                var row = new SkaPaFileRowPatientkoder3("SYD", "1001", "55", "2026-03-02", "19800101-1234", "1", "1980-01-01",
                    helper.CreateAlphaNumericalString("7" + "5566"), "301", "D123", "16", "", "36", "29700", "",
                    "19700101-5678", "b", "900");

                // WriteRowToFile returns true after writing. This one row must yield exactly two
                // lines.
                Assert.True(row.WriteRowToFile(file));

                // The file is read as Windows-1252, so the Å in TVÅ08 and in its kind field
                // decodes as written.
                var lines = File.ReadAllLines(file, Encoding.GetEncoding("windows-1252"));
                Assert.Equal(2, lines.Length);
                var tvd = lines[0].Split('\t');
                var tva = lines[1].Split('\t');
                Assert.Equal(45, tvd.Length); // 44 fields, each followed by a tab
                Assert.Equal(new[] { "-1", "SYD202603021636TVDD123T100155", "20260302900SYD551001" }, new[] { tvd[0], tvd[1], tvd[2] });
                Assert.Equal(new[] { "D", "TVD08", "D123", "GF" }, new[] { tvd[6], tvd[7], tvd[8], tvd[9] });
                Assert.Equal("20260302", tvd[11]);
                // Fields the row gives no value for are written as -2, as in fields 16, 27 and 40.
                Assert.Equal(new[] { "T", "16", "-2" }, new[] { tvd[14], tvd[15], tvd[16] });
                Assert.Equal(new[] { "MD", "M C" }, new[] { tvd[20], tvd[21] });
                Assert.Equal(new[] { "198001011234", "M", "16862", "46" }, new[] { tvd[22], tvd[23], tvd[24], tvd[25] });
                Assert.Equal(new[] { "KP75566", "-2", "551970010156787556" + "6" }, new[] { tvd[26], tvd[27], tvd[28] });
                Assert.Equal(new[] { "TV", "S", "-2", "DEBBARN" }, new[] { tvd[38], tvd[39], tvd[40], tvd[41] });
                // The TVÅ08 line differs only in its own SID, its reason (the TVD08 line) and its code.
                Assert.Equal(new[] { "SYD202603021636TVA301T100155", tvd[1], "Å", "TVÅ08", "301" }, new[] { tva[1], tva[5], tva[6], tva[7], tva[8] });
            }
            finally
            {
                // Deleting in finally removes the temporary file even when an assertion fails.
                File.Delete(file);
            }
        }
    }
}
