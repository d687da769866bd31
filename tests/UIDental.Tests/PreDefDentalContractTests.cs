/*
 * Drives two dental-contract dialogs directly. The picker test fills frmSelectFromCheckedListBox
 * with a diagnosis list and an already chosen set, changes the checks and reads the changed
 * DataSet back. The care-contract test creates frmDentalCareContract without its constructor and
 * sets its private fields through Set. It then reads the computed properties through Get.
 */
using System.Collections.Generic;
using System.Data;
using System.Reflection;
using System.Runtime.Serialization;
using System.Windows.Forms;
using OPUS.UI.Dental;
using Xunit;

namespace UIDental.Tests
{
    public class PreDefDentalContractTests
    {
        // A predefined contract's condition codes are chosen in frmSePreDefDentalContract's picker: the codes the
        // contract holds come checked; OK deletes the rows of unchecked codes and adds a row, under the contract's key,
        // for each newly checked one.
        [Fact]
        public void ThePickerDeletesUncheckedCodesAndAddsCheckedOnesUnderTheContract()
        {
            DataSet list = new DataSet();
            DataTable diagnosis = list.Tables.Add("Diagnosis");
            diagnosis.Columns.Add("DiagnosisID", typeof(int));
            diagnosis.Columns.Add("DiagnosisName", typeof(string));
            diagnosis.Rows.Add(1001, "1001");
            diagnosis.Rows.Add(1301, "1301");

            DataSet selected = new DataSet();
            DataTable chosen = selected.Tables.Add("SePreDefDentalContractDiagnosis");
            DataColumn key = chosen.Columns.Add("SePreDefDentalContractDiagnosisID", typeof(int));
            // The key counts down from -1: the row added here gets -1, and the row the picker adds
            // gets -2.
            key.AutoIncrement = true;
            key.AutoIncrementSeed = -1;
            key.AutoIncrementStep = -1;
            chosen.Columns.Add("SePreDefDentalContract_ID", typeof(int));
            chosen.Columns.Add("DiagnosisCode", typeof(string));
            chosen.Rows.Add(null, 7, "1001");
            // AcceptChanges marks the existing row Unchanged. Deleting it later therefore keeps it
            // in the table as Deleted, whereas an Added row would be removed outright.
            chosen.AcceptChanges();

            // The arguments name the list table with its id and display columns, then the selected
            // table, the contract key 7, the key column, and the code column in a different letter
            // case from DiagnosisCode.
            using (frmSelectFromCheckedListBox picker = new frmSelectFromCheckedListBox("Välj Tillståndskod", list, "Diagnosis",
                "DiagnosisID", "DiagnosisName", selected, "SePreDefDentalContractDiagnosis", 7, "SePreDefDentalContract_ID", "diagnosisCode"))
            {
                picker.Show();
                Assert.True(picker.chkLst.GetItemChecked(0));
                Assert.False(picker.chkLst.GetItemChecked(1));

                picker.chkLst.SetItemChecked(0, false);
                picker.chkLst.SetItemChecked(1, true);
                DataTable result = picker.ReturnSelected().Tables["SePreDefDentalContractDiagnosis"];

                // The old row stays at index 0, marked Deleted, and the new row is appended at
                // index 1.
                Assert.Equal(DataRowState.Deleted, result.Rows[0].RowState);
                Assert.Equal(DataRowState.Added, result.Rows[1].RowState);
                Assert.Equal("1301", result.Rows[1]["DiagnosisCode"]);
                Assert.Equal(7, result.Rows[1]["SePreDefDentalContract_ID"]);
            }
        }

        // The care-contract dialog hands 007's frmJrLinje the contract's ATB and STB amounts (the patient's, for the boxes
        // ticked) and the chosen contract's condition codes as the List(Of String) it casts them to.
        [Fact]
        public void TheCareContractDialogGivesThePatientsAmountsAndTheCodesAsStrings()
        {
            DataSet fk = new DataSet();
            DataTable actor = fk.Tables.Add("SeFKPatientActor");
            actor.Columns.Add("Amount1", typeof(decimal));
            actor.Columns.Add("Amount2", typeof(decimal));
            actor.Columns.Add("StbAmountAvailable", typeof(decimal));
            actor.Rows.Add(300m, 600m, 2500m);
            DataSet contracts = new DataSet();
            DataTable contract = contracts.Tables.Add("SePreDefDentalContract");
            contract.Columns.Add("SePreDefDentalContractID", typeof(int));
            contract.Columns.Add("Name", typeof(string));
            contract.Rows.Add(7, "Parod");
            DataTable codes = contracts.Tables.Add("SePreDefDentalContractDiagnosis");
            codes.Columns.Add("SePreDefDentalContract_ID", typeof(int));
            codes.Columns.Add("DiagnosisCode", typeof(string));
            codes.Rows.Add(7, "1301");

            // GetUninitializedObject skips the constructor, so no designer controls exist. Every
            // field the properties read must be set by hand.
            object form = FormatterServices.GetUninitializedObject(typeof(frmDentalCareContract));
            ComboBox cbo = new ComboBox { BindingContext = new BindingContext(), ValueMember = "SePreDefDentalContractID", DataSource = contract };
            Set(form, "cboContract", cbo);
            Set(form, "chkATB1", new CheckBox { Checked = true });
            Set(form, "chkATB2", new CheckBox());
            Set(form, "chkSTB", new CheckBox { Checked = true });
            Set(form, "_dsContract", contracts);
            Set(form, "_fkPatient", new OPUS.Data.Dental.SeFKPatient(fk));

            // ATB1's box is ticked, so it gives Amount1, 300. ATB2's box is not ticked, so it
            // gives 0, not 600. STB is ticked and gives StbAmountAvailable, 2500.
            Assert.Equal(300m, Get(form, "ATB1"));
            Assert.Equal(0m, Get(form, "ATB2"));
            Assert.Equal(2500m, Get(form, "STB"));
            // The codes are the diagnosis rows whose contract id equals the combo box's selected
            // value, 7.
            Assert.Equal(new List<string> { "1301" }, (List<string>)Get(form, "Diagnosis"));
            cbo.Dispose();
        }

        private static void Set(object form, string field, object value)
        {
            // If a private field is renamed, GetField returns null and the test fails with
            // NullReferenceException.
            typeof(frmDentalCareContract).GetField(field, BindingFlags.NonPublic | BindingFlags.Instance).SetValue(form, value);
        }

        private static object Get(object form, string property)
        {
            // GetProperty without binding flags finds only public properties.
            return typeof(frmDentalCareContract).GetProperty(property).GetValue(form);
        }
    }
}
