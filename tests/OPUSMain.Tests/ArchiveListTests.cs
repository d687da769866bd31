using System;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Reflection;
using System.Runtime.Serialization;
using System.Windows.Forms;
using OPUS.BusinessLogic.Enums;
using OPUS.Data.Main;
using OPUS.DataAccess.Main;
using OPUS.Main;
using OPUS.UI.General;
using Xunit;

namespace OPUSMain.Tests
{
    public class ArchiveListTests
    {
        // The archive list's column boxes (phone, occupation, personal number, a patient's last examination/BW) choose the
        // columns its query reads:
        // frmArchiveList.GetSelectedColumns hands GetArchiveList the selection, and the fetcher turns it into columns.
        [Fact]
        public void TickedColumnsReachTheArchiveQuery()
        {
            var form = (frmArchiveList)FormatterServices.GetUninitializedObject(typeof(frmArchiveList));
            Tick(form, "chkSSN", false);
            Tick(form, "chkTel", true);
            Tick(form, "chkOccupation", true);
            Tick(form, "chkLastExamBW", true);
            var selection = (ArchiveListSelection)typeof(frmArchiveList).GetMethod("GetSelectedColumns", BindingFlags.NonPublic | BindingFlags.Instance)
                .Invoke(form, new object[] { ActorType.Patient });

            var fetcher = (MainFetcher)FormatterServices.GetUninitializedObject(typeof(MainFetcher));
            var columns = (string)typeof(MainFetcher).GetMethod("GetSQLSelectedColumns", BindingFlags.NonPublic | BindingFlags.Instance)
                .Invoke(fetcher, new object[] { selection });

            Assert.Equal(", P.Home, P.[Work], P.Profession, P.ExaminationDate, P.BWDate", columns);
        }

        // A double click on a chosen category, municipality or school takes it out of the archive list's selection, as its
        // "-" button does, with no error box. The form is made as its opener makes it, up to the session it stops at here
        // (the schools' fetch), then laid out.
        [Theory]
        [InlineData("lstPatientCat")]
        [InlineData("lstMunicipality")]
        [InlineData("lstSchool")]
        public void DoubleClickTakesTheChoiceOut(string list)
        {
            var form = (frmArchiveList)FormatterServices.GetUninitializedObject(typeof(frmArchiveList));
            Assert.Throws<TargetInvocationException>(() => typeof(frmArchiveList).GetConstructor(new[] { typeof(bool), typeof(Rectangle) }).Invoke(form, new object[] { false, Rectangle.Empty }));
            typeof(frmArchiveList).GetMethod("InitializeComponent", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(form, null);
            var box = (OpusListBox)typeof(frmArchiveList).GetField(list, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form);
            box.Items.Add("A choice");
            box.SelectedIndex = 0;
            Assert.Equal("", MenuOpenerTests.Dialogs(null, () => typeof(Control).GetMethod("OnDoubleClick", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(box, new object[] { EventArgs.Empty })));
            Assert.Empty(box.Items);
            form.Dispose();
        }

        // The printout copies the grid's visible columns: a box column prints "X" where ticked and nothing where not.
        [Fact]
        public void PrintoutCopyMarksTickedBoxes()
        {
            var patients = new DataTable("Patient");
            patients.Columns.Add("DisplayedName", typeof(string));
            patients.Columns.Add("SelfCaller", typeof(bool));
            patients.Rows.Add("Berg", true);
            patients.Rows.Add("Aas", false);
            using (var grid = new Infragistics.Win.UltraWinGrid.UltraGrid())
            {
                grid.DataSource = patients;
                var form = (frmArchiveList)FormatterServices.GetUninitializedObject(typeof(frmArchiveList));
                var copy = (DataTable)typeof(frmArchiveList).GetMethod("GetDatainUltraGrid", BindingFlags.NonPublic | BindingFlags.Instance)
                    .Invoke(form, new object[] { grid, "patient" });
                Assert.Equal(new object[] { "X", "" }, copy.Rows.Cast<DataRow>().Select(r => r[1]).ToArray());
            }
        }

        // A template of the communication menu goes to the patients selected in the result grid, also when the grid is
        // sorted otherwise than the search result: the communication screen is handed those patients.
        [Fact]
        public void CommunicationGoesToTheSelectedPatientsOfASortedGrid()
        {
            var form = (frmArchiveList)FormatterServices.GetUninitializedObject(typeof(frmArchiveList));
            Assert.Throws<TargetInvocationException>(() => typeof(frmArchiveList).GetConstructor(new[] { typeof(bool), typeof(Rectangle) }).Invoke(form, new object[] { false, Rectangle.Empty }));
            typeof(frmArchiveList).GetMethod("InitializeComponent", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(form, null);
            var result = new DataSet();
            DataTable patients = result.Tables.Add("Patient");
            patients.Columns.Add("ActorID", typeof(int));
            patients.Columns.Add("LastName", typeof(string));
            patients.Rows.Add(1, "Berg");
            patients.Rows.Add(2, "Aas");
            typeof(frmArchiveList).GetField("_dsSearchResult", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(form, result);
            typeof(frmArchiveList).GetField("_initGrid", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(form, true);
            var grid = (Infragistics.Win.UltraWinGrid.UltraGrid)typeof(frmArchiveList).GetField("gridList", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form);
            grid.DataSource = patients;
            grid.DisplayLayout.Bands[0].SortedColumns.Add("LastName", false);
            grid.Rows[0].Selected = true; // Aas

            DataSet handed = null;
            MenuOpenerTests.Dialogs(null, () => typeof(frmArchiveList).GetMethod("mnuCommunicationItem_Click", BindingFlags.NonPublic | BindingFlags.Instance)
                .Invoke(form, new object[] { new MenuItem { Tag = Guid.Empty.ToString() }, EventArgs.Empty }),
                screen => handed = (DataSet)screen.GetType().GetField("_dsSearchResult", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(screen));
            form.Dispose();
            Assert.Equal(new[] { 2 }, handed.Tables["Patient"].Rows.Cast<DataRow>().Select(r => (int)r["ActorID"]).ToArray());
        }

        private static void Tick(frmArchiveList form, string box, bool ticked)
        {
            typeof(frmArchiveList).GetField(box, BindingFlags.NonPublic | BindingFlags.Instance).SetValue(form, new OpusCheckBox { Checked = ticked });
        }
    }
}
