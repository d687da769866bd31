using System;
using System.Data;
using System.Linq;
using System.Reflection;
using System.Runtime.Serialization;
using OPUS.Main;
using Xunit;

namespace OPUSMain.Tests
{
    public class HealthDeclarationTests
    {
        // The SFM cave update of a patient without a current health declaration (SfmHelper, after its two fetches) makes a new
        // one from the last locked declaration that is not invalid, a stored Invalid of NULL counting as valid: its fields and
        // notes are carried over, and a cave field ticked in it keeps the new declaration's Cave on, though SFM reports none.
        [Fact]
        public void NewDeclarationFromTheLockedOneKeepsItsCave()
        {
            DataSet current = HealthSet();
            DataSet locked = HealthSet();
            locked.Tables["Health"].Rows.Add(7, 5, new DateTime(2020, 3, 5), DBNull.Value, false, "Penicillin allergy");
            locked.Tables["HealthProp"].Rows.Add(7, 10, (short)1, true, "Rash");

            Type helperType = typeof(frmOPUS).Assembly.GetType("OPUS.Main.SfmHelper");
            // made as its constructor makes it, up to the fetcher's session (none here)
            object helper = FormatterServices.GetUninitializedObject(helperType);
            helperType.GetField("_objGlobal", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(helper, OPUS.Global.OpusGlobal.Instance());
            helperType.GetField("_externalCaveText", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(helper, "");
            helperType.GetField("_patientActorID", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(helper, 5);
            helperType.GetField("_lastCaveUpdateCompareDate", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(helper, DateTime.Now);
            helperType.GetField("_dsHealth", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(helper, current);
            helperType.GetField("_dsHealthLocked", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(helper, locked);
            helperType.GetMethod("CreateNew", BindingFlags.NonPublic | BindingFlags.Instance).Invoke(helper, null);

            DataRow made = current.Tables["Health"].Rows.Cast<DataRow>().Single();
            Assert.Equal("Penicillin allergy", made["Notes"]);
            Assert.Equal(true, made["Cave"]);
            DataRow allergy = current.Tables["HealthProp"].Select("HealthField_ID = 10").Single();
            Assert.Equal(new object[] { true, "Rash" }, new[] { allergy["PropValue"], allergy["PropNB"] });
        }

        // The tables of a patient's health fetch (SelectHealthFullByPatientID) as SfmHelper reads them; its fields: an
        // allergy (code 1) that sets the cave, and SFM's own cave field (code 1005).
        private static DataSet HealthSet()
        {
            var set = new DataSet();
            DataTable health = set.Tables.Add("Health");
            DataColumn id = health.Columns.Add("HealthID", typeof(int));
            id.AutoIncrement = true;
            id.AutoIncrementSeed = -1;
            id.AutoIncrementStep = -1;
            health.Columns.Add("Patient_ID", typeof(int));
            health.Columns.Add("RegDate", typeof(DateTime));
            health.Columns.Add("Invalid", typeof(bool));
            health.Columns.Add("Cave", typeof(bool));
            health.Columns.Add("Notes", typeof(string));
            foreach (string column in new[] { "MTNotes", "UseOfMedication", "Pregnant", "LastTreatment", "VisitCause", "GeneralPractitionerName" })
                health.Columns.Add(column, typeof(string));
            health.Columns.Add("Employee_ID", typeof(int));
            health.Columns.Add("User_ID", typeof(int));
            health.Columns.Add("ExternalCaveDate", typeof(DateTime));
            health.Columns.Add("MedicalTreatment", typeof(bool));
            health.Columns.Add("StateOfHealth", typeof(int));
            health.Columns.Add("GeneralPractitionerHPR", typeof(int));

            DataTable prop = set.Tables.Add("HealthProp");
            prop.Columns.Add("Health_ID", typeof(int));
            prop.Columns.Add("HealthField_ID", typeof(int));
            prop.Columns.Add("PropCode", typeof(short));
            prop.Columns.Add("PropValue", typeof(bool));
            prop.Columns.Add("PropNB", typeof(string));

            DataTable field = set.Tables.Add("HealthField");
            field.Columns.Add("HealthFieldID", typeof(int));
            field.Columns.Add("Code", typeof(int));
            field.Columns.Add("GenCave", typeof(bool));
            field.Columns.Add("InUse", typeof(bool));
            field.Rows.Add(10, 1, true, true);
            field.Rows.Add(11, 1005, false, true);

            DataTable medicines = set.Tables.Add("UseOfMedicament");
            medicines.Columns.Add("Health_ID", typeof(int));
            medicines.Columns.Add("Medicament_ID", typeof(int));
            medicines.Columns.Add("MedicamentName", typeof(string));
            medicines.Columns.Add("Notes", typeof(string));
            return set;
        }
    }
}
