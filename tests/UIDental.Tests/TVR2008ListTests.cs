/*
 * Each test checks one private member of the claim list form through reflection. It builds an
 * in-memory table shaped like the claim list data, plants it where the member reads it, invokes
 * the member and compares the output with an expected array. The form comes from
 * FormatterServices.GetUninitializedObject, so no constructor runs and no designer controls exist,
 * and every field a member touches is set by hand first. GC.SuppressFinalize keeps the finalizer
 * from running on that half-built object.
 */
using System;
using System.Data;
using System.Reflection;
using System.Runtime.Serialization;
using System.Windows.Forms;
using OPUS.UI.Dental;
using Xunit;

namespace UIDental.Tests
{
    public class TVR2008ListTests
    {
        // The claim list offers a correction for a claim that was sent and answered, that FK paid nothing for while
        // Opus expected an amount, and that is not a correction already.
        [Fact]
        public void OnlyAnAnsweredUnpaidUncorrectedClaimCanBeCorrected()
        {
            DataTable claims = new DataTable("SeClaimMessage");
            claims.Columns.Add("SubmittedDate", typeof(DateTime));
            claims.Columns.Add("FKResponseDate", typeof(DateTime));
            claims.Columns.Add("ClaimAmountResult", typeof(decimal));
            claims.Columns.Add("OpusClaimAmountResult", typeof(decimal));
            claims.Columns.Add("CorrectionType", typeof(short));
            // The first row meets every condition and each later row breaks exactly one:
            // CorrectionType 1 marks a correction, a null FKResponseDate means no answer, and an
            // OpusClaimAmountResult of 0 means Opus expected nothing.
            claims.Rows.Add(new DateTime(2024, 3, 1), new DateTime(2024, 3, 4), 0m, 500m, (short)0);
            claims.Rows.Add(new DateTime(2024, 3, 1), new DateTime(2024, 3, 4), 0m, 500m, (short)1);
            claims.Rows.Add(new DateTime(2024, 3, 1), DBNull.Value, 0m, 500m, (short)0);
            claims.Rows.Add(new DateTime(2024, 3, 1), new DateTime(2024, 3, 4), 0m, 0m, (short)0);

            object list = FormatterServices.GetUninitializedObject(typeof(frmTVR2008List));
            GC.SuppressFinalize(list);
            MethodInfo canBeCorrected = typeof(frmTVR2008List).GetMethod("CanRowBeCorrected", BindingFlags.NonPublic | BindingFlags.Instance);

            // DefaultView has no sort or filter, so DefaultView[i] is the DataRowView of Rows[i],
            // which is the argument type the method is invoked with.
            bool[] result = new bool[claims.Rows.Count];
            for (int i = 0; i < result.Length; i++)
                result[i] = (bool)canBeCorrected.Invoke(list, new object[] { claims.DefaultView[i] });

            Assert.Equal(new[] { true, false, false, false }, result);
        }

        // On opening, the claim list warns of what is not sent yet: claims, pre-assessments, after-checks and county
        // statistics without a submitted date, and sent cases whose attachments got an error answer from FK.
        [Fact]
        public void UnsubmittedClaimsAreCountedByKind()
        {
            // The table and column names are the ones the counting reads from the two private data
            // sets planted below.
            DataSet claims = new DataSet();
            DataTable messages = claims.Tables.Add("SeClaimMessage");
            messages.Columns.Add("SubmittedDate", typeof(DateTime));
            messages.Columns.Add("PreAssessmentClaimStatus", typeof(short));
            messages.Columns.Add("ClaimType", typeof(short));
            messages.Columns.Add("FileItemStatus", typeof(int));
            // The three unsubmitted messages differ in PreAssessmentClaimStatus or ClaimType, so
            // each one lands in a different count: one claim, one pre-assessment and one
            // after-check.
            messages.Rows.Add(DBNull.Value, (short)0, (short)1, 0);
            messages.Rows.Add(DBNull.Value, (short)1, (short)1, 0);
            messages.Rows.Add(DBNull.Value, (short)0, (short)5, 0);
            // These two submitted messages differ only in FileItemStatus, and just one of them
            // adds to the file-error count of claims; a submitted date alone counts nothing.
            messages.Rows.Add(new DateTime(2024, 3, 1), (short)0, (short)1, 1);
            messages.Rows.Add(new DateTime(2024, 3, 1), (short)0, (short)1, 2);
            DataSet visits = new DataSet();
            DataTable visitRows = visits.Tables.Add("SeStatisticalVisit");
            visitRows.Columns.Add("Submitted", typeof(bool));
            // One statistical visit is not yet submitted and one is; only the first counts.
            visitRows.Rows.Add(false);
            visitRows.Rows.Add(true);

            object list = FormatterServices.GetUninitializedObject(typeof(frmTVR2008List));
            GC.SuppressFinalize(list);
            BindingFlags inner = BindingFlags.NonPublic | BindingFlags.Instance;
            typeof(frmTVR2008List).GetField("_dsClaimMessage", inner).SetValue(list, claims);
            typeof(frmTVR2008List).GetField("_dsStatisticalVisits", inner).SetValue(list, visits);
            // The method takes seven out parameters, and reflection writes their values back into
            // the argument array, so counts holds the results once Invoke returns; an array of
            // another length would make Invoke throw.
            object[] counts = new object[7];
            typeof(frmTVR2008List).GetMethod("GetAmountOfUnsubmittedClaims", inner).Invoke(list, counts);

            // pre-assessments, claims, statistics, after-checks, file errors of claims, pre-assessments, after-checks
            Assert.Equal(new object[] { 1, 1, 1, 1, 1, 0, 0 }, counts);
        }

