/*
 * Both tests build only the parts the record-text screen needs and inject them into private fields
 * by reflection. The picker test uses a RecordTextData whose constructor never ran, so only the
 * injected TreatmentCode table exists. The tab test joins a RecordTextUI, a GridHandler and a
 * TabControlHandler by hand through their private fields. A renamed field therefore fails at run
 * time, not at compile time.
 */
using System.Data;
using System.Linq;
using System.Reflection;
using System.Runtime.Serialization;
using System.Windows.Forms;
using OPUS.Main;
using OPUS.UI.Main;
using Xunit;

namespace UIMain.Tests
{
    public class RecordTextTests
    {
        // The record-text screen's group picker offers the codes of the chosen category: surface-related (29600) and
        // tooth-related (26400) ones in their lists; the rest goes to the ortho list for the Correct category and to the
        // other list for any other; a code of another category is not offered.
        [Theory]
        [InlineData(eTreatmentCodeType.Correct, "Brace", "")]
        [InlineData(eTreatmentCodeType.Treat, "", "Brace")]
        public void TheGroupPickerSortsTheCategorysCodes(eTreatmentCodeType category, string ortho, string other)
        {
            DataSet tables = new DataSet();
            DataTable codes = tables.Tables.Add("TreatmentCode");
            codes.Columns.Add("TreatmentCodeID", typeof(int));
            codes.Columns.Add("FullName", typeof(string));
            codes.Columns.Add("Type", typeof(int));
            // All three codes take the theory's category, so only where Brace lands changes
            // between the two cases.
            codes.Rows.Add(29600, "Filling", (int)category);
            codes.Rows.Add(26400, "Root canal", (int)category);
            codes.Rows.Add(30100, "Brace", (int)category);
            // General differs from both Correct and Treat, so in both cases Consultation is in
            // none of the four lists.
            codes.Rows.Add(31000, "Consultation", (int)eTreatmentCodeType.General);

            // Creating the object without its constructor leaves every field at its default, so
            // FillGroupWindow can read only the tables injected next.
            RecordTextData data = (RecordTextData)FormatterServices.GetUninitializedObject(typeof(RecordTextData));
            typeof(RecordTextData).GetField("_recordTextTables", BindingFlags.Instance | BindingFlags.NonPublic).SetValue(data, tables);
            using (frmGroups picker = new frmGroups())
            {
                data.FillGroupWindow(picker, category);

                // string.Join gives "" for an empty list, which is how the "" in InlineData
                // asserts that a list stays empty.
                Assert.Equal("Filling", string.Join(",", picker.SurfaceRelatedListBox.Items.Cast<TreatmentCodeItem>().Select(i => i.itemName)));
                Assert.Equal("Root canal", string.Join(",", picker.NonSurfaceRelatedListBox.Items.Cast<TreatmentCodeItem>().Select(i => i.itemName)));
                Assert.Equal(ortho, string.Join(",", picker.OrthoCategoryListBox.Items.Cast<TreatmentCodeItem>().Select(i => i.itemName)));
                Assert.Equal(other, string.Join(",", picker.OtherCategoryListBox.Items.Cast<TreatmentCodeItem>().Select(i => i.itemName)));
            }
        }

        // Choosing a tab of the record-text screen moves the one grid onto that page (the scheduling page here) with
        // the page's columns.
        [Fact]
        public void AChosenTabGetsTheGrid()
        {
            const BindingFlags Members = BindingFlags.Instance | BindingFlags.NonPublic;
            RecordTextUI ui = (RecordTextUI)FormatterServices.GetUninitializedObject(typeof(RecordTextUI));
            using (frmRecordText form = new frmRecordText(ui))
            {
                GridHandler grid = (GridHandler)FormatterServices.GetUninitializedObject(typeof(GridHandler));
                typeof(GridHandler).GetField("_recTextForm", Members).SetValue(grid, form);
                // The tab handler gets the grid handler that points at this form, so a tab change
                // can find the form's grid and move it.
                typeof(RecordTextUI).GetField("_myTabControl", Members).SetValue(ui, new TabControlHandler(grid, form.RecordTextTabControl));
                DataTable rows = new DataTable();
                // These are the column names the page layouts show or hide. They must be on the
                // grid's data source before the tab changes so band 0 has EventsView and Amount to
                // check.
                foreach (string column in new[] { "TreatmentCode_ID", "Text", "InternalCode", "ValidSurfacesView", "PrintOutText",
                    "ListName", "EventsView", "UseInSchedular", "Name", "Duration", "Amount" })
                    rows.Columns.Add(column);
                form.RecordTextGrid.UltraGrid.DataSource = rows;
                // The form is shown first so the tab change runs on a live form, as it does when a
                // user picks a tab.
                form.Show();

                form.RecordTextTabControl.SelectedIndex = 3;

                // Assert.Same checks that the grid's parent is that exact TabPage, so the one grid
                // was moved.
                Assert.Same(form.RecordTextTabControl.TabPages[3], form.RecordTextGrid.Parent);
                Assert.False(form.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["EventsView"].Hidden);
                Assert.True(form.RecordTextGrid.UltraGrid.DisplayLayout.Bands[0].Columns["Amount"].Hidden);
            }
        }
    }
}
