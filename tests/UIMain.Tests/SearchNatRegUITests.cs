/*
 * Tests SearchNatRegUI from two sides: how the advanced view's boxes become its condition and sort
 * lists, and how choosing a grid row in select mode gives back the chosen actor. The private
 * members PrepareSearchCriteriaActor and _natregSearchResult are reached by reflection, so
 * renaming them breaks these tests only at run time.
 */
using System;
using System.Data;
using System.Linq;
using System.Reflection;
using OPUS.Data.Main;
using OPUS.UI.Main;
using Xunit;

namespace UIMain.Tests
{
    public class SearchNatRegUITests
    {
        // The national-register search: each filled box of the advanced view becomes a prefix match on the register,
        // empty boxes none, and the order is last name, first name, SSN.
        [Fact]
        public void FilledBoxesBecomePrefixMatchesOnTheRegister()
        {
            var ui = new SearchNatRegUI(ActorType.Patient, false, true);
            ui.formSearch.AdvancedView = true;
            ui.formSearch.txtLastName.Text = "Ber";
            ui.formSearch.txtPostalCode.Text = "10";
            // PrepareSearchCriteriaActor is private, so it is invoked by reflection; it fills
            // arrCondition and arrOrderBy, which the checks below read.
            typeof(SearchNatRegUI).GetMethod("PrepareSearchCriteriaActor", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(ui, null);

            // Each Condition is rendered to its SQL text and trimmed; the empty boxes add nothing,
            // which leaves two entries, with last name before postal code.
            string[] where = ui.arrCondition.Cast<Condition>().Select(SQLStringBuilder.GetConditionString).Select(s => s.Trim()).ToArray();
            Assert.Equal(2, where.Length);
            Assert.Contains("LastName", where[0]);
            Assert.Contains("LIKE 'Ber%'", where[0]);
            Assert.Contains("LIKE '10%'", where[1]);
            Assert.Equal(new[] { "LastName", "FirstName", "SSN" }, ui.arrOrderBy.Cast<OrderBy>().Select(o => o.Field).ToArray());
            Assert.All(ui.arrOrderBy.Cast<OrderBy>(), o => Assert.Equal(OrderByType.Asc, o.Sort));
        }

        // Choosing a hit in select mode hands the chosen row's actor back to the caller.
        [Fact]
        public void ChoosingAHitReturnsItsActor()
        {
            var hits = new DataTable("NatReg");
            hits.Columns.Add("ActorID", typeof(int));
            foreach (string c in "EmployeeNo CustomerNo LastName FirstName SSN FamilySSN Work Home Fax Mobile Address1 Address2 PostalCode City BirthDate DisplayedPersonalNo EmployeeDisplayedName Protected".Split(' '))
                hits.Columns.Add(c);
            // Values fill ActorID and then the text columns in order (EmployeeNo, CustomerNo,
            // LastName, FirstName); the remaining columns stay null.
            hits.Rows.Add(41, "", "", "Berg", "Anna");
            hits.Rows.Add(42, "", "", "Berg", "Bo");
            var ds = new DataSet();
            ds.Tables.Add(hits);

            var ui = new SearchNatRegUI(ActorType.Patient);
            ui.formSearch.DisplayResultPatient(ds);
            // Column 3 of row 1 is the second hit, Bo with ActorID 42, so the result must carry 42
            // and not 41.
            ui.formSearch.gridSearch.CurrentCell = ui.formSearch.gridSearch[3, 1];
            // Setting the choose button's Tag to "1" is how this test puts the window in select
            // mode before Choose_Click runs.
            ui.formSearch.cmdChoose.Tag = "1";
            ui.Choose_Click(null, EventArgs.Empty);

            var result = (OPUS.Global.NatRegSearchResult)typeof(SearchNatRegUI).GetField("_natregSearchResult", BindingFlags.Instance | BindingFlags.NonPublic).GetValue(ui);
            Assert.Equal(42, result.CustomerID);
        }
    }
}