        // The attachment column tells the number of files, when they were sent, an error answer from FK and whether the
        // files are locked (FileItemStatus and FileItemLockedState as 022's claim-list query gives them).
        [Fact]
        public void AttachmentCellTellsAnErrorAnswerAndWhetherTheFilesAreLocked()
        {
            // FileItemStatus is the column whose cell gets the composed attachment text; the other
            // three columns feed it.
            DataTable claims = new DataTable("SeClaimMessage");
            claims.Columns.Add("FileItemStatus", typeof(int));
            claims.Columns.Add("FileItemCount", typeof(int));
            claims.Columns.Add("FileSubmittedDate", typeof(DateTime));
            claims.Columns.Add("FileItemLockedState", typeof(int));
            claims.Rows.Add(1, 2, new DateTime(2024, 3, 1, 10, 5, 0), 2);
            claims.Rows.Add(2, 1, DBNull.Value, 1);
            claims.Rows.Add(3, 1, DBNull.Value, 2);
            // With its own BindingContext, the grid binds to the table and builds its columns and
            // rows without being placed on a form.
            var grid = new OPUS.UI.General.OpusDataGridView { BindingContext = new BindingContext(), DataSource = claims };

            object list = FormatterServices.GetUninitializedObject(typeof(frmTVR2008List));
            GC.SuppressFinalize(list);
            BindingFlags inner = BindingFlags.NonPublic | BindingFlags.Instance;
            typeof(frmTVR2008List).GetField("gridTVRRows", inner).SetValue(list, grid);
            MethodInfo format = typeof(frmTVR2008List).GetMethod("gridTVRRows_CellFormatting", inner);
            string[] texts = new string[claims.Rows.Count];
            for (int i = 0; i < texts.Length; i++)
            {
                // These event args stand in for what the grid raises for the FileItemStatus cell
                // of row i when it asks for a string; the handler puts its text in e.Value, which
                // is read back below.
                var e = new DataGridViewCellFormattingEventArgs(grid.Columns["FileItemStatus"].Index, i, claims.Rows[i]["FileItemStatus"], typeof(string), new DataGridViewCellStyle());
                format.Invoke(list, new object[] { grid, e });
                texts[i] = (string)e.Value;
            }

            // Text lines are joined with \n: first the file count, then the sent time, then the
            // lock status. Locked state 2 reads as marked done and state 1 as not marked.
            Assert.StartsWith("Antal filer: 2\nSkickad: 2024-03-01 10:05\nStatus: Klarmarkerade filer.", texts[0]);
            Assert.Contains("inte godkänts av FK", texts[0]);
            // Locked state 1 still allows sending files; state 2 no longer does, even without a
            // sent date.
            Assert.EndsWith("Status: Ej klarmarkerade filer.\nDet går fortfarande att skicka in filer för detta ärende.", texts[1]);
            Assert.EndsWith("Status: Klarmarkerade filer.\nDet går inte längre att skicka in filer för detta ärende.", texts[2]);
        }

        // An after-check marked finished (Treated 1) offers only "not finished", one taken back (Treated -1, as the
        // facade resets it) only "finished".
        [Fact]
        public void AfterCheckMenuOffersTheOtherMark()
        {
            DataTable claims = new DataTable("SeClaimMessage");
            claims.Columns.Add("Treated", typeof(short));
            claims.Rows.Add((short)1);
            claims.Rows.Add((short)-1);
            var grid = new OPUS.UI.General.OpusDataGridView { BindingContext = new BindingContext(), DataSource = claims };
            object list = FormatterServices.GetUninitializedObject(typeof(frmTVR2008List));
            GC.SuppressFinalize(list);
            BindingFlags inner = BindingFlags.NonPublic | BindingFlags.Instance;
            typeof(frmTVR2008List).GetField("gridTVRRows", inner).SetValue(list, grid);
            // The handler sets Enabled on these two items, which is read back after each opening;
            // the delete item is planted as well but not checked.
            var ready = new ToolStripMenuItem();
            var notReady = new ToolStripMenuItem();
            typeof(frmTVR2008List).GetField("mnuMarkAsReady", inner).SetValue(list, ready);
            typeof(frmTVR2008List).GetField("mnuMarkAsNotReady", inner).SetValue(list, notReady);
            typeof(frmTVR2008List).GetField("mnuDeleteAfterCheck", inner).SetValue(list, new ToolStripMenuItem());
            MethodInfo opening = typeof(frmTVR2008List).GetMethod("mnuAfterCheck_Opening", inner);

            bool[] offered = new bool[4];
            for (int i = 0; i < 2; i++)
            {
                // Exactly one row is selected before each opening, so the handler sees one Treated
                // value at a time.
                grid.ClearSelection();
                grid.Rows[i].Selected = true;
                opening.Invoke(list, new object[] { null, new System.ComponentModel.CancelEventArgs() });
                // Results go in pairs per row: the even index holds ready, the odd index not
                // ready.
                offered[2 * i] = ready.Enabled;
                offered[2 * i + 1] = notReady.Enabled;
            }

            Assert.Equal(new[] { false, true, true, false }, offered);
        }
    }
}
