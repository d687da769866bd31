using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.DataAccess.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.Main;
using OPUS.WebService;
using Xunit;

namespace UIMain.Tests
{
    // The Norwegian patient search's PRIVILIX button. The register is a host: its settings (PRIVILIX, service 14, for
    // the active business; the person service, 23, for the database) point at this machine. Its client (022's WCF
    // PersonServiceClient) opens no channel under Mono (a secure-session channel), so each register call ends there
    // with the call's own message.
    public class SearchPRIVILIXTests
    {
        private class Register : MainWebService
        {
            public bool PersonServiceRead;

            public override PermissionByOwnerDS GetBusinessPermissionList(int businessId)
            {
                return new PermissionByOwnerDS();
            }

            public override DataSet GetExternalServices()
            {
                var t = new DataTable("ExternalService");
                t.Columns.Add("Business_ID", typeof(int));
                t.Columns.Add("ServiceID", typeof(short));
                foreach (string c in "URL Username Password Active TestMode ButtonCaptions".Split(' '))
                    t.Columns.Add(c);
                t.Rows.Add(OpusGlobal.Instance().ActiveBusiness.ActorID, (short)14, "https://127.0.0.1:1/pr", "opus", "pw", "True", "False");
                t.Rows.Add(-1, (short)23, "https://127.0.0.1:1/ps", "opus", "pw", "True", "False");
                var ds = new DataSet();
                ds.Tables.Add(t);
                return ds;
            }

            public override DataSet GetExternalServices(ExternalServiceValidFor IsValidFor, int OwnerId)
            {
                PersonServiceRead = true;
                return GetExternalServices();
            }

            public override DataSet GetAnnouncementSettings(int BusinessID)
            {
                return new DataSet();
            }
        }

        // The search window as the main window opens it (Norway, behind the login; no search settings stored), the
        // window's boxes filled, then the PRIVILIX button clicked and what follows done: the message boxes shown.
        private static List<string> Search(out Register register, string firstName, string lastName, string ssnDate, string ssnNo, Action<SearchUI> then = null)
        {
            var g = OpusGlobal.Instance();
            OpusCountry country = g.App.Country;
            var shown = new List<string>();
            g.LoginInfo = new OPUS.General.LoginInfo { DatabaseName = "OPUS" };
            g.MainWebService = register = new Register();
            g.ActiveBusiness = new Business();
            g.App.Country = OpusCountry.Norway;
            OpusSetting.Reset();
            var settings = new DataSet();
            settings.Tables.Add("Setting").Columns.Add("SettingGroupCode", typeof(int));
            settings.Tables["Setting"].Columns.Add("SettingCode", typeof(int));
            SettingCache.SetCacheData("GetSettingList", settings);
            SettingCache.SetCacheData("GetRegSettingGroup0_2000_0", new DataSet { Tables = { "Setting" } });
            try
            {
                using (var closer = new Timer { Interval = 100 })
                {
                    closer.Tick += (s, e) =>
                    {
                        foreach (Form f in Application.OpenForms.Cast<Form>().ToArray())
                        {
                            var text = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance);
                            if (text != null) { shown.Add((string)text.GetValue(f)); f.Close(); }
                        }
                    };
                    closer.Start();
                    var ui = new SearchUI(ActorType.Patient, true, true, "", "", null, null);
                    ui.formSearch.txtFirstName2.Text = firstName;
                    ui.formSearch.txtLastName2.Text = lastName;
                    ui.formSearch.opusSSN2.txtSSNDay.Text = ssnDate;
                    ui.formSearch.opusSSN2.txtSSNMonth.Text = ssnDate;
                    ui.formSearch.opusSSN2.txtSSNYear.Text = ssnDate;
                    ui.formSearch.opusSSN2.txtSSNNo.Text = ssnNo;
                    typeof(Control).GetMethod("OnClick", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(ui.formSearch.cmdSearchPRIVILIX, new object[] { EventArgs.Empty });
                    then?.Invoke(ui);
                    ui.formSearch.Dispose();
                }
            }
            finally
            {
                OpusSetting.Reset();
                g.App.Country = country;
                g.MainWebService = null;
                g.LoginInfo = null;
            }
            return shown;
        }

        // A personal number in the window (01.01.01 12345) makes the button's search a lookup of that number at the
        // register client (its error is told as a row's), not a search by the names.
        [Fact]
        public void TheButtonLooksUpTheWindowsNumberAtTheRegister()
        {
            List<string> shown = Search(out Register register, "Kari", "Nordmann", "01", "12345");
            Assert.StartsWith("Error when reading this row:", shown.First());
        }

        // Names alone are searched at the register; an empty answer says that nothing was found in PRIVILIX.
        [Fact]
        public void AnEmptyAnswerToTheNamesSaysNothingWasFoundInPrivilix()
        {
            List<string> shown = Search(out Register register, "Kari", "Nordmann", "", "");
            Assert.Equal(2, shown.Count);
            Assert.StartsWith(Environment.NewLine, shown[0]);
            Assert.Equal(OPUS.UI.Main.Properties.Resources.frmSearch_NoPatientsFoundInPrivilix, shown[1]);
        }

        // A register person in the grid, double clicked, goes to the register (the person service) for the full
        // record the new card is made from, not to a patient of the database.
        [Fact]
        public void AChosenRegisterPersonIsFetchedForANewCard()
        {
            List<string> shown = Search(out Register register, "Kari", "Nordmann", "", "", ui =>
            {
                DataTable persons = ui.dsSearchResult.Tables["Patient"];
                DataRow kari = persons.NewRow();
                kari["FirstName"] = "Kari";
                kari["LastName"] = "Nordmann";
                kari["SSN"] = "01017012345";
                kari["Protected"] = false;
                kari["PRIVILIXSearch"] = true;
                persons.Rows.Add(kari);
                ui.formSearch.DisplayResultPatient(ui.dsSearchResult);
                typeof(Control).GetMethod("OnDoubleClick", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(ui.formSearch.gridSearch, new object[] { EventArgs.Empty });
            });
            Assert.True(register.PersonServiceRead);
            Assert.Equal(3, shown.Count);
            Assert.StartsWith(Environment.NewLine, shown[2]);
        }
    }
}
