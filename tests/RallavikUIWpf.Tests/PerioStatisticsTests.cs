/*
 * Builds one patient's periodontal statistics row from three inputs: an examination row with a
 * fixed-width pocket string, a controller stub, and the journal's tooth rows. It then checks the
 * pocket and tooth counts by depth, the implant counts, the decayed, missing and filled figures,
 * and the values written into a print row. JournalOf overrides the controller's queries with fixed
 * answers, so only its tooth status table changes the missing and implant results.
 */
using System;
using System.Data;
using OPUS.BusinessLogic.Controllers;
using Rallavik.UI.Wpf.ViewModel;
using Xunit;

namespace Rallavik.UI.Wpf.Tests
{
    public class PerioStatisticsTests
    {
        /// <summary>
        /// The journal's answers for one patient, as the controller's queries give them.
        /// </summary>
        private class JournalOf : PerioStatisticsController
        {
            /// <summary>
            /// The one table handed back by GetToothStatus, whatever patient id and date are asked
            /// for.
            /// </summary>
            private readonly DataSet toothStatus = new DataSet();

            /// <summary>
            /// Each array must follow the column order Tann, Kode, HasImplant, MissingBefore,
            /// because Rows.Add takes the values by position.
            /// </summary>
            public JournalOf(params object[][] teeth)
            {
                DataTable table = toothStatus.Tables.Add();
                table.Columns.Add("Tann", typeof(short));
                table.Columns.Add("Kode", typeof(int));
                table.Columns.Add("HasImplant", typeof(int));
                table.Columns.Add("MissingBefore", typeof(int));
                foreach (object[] tooth in teeth)
                    table.Rows.Add(tooth);
            }

            /// <summary>
            /// The test expects CPITN_max 3, this fixed answer.
            /// </summary>
            public override int GetCPITN(int PID, DateTime Date) { return 3; }

            /// <summary>
            /// The printed BVS column is expected to read "2", the value this returns.
            /// </summary>
            public override int GetAlveolarBenforlust(int PID, DateTime Date) { return 2; }

            public override DataSet GetToothStatus(int PID, DateTime Date) { return toothStatus; }
        }

        /// <summary>
        /// Rows.Add returns the added row, so the row keeps its table's columns. Customer 1001 is
        /// the value later expected in the print row as the string "1001".
        /// </summary>
        private static DataRow Examination(string pocket)
        {
            var table = new DataTable();
            table.Columns.Add("ActorID", typeof(int));
            table.Columns.Add("CustomerNo", typeof(int));
            table.Columns.Add("PType", typeof(short));
            table.Columns.Add("PDate", typeof(DateTime));
            table.Columns.Add("Pocket", typeof(string));
            return table.Rows.Add(7, 1001, (short)6, new DateTime(2026, 3, 2), pocket);
        }

        /// <summary>
        /// The sites of tooth 11 + n (n = 0..7), then the other quadrants; 8 characters a tooth.
        /// </summary>
        private static string Pocket(params string[] teeth)
        {
            // Each tooth's sites are padded to 8 characters, so the n-th tooth starts at character
            // 8n and an empty entry becomes eight blanks with no sites. PadRight never shortens,
            // so an entry longer than 8 would shift every later tooth.
            string pocket = string.Empty;
            foreach (string tooth in teeth)
                pocket += tooth.PadRight(8);
            return pocket;
        }

