using System.Data;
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
            key.AutoIncrement = true;
            key.AutoIncrementSeed = -1;
            key.AutoIncrementStep = -1;
            chosen.Columns.Add("SePreDefDentalContract_ID", typeof(int));
            chosen.Columns.Add("DiagnosisCode", typeof(string));
            chosen.Rows.Add(null, 7, "1001");
            chosen.AcceptChanges();

            using (frmSelectFromCheckedListBox picker = new frmSelectFromCheckedListBox("Välj Tillståndskod", list, "Diagnosis",
                "DiagnosisID", "DiagnosisName", selected, "SePreDefDentalContractDiagnosis", 7, "SePreDefDentalContract_ID", "diagnosisCode"))
            {
                picker.Show();
                Assert.True(picker.chkLst.GetItemChecked(0));
                Assert.False(picker.chkLst.GetItemChecked(1));

                picker.chkLst.SetItemChecked(0, false);
                picker.chkLst.SetItemChecked(1, true);
                DataTable result = picker.ReturnSelected().Tables["SePreDefDentalContractDiagnosis"];

                Assert.Equal(DataRowState.Deleted, result.Rows[0].RowState);
                Assert.Equal(DataRowState.Added, result.Rows[1].RowState);
                Assert.Equal("1301", result.Rows[1]["DiagnosisCode"]);
                Assert.Equal(7, result.Rows[1]["SePreDefDentalContract_ID"]);
            }
        }
    }
}
