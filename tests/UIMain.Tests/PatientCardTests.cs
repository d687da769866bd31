using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Linq;
using System.Reflection;
using System.Runtime.Serialization;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.WebService;
using Xunit;

namespace UIMain.Tests
{
    public class PatientCardTests
    {
        // The guardian's role caption on the card: the parental-responsibility text of the code with its first letter
        // upper case; code 6 has a role text of its own; no role or an unknown code gives no caption.
        [Fact]
        public void GuardianRoleCaptionsFollowTheResponsibilityCodes()
        {
            string father = PatientUIBase.GetStringParentalResponsibilityType(3);
            Assert.NotEqual("", father);
            Assert.Equal(char.ToUpper(father[0]) + father.Substring(1), PatientUIBase.GetStringParentRole(3));
            Assert.NotEqual(PatientUIBase.GetStringParentalResponsibilityType(6), PatientUIBase.GetStringParentRole(6));
            Assert.NotEqual("", PatientUIBase.GetStringParentRole(6));
            Assert.Equal("", PatientUIBase.GetStringParentRole(null));
            Assert.Equal("", PatientUIBase.GetStringParentRole(9));
        }

        // The card's provider and Protected box: a change reaches the card's own events (PatientUIBase writes them to
        // the patient's row) and shows no error.
        [Fact]
        public void TheProviderAndProtectedBoxReachTheCardsEvents()
        {
            using (var card = new frmPatientBase())
            {
                var raised = new List<string>();
                card.EmployeeText_Changed += (s, e) => raised.Add("provider");
                card.ProtectedBox_Click += (s, e) => raised.Add("protected");
                bool errorShown = false;
                using (Timer timer = new Timer { Interval = 50 })
                {
                    timer.Tick += delegate
                    {
                        foreach (Form form in Application.OpenForms)
                        {
                            if (form != card && form.Visible)
                            {
                                errorShown = true;
                                form.Close();
                                return;
                            }
                        }
                    };
                    timer.Start();
                    card.cboEmployee.Items.AddRange(new object[] { "A", "B" });
                    card.cboEmployee.SelectedIndex = 1;
                    typeof(Control).GetMethod("OnClick", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(card.chkProtected, new object[] { EventArgs.Empty });
                }
                Assert.False(errorShown);
                Assert.Equal(new[] { "provider", "protected" }, raised);
            }
        }

        private const BindingFlags Members = BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public;

        // The patient card as PatientUIBase makes it (its form, then InitActor joining the form's events), without the
        // lists the form's constructor reads from the server (counties, STB groups), on one patient's row.
        private static PatientUIBase Card(out DataRow patient)
        {
            var form = (frmPatient)FormatterServices.GetUninitializedObject(typeof(frmPatient));
            typeof(frmPatientBase).GetConstructor(Type.EmptyTypes).Invoke(form, null);
            typeof(frmPatient).GetMethod("InitializeComponent", Members).Invoke(form, null);
            typeof(frmPatient).GetMethod("FillCboCareModel", Members).Invoke(form, null);
            var card = (PatientUIBase)FormatterServices.GetUninitializedObject(typeof(PatientUIBase));
            typeof(BaseUI).GetConstructor(Members, null, Type.EmptyTypes, null).Invoke(card, null);
            card.frmPatient = form;
            var employee = (EmployeeHandler)FormatterServices.GetUninitializedObject(typeof(EmployeeHandler));
            employee.Orthodontist = false;
            OpusGlobal.Instance().ActiveEmployeeHandler = employee;
            typeof(MainActorBaseUI).GetMethod("InitActor", Members).Invoke(card, null);
            OpusGlobal.Instance().ActiveEmployeeHandler = null;

            var data = new DataSet();
            DataTable table = data.Tables.Add("Patient");
            var row = new Dictionary<string, object> { { "ActorID", 7 }, { "County_ID", 5 }, { "ConsentToMarketing", false },
                { "SpecialDisease", false }, { "SubscriptionID", 31 }, { "FreePrescriptionCardNo", "F1" }, { "FreePrescriptionCardDate", new DateTime(2024, 1, 2) },
                { "PatientClass", (byte)2 }, { "CountryCode", "SE" }, { "HealthGroup", "A" }, { "School_ID", 4 }, { "Class", "3B" },
                { "FreePrescriptionCardDateEnd", new DateTime(2025, 1, 1) }, { "GreenCard", "G" }, { "CertificateNr", "" }, { "PreliminaryAssessmentNr", "P9" },
                { "SpecialCondition", "S03" }, { "LastSubscriptionRisk", (short)1 }, { "PostalCode", "11122" }, { "BirthDate", new DateTime(1990, 5, 6) },
                { "HasSamordNumber", false }, { "CareModel", DBNull.Value }, { "STBPatientGroup_ID", 2 }, { "NotSendToSkaPa", false } };
            foreach (KeyValuePair<string, object> column in row)
                table.Columns.Add(column.Key, column.Value == DBNull.Value ? typeof(string) : column.Value.GetType());
            patient = table.Rows.Add(row.Values.ToArray());
            data.AcceptChanges();
            card.dsActor = data;
            card.bmActor = form.BindingContext[data, "Patient"];
            return card;
        }

        // Runs act with a timer that closes each window opening over the card; gives the texts they showed.
        private static List<string> Shown(Action act)
        {
            var shown = new List<string>();
            using (Timer timer = new Timer { Interval = 50 })
            {
                timer.Tick += delegate
                {
                    foreach (Form form in Application.OpenForms.Cast<Form>().Where(f => f.Visible).ToList())
                    {
                        FieldInfo text = form.GetType().GetFields(Members).FirstOrDefault(f => f.FieldType == typeof(string) && f.Name.Contains("text"));
                        shown.Add(form.GetType().Name + " " + text?.GetValue(form));
                        form.Close();
                    }
                };
                timer.Start();
                act();
            }
            return shown;
        }

        private static void Leave(Control control)
        {
            typeof(Control).GetMethod("OnLeave", Members).Invoke(control, new object[] { EventArgs.Empty });
        }

        // The card's own fields (frmPatient's): a care model chosen, the SkaPa box ticked and the free card's number left
        // reach the patient's row, and the card is changed, with no error shown.
        [Fact]
        public void TheCardsOwnFieldsReachThePatientsRow()
        {
            PatientUIBase card = Card(out DataRow patient);
            using (card.frmPatient)
            {
                List<string> shown = Shown(() =>
                {
                    card.frmPatient.cboCareModel.SelectedIndex = 3;
                    card.frmPatient.chkNotInSkaPa.Checked = true;
                    card.frmPatient.txtFreeCard.Text = "F2";
                    Leave(card.frmPatient.txtFreeCard);
                });
                Assert.Empty(shown);
                Assert.Equal(card.frmPatient.cboCareModel.Items[3], patient["CareModel"]);
                Assert.Equal(true, patient["NotSendToSkaPa"]);
                Assert.Equal("F2", patient["FreePrescriptionCardNo"]);
                Assert.True(card.dirty);
            }
        }

        // A certificate number that the patient's county checks against its pattern is refused when it does not fit
        // (the user is told, the row keeps its number), taken when it does.
        [Fact]
        public void TheCountysPatternRefusesACertificateNumber()
        {
            PatientUIBase card = Card(out DataRow patient);
            using (card.frmPatient)
            {
                var setting = new DataTable();
                foreach (string column in new[] { "CheckCertificateNr", "DemandCertificateNr", "DemandSpecialCondition" })
                    setting.Columns.Add(column, typeof(bool));
                setting.Columns.Add("RegExCertificateNr");
                var county = new CountySettings(5) { SettingRow = setting.Rows.Add(true, false, false, @"^\d{6}$") };
                typeof(PatientUIBase).GetField("_countySettings", Members).SetValue(card, county);

                card.frmPatient.txtCertificateNr.Text = "12AB";
                List<string> shown = Shown(() => Leave(card.frmPatient.txtCertificateNr));
                Assert.Contains("frmPatient_CertificateNrNotValid", Assert.Single(shown));
                Assert.Equal("", patient["CertificateNr"]);
                Assert.Equal("", card.frmPatient.txtCertificateNr.Text);

                card.frmPatient.txtCertificateNr.Text = "123456";
                Assert.Empty(Shown(() => Leave(card.frmPatient.txtCertificateNr)));
                Assert.Equal("123456", patient["CertificateNr"]);
            }
        }

        // The data call a Swedish save makes: the web service hands the row to PatientModifier, whose command is kept.
        private class SwedishSave : MainWebService
        {
            public string Procedure;
            public SqlParameter[] Sent;

            public override bool UpdatePatientSe(int actorID, DataRow patient)
            {
                var save = new Capture();
                save.UpdatePatientSe(actorID, patient);
                Procedure = save.Procedure;
                Sent = save.Sent;
                return true;
            }

            private class Capture : OPUS.DataAccess.Main.PatientModifier
            {
                public string Procedure;
                public SqlParameter[] Sent;

                protected override int SaveData()
                {
                    Procedure = CmdType == CommandType.StoredProcedure ? UpdateString : null;
                    Sent = updateParams;
                    return 1;
                }
            }
        }

        // On the Swedish build the card's save sends UpdatePatientSe the patient's row (the Swedish columns the common
        // save leaves out, a changed SkaPa box among them), with the patient's id.
        [Fact]
        public void TheSwedishSaveSendsUpdatePatientSeTheRowsValues()
        {
            OpusGlobal glob = OpusGlobal.Instance();
            OpusCountry country = glob.App.Country;
            glob.LoginInfo = new LoginInfo { DatabaseName = "OPUS" };
            var service = new SwedishSave();
            glob.MainWebService = service;
            glob.App.Country = OpusCountry.Sweden;
            try
            {
                PatientUIBase card = Card(out DataRow patient);
                using (card.frmPatient)
                {
                    Shown(() => card.frmPatient.chkNotInSkaPa.Checked = true);
                    typeof(PatientUIBase).GetMethod("SaveCountrySpecificData", Members).Invoke(card, new object[] { 7 });
                    Assert.Equal("UpdatePatientSe", service.Procedure);
                    Assert.Equal(22, service.Sent.Length);
                    Assert.All(service.Sent, p => Assert.Equal(p.ParameterName == "@ActorID" ? 7 : patient[p.ParameterName.Substring(1)], p.Value));
                    Assert.Equal(true, service.Sent.Single(p => p.ParameterName == "@NotSendToSkaPa").Value);
                }
            }
            finally
            {
                glob.App.Country = country;
                glob.MainWebService = null;
                glob.LoginInfo = null;
            }
        }
    }
}