        [Fact]
        public void A_row_counts_the_pockets_of_teeth_and_implants_by_depth_and_the_missing_decayed_and_filled_teeth_from_the_journal()
        {
            // 11: 2,3,4 -> deepest 4; 12: 6 and A (10); 13: implant with 5; 14: crown on an implant with 2;
            // 15: extracted before the day (sites ignored); 16: extracted on the day, still probed; 21 (9th tooth): 3.
            string pocket = Pocket("234", "6A", "5", "2", "77", "3", "", "", "3");
            // Teeth 13 and 14 carry HasImplant 1 and give AmountImplants 2. Tooth 15 carries
            // MissingBefore 1, which is why its sites "77" are left out of the pocket counts.
            var journal = new JournalOf(
                new object[] { (short)13, 20950, 1, 0 },
                new object[] { (short)14, 20500, 1, 0 },
                new object[] { (short)15, 28000, 0, 1 },
                new object[] { (short)16, 28000, 0, 0 },
                new object[] { (short)17, 20500, 0, 0 },
                new object[] { (short)46, 20700, 0, 0 });

            // The journal's tooth rows (Tann, Kode, CodeX, Surface, Dato, Status) as THStatBas.SjekkPasient reads them.
            var toothRows = new DataTable();
            // Kode is a short here but an int in the stub's status table; each table keeps the
            // type its reader uses.
            toothRows.Columns.Add("Tann", typeof(short));
            toothRows.Columns.Add("Kode", typeof(short));
            toothRows.Columns.Add("CodeX", typeof(short));
            toothRows.Columns.Add("Surface", typeof(int));
            toothRows.Columns.Add("Dato", typeof(DateTime));
            toothRows.Columns.Add("Status", typeof(string));
            toothRows.Rows.Add((short)36, (short)10000, (short)3, 8, new DateTime(2026, 1, 5), "U");       // decayed, occlusal
            toothRows.Rows.Add((short)26, (short)29700, DBNull.Value, 40, new DateTime(2025, 6, 1), "U");  // filled, mesial and occlusal
            // Because this row is dated after the examination, DT stays 1, counting only tooth 36.
            toothRows.Rows.Add((short)21, (short)10000, (short)4, 8, new DateTime(2026, 3, 3), "U");       // after the day

            var row = new PerioStatisticsRow(Examination(pocket), journal, toothRows);

            Assert.Equal(new[] { 4, 1, 2 }, new[] { row.PocketsLess4, row.Pockets45, row.PocketsOver5 });   // 11 (2), 16, 21 | 11 | 12 (2)
            // Each probed natural tooth counts once, by its deepest site: 16 and 21 are under 4,
            // 11 is in 4–5 and 12 is over 5. Implants 13 and 14 and the extracted tooth 15 are
            // left out, giving 4 teeth.
            Assert.Equal(new[] { 2, 1, 1 }, new[] { row.TeethsLess4, row.Teeths45, row.TeethsOver5 });
            Assert.Equal(4, row.AmountTeeth);
            // Implant 14's site 2 counts under 4 and implant 13's site 5 counts in 4–5.
            Assert.Equal(new[] { 1, 1, 0 }, new[] { row.PocketsOnImplantsLess4, row.PocketsOnImplants45, row.PocketsOnImplantsOver5 });
            Assert.Equal(new[] { 1, 1, 0 }, new[] { row.ImplantsLess4, row.Implants45, row.ImplantsOver5 });
            Assert.Equal(2, row.AmountImplants);
            Assert.Equal(2, row.MT);                                  // 15 and the prosthesis at 46
            Assert.Equal(10, row.MS);                                 // five surfaces each
            Assert.Equal(3, row.CPITN_max);
            Assert.Equal(new int?[] { 1, 1, 1, 2 }, new[] { row.DT, row.DS, row.FT, row.FS });
            Assert.Equal(4, row.DMFT);                                // 36 decayed, 15 and 46 missing, 26 filled
            // DMFS adds DS 1, MS 10 and FS 2 to get 13.
            Assert.Equal(13, row.DMFS);

            // Columns added without a type hold strings, so the printed values are compared as
            // text.
            var print = new DataTable();
            foreach (string column in new[] { "CustomerNo", "PerioTypeString", "DateString", "AmountTeeth", "AmountImplants", "DMFT", "DMFS",
                "DT", "DS", "MT", "MS", "FT", "FS", "CPITN_max", "PocketsLess4", "Pockets45", "PocketsOver5", "TeethsLess4", "Teeths45",
                "TeethsOver5", "BVS", "PocketsOnImplantsLess4", "PocketsOnImplants45", "PocketsOnImplantsOver5", "ImplantsLess4",
                "Implants45", "ImplantsOver5" })
                print.Columns.Add(column);
            // Only the row that FillDataRow returns is read; the new row is never added to the
            // print table.
            DataRow printed = row.FillDataRow(print.NewRow());
            Assert.Equal("1001", printed["CustomerNo"]);
            Assert.Equal("2", printed["BVS"]);
            Assert.Equal("1", printed["DT"]);
        }
    }
}
