using System.Data;
using System.Reflection;
using System.Windows.Forms;
using OPUS.UI.Main;
using Xunit;

namespace UIMain.Tests
{
    public class PatientCardRegisterTests
    {
        // The card's Invoicing reference button: the dialog's number is the date part, the customer number and the
        // modulus 10 check digit (KID); OCR puts the length digit before the check digit.
        [Fact]
        public void TheReferenceNumberCarriesItsCheckDigit()
        {
            using (var dialog = new frmInvoicingReferenceNumber("240307", "00001234"))
            {
                dialog.GetType().GetMethod("cmdOK_Click", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(dialog, new object[] { null, null });
                Assert.Equal("240307000012343", dialog._refNo);
                Assert.Equal(DialogResult.OK, dialog.DialogResult);
            }
            Assert.Equal("2403070000123465", frmInvoicingReferenceNumber.MakeRefNo("24030700001234", true));
        }

        // The register update takes the guardians the parental responsibility names: both parents when joint, the
        // father (or co-mother) or the mother alone; unknown responsibility falls back to both parents.
        [Fact]
        public void TheResponsibleGuardiansFollowTheRegistersCode()
        {
            var patient = new DataTable();
            patient.Columns.Add("ParentalResponsibilityType", typeof(int));
            patient.Columns.Add("FatherNIN");
            patient.Columns.Add("MotherNIN");
            DataRow row = patient.Rows.Add(1, "01017012345", "02027254321");
            Assert.True(PersonService.IsParentalResponsibilityKnown(row));
            Assert.Equal(new[] { "01017012345", "02027254321" }, PersonService.GetResponsibleGuardianNINs(row));
            row["ParentalResponsibilityType"] = 4;
            Assert.Equal(new[] { "02027254321" }, PersonService.GetResponsibleGuardianNINs(row));
            row["ParentalResponsibilityType"] = 5;
            Assert.Equal(new[] { "01017012345" }, PersonService.GetResponsibleGuardianNINs(row));
            row["ParentalResponsibilityType"] = 2;
            Assert.False(PersonService.IsParentalResponsibilityKnown(row));
            row["MotherNIN"] = "";
            Assert.Equal(new[] { "01017012345" }, PersonService.GetParentNINs(row));
        }

        // The adult guardianship view: a guardian slot held by the patient's adult guardian is captioned so; cleared,
        // the slot gets back the caption of its parent role.
        [Fact]
        public void AnAdultGuardiansSlotIsCaptionedAndRestored()
        {
            using (var card = new frmPatientBase())
            {
                card.SetGuardianRoleCaptions(3, null);
                string father = card.opusLabel5.Text;
                Assert.Equal(PatientUIBase.GetStringParentRole(3) + ":", father);
                card.SetOmsorgspersonerCaptions(true, false);
                Assert.NotEqual(father, card.opusLabel5.Text);
                card.SetOmsorgspersonerCaptions(false, false);
                Assert.Equal(father, card.opusLabel5.Text);
            }
        }
    }
}
