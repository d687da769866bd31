/*
 * Builds the three tables HealthHelper reads into one DataSet. These are Health, HealthField, and
 * HealthProp, which is linked to the fields by HealthField_ID. The test then checks the text that
 * WriteCurrentHealthDeclarationToString produces from them.
 */
using System;
using System.Data;
using OPUS.UI.Dental.Health;
using Xunit;

namespace UIDental.Tests
{
    public class HealthDeclarationTests
    {
        // The declaration's text (HealthHelper, e.g. for the journal) lists the ticked questions under their group by the
        // field's HealthFieldType (0 disorders, 1 general, 2 allergies, 3 mouth and teeth), each note below its field,
        // leaves unticked questions and empty groups out, and adds the state of health.
        [Fact]
        public void TickedQuestionsAreListedUnderTheirGroupWithTheirNotes()
        {
            DataSet ds = new DataSet();
            DataTable health = ds.Tables.Add("Health");
            foreach (string c in new[] { "Pregnant", "LastTreatment", "Notes", "VisitCause", "MTNotes" })
                health.Columns.Add(c, typeof(string));
            health.Columns.Add("StateOfHealth", typeof(short));
            health.Columns.Add("MedicalTreatment", typeof(bool));
            health.Columns.Add("Employee_ID", typeof(int));
            // One Health row with empty texts, no medical treatment, no employee and a state of
            // health of 1. The expected text shows that state as the good-label key.
            health.Rows.Add("", "", "", "", "", (short)1, false, DBNull.Value);

            DataTable field = ds.Tables.Add("HealthField");
            field.Columns.Add("HealthFieldID", typeof(int));
            field.Columns.Add("FieldName", typeof(string));
            field.Columns.Add("HealthFieldType", typeof(short));
            field.Rows.Add(1, "Diabetes", (short)1);
            field.Rows.Add(2, "Penicillin", (short)2);
            field.Rows.Add(3, "Bruxism", (short)3);
            field.Rows.Add(4, "Vision disorder", (short)0);

            DataTable prop = ds.Tables.Add("HealthProp");
            prop.Columns.Add("HealthField_ID", typeof(int));
            prop.Columns.Add("PropValue", typeof(bool));
            prop.Columns.Add("PropNB", typeof(string));
            prop.Rows.Add(1, true, "type 2");
            prop.Rows.Add(2, true, DBNull.Value);
            // Field 3 has a note but is not ticked. Field 4, the only disorder, is also not
            // ticked. So neither the note nor the disorders heading may appear.
            prop.Rows.Add(3, false, "not ticked");
            prop.Rows.Add(4, false, DBNull.Value);

            string text = new HealthHelper().WriteCurrentHealthDeclarationToString(ds);
            // Environment.NewLine is used to match line breaks the way the produced text writes
            // them.
            string nl = Environment.NewLine;

            // Headings and labels come out as resource keys such as frmHealth_grpGeneral_Text, so
            // the assertions match on keys, not on translated text.
            Assert.Contains("frmHealth_grpGeneral_Text:" + nl + "Diabetes" + nl + "  Note: type 2" + nl, text);
            Assert.Contains("frmHealth_grpAllergy_Text:" + nl + "Penicillin" + nl, text);
            Assert.DoesNotContain("Bruxism", text);
            Assert.DoesNotContain("frmHealth_grpMouthTeeth_Text", text);
            Assert.DoesNotContain("frmHealth_grpDiv_Text", text);
            Assert.Contains("frmHealth_grpVurdering_Text: frmHealth_chkGood_Text", text);
        }
    }
}
