using System;
using System.Linq;
using System.Reflection;
using System.Text;
using System.Windows.Forms;
using OPUS.Main;
using Xunit;

namespace OPUSMain.Tests
{
    public class MenuOpenerTests
    {
        // Behind the login (frmOPUS made as program.MainWindow.cs makes it), one item of each top menu is clicked: it
        // reaches its opener, whose screen or service stops at the login check (no SQL Server here) or opens.
        [Theory]
        [InlineData("mnuAppointmentBook1", "You are not logged in.")]   // File > Appointment book: 055's book
        [InlineData("mnuToday", "You are not logged in.")]              // Archive > Today: 055's day list
        [InlineData("mnuTurnoverSurvey", "OpenTurnoverSurvey")]         // Accounting > Turnover survey
        [InlineData("mnuMunicipalityTypeSupport", "frmMunicipalityTypeSupport_Load")] // Accounting > Municipality type support: 018's window
        [InlineData("mnuSkjemaTandbhdl14", "SkrivNoTrygdSkjema14")]     // Print > insurance form 2014
        [InlineData("mnuAppointments", "OpenAppointments")]             // Patient > Appointments
        [InlineData("mnuArchiveList", "OpenArchiveList")]               // Reports > Archive listing
        [InlineData("mnuPivotReports", "You are not logged in.")]       // Reports > Pivot reports: 032's window
        [InlineData("mnuPopulationRegister", "You are not logged in.")] // Tools > Import > Population register: 032's import
        [InlineData("mnuAutomaticRecall", "OpenArchiveList")]           // Tools > Automatic recall
        [InlineData("mnuAlveniaTreatmentGroups", "frm_BehGrupper")]     // ALVENIA > Treatment groups
        [InlineData("mnuFKTVR2008List", "OpenTVR2008List")]             // Accounting > FK send/receive: 018's claim list
        [InlineData("mnuDentalCareContract2008list", "frmSubscription2008List_Load")] // Accounting > FK care contracts: the list opens
        [InlineData("mnuAbout", "frmAbout")]                            // Help > About: 038's about box
        [InlineData("mnuSFMEnterprisePortal", "OpenSfmPortal")]         // Tools > Options > SFM > Enterprise portal: the SFM login
        [InlineData("mnuPatientWaitingList", "OpenWaitingList")]        // Patient > Waiting list: the patient's waiting list
        [InlineData("mnuRecallData", "OpenRecall")]                     // Patient > Recall data: 055's recalls
        [InlineData("mnuIcelandInjuryCertificate", "PrintIcelandForm")] // Print > Iceland Sick Forms: the form for the patient
        [InlineData("mnuChildAllowanceReport", "OpenChildAllowanceReport")] // Reports > Child allowance report: 055's report
        [InlineData("mnuSMSSetting", "OpenSMSSetting")]                 // Options > Active provider > SMS settings: 032's dialog
        [InlineData("mnuPaymentTerms", "You are not logged in.")]       // Options > Active provider > Payment terms: the business card
        [InlineData("mnuActiveCompanyInfo", "You are not logged in.")]  // Options > Active enterprise > Enterprise info: the business card
        [InlineData("mnuPaymentTerminal", "OpenSetupWorkstationPaymentTerminal")] // Options > This workstation > Payment terminal
        [InlineData("mnuReprintReconciliation", "OpenReprintReconciliation")] // Accounting > Reprint reconciliation: 032's reprint
        [InlineData("mnuReconciliation", "ReconciliationForm")]         // Accounting > Reconciliation: 052's day-end reconciliation
        [InlineData("mnuInitialBalance", "OpenInitialBalance")]         // Accounting > Initial balance: 018's UIDental, 007's Balanse
        [InlineData("mnuInitialComp2008", "OpenInitialBalance")]        // Accounting > Initial high cost 2008
        [InlineData("mnuTreatmentPeriodTVR2008", "OpenInitialBalance")] // Accounting > Start of compensation period 2008
        [InlineData("mnuPredefinedRecordTexts", "You are not logged in.")] // Options - all providers > Predefined record texts: 032's screen
        [InlineData("mnuPredefinedMacros", "frmMacro")]                 // Options - all providers > Predefined macros: 032's macros
        [InlineData("mnuExternalServicesThisProvider", "mnuExternalServicesThisProvider_Click")] // Options > Active provider > External services: 032's window
        [InlineData("mnuExternalServicesDatabase", "mnuExternalServicesDatabase_Click")] // Options > All providers > External services
        [InlineData("mnuExternalServicesBusiness", "OpenExternalService")] // ALVENIA > External services
        [InlineData("mnuDentalRecord2", "OpenDentalRecord")]            // Print > Dental record: the record opened for printing
        [InlineData("mnuPersDataActPrOut", "PrintPersonalDataActPrintOut")] // Print > Personal Data Act printout: the patient's data
        [InlineData("mnuDentiGroup1", "OpenToolsExportDentiGroup")]     // Tools > Export > DentiGroup: 007's Service.ExportDG
        [InlineData("mnuServiceFunctions", "frmServiceFunctions")]        // Tools > Service functions
        [InlineData("mnuAuthorizationAssignment", "frmAuthorizationAssignment")] // Tools > Authorization assignment: 032's window
        [InlineData("mnuInfoChannel", "frmInfoChannel")]                // Help > Info channel
        [InlineData("mnuTreatmentPeriod", "OpenInitialBalance")]        // Accounting > Treatment period start date
        [InlineData("mnuNSBClaim", "OpenDentalRecord")]                 // Print > NSB claim: the record opened for printing
        [InlineData("mnuSamleregningTrygdekontor", "Service.IniAudit")] // Print > collective claim IA 05-06.18: the classic service's audit start, at its connection
        public void MenuItemReachesItsOpener(string item, string reached)
        {
            using (var main = new frmOPUS(new string[0]))
            {
                main.Show();
                Assert.Contains(reached, Click(main, item));
            }
        }

        // The FK screens that 007's record lines and 032 open through OpusGlobal reach 018's openers through the main window
        // (the care contract stops at the active business: not logged in).
        [Theory]
        [InlineData("frmCertificate", "frmCertificate ")]
        [InlineData("frmCertificateList", "frmCertificateList ")]
        [InlineData("frmSeTVR2008Conditions", "frmSeTVR2008Conditions ")]
        [InlineData("frmSeTVR2008ToothPosition", "frmSeTVR2008ToothPosition ")]
        [InlineData("frmDentalCareContract", "frmOPUS.OpenSeDentalCareContract")]
        [InlineData("RecordTexts", "You are not logged in.")] // the record-text dialog that 007's record line asks for
        [InlineData("frmFileManagement", "frmFileManagement ")] // a message's attachment (006's message header): 018's file viewer
        [InlineData("FileViewer", "frmFileManagement.ShowFiles")] // a record file's Show in OPUS (022's FileController, its viewer answered through OpusGlobal): 018's file viewer
        [InlineData("frmTreatmentPlan", "OpenTreatmentPlan")]  // the record's execute order: 055's treatment plan at its fetch
        [InlineData("BWDate", "OpusGlobal_UpdatePatientBWDate")] // 007's frmUSBW stores a bitewing date: the main window's web service call
        [InlineData("ManyBusinesses", "OpusGlobal_ActiveEmployeeLinkedToManyTeamsBusinesses")] // 032's provider archive: a provider in several businesses gets the choice
        [InlineData("InsertRecords", "frmOPUS.InsertDentalRecords")] // 055's book writes record lines: 018's UIDental through the main window
        [InlineData("StartSFM", "frmOPUS.OpusGlobal_StartSFM")] // 018's health declaration, 007's record: the patient's SFM data after the SFM login
        [InlineData("LoginSFM", "frmOPUS.SFMLogin")]           // 032's SFM sync and notifications: the SFM login
        [InlineData("RegCard", "frmOPUS.OpusGlobal_OpenCustomerRegCard")] // 032's patient wizard, 007's record line: the patient's card
        [InlineData("TabsEmployee", "frmOPUS.OpusGlobal_OpenTabsEmployee")] // 032's provider archive, Registration card: the provider's card
        [InlineData("CommunicationDocument", "UICommunication.PrintCommunicationDocument")] // 008's communication editor prints its letters
        [InlineData("FKInfoWait", "Uppdatering mot FK")]       // 007's record after an FK claim reversal: the FK button tells of the update
        [InlineData("RegPatWithSsn", "PatientUIBase..ctor")]    // 032's search, a new patient of the number searched: the new card with it
        [InlineData("UpdatePatientFromKITH", "PatientUIBase..ctor")] // 006's message centre, a referral answer's new number: the patient's card
        [InlineData("Journal", "OpenViewSubscriber.ShowJournal")] // the posted OpenJournalEventArgs (006's message centre, 032's wizard): the record
        public void FKScreenOpensThroughOpusGlobal(string screen, string reached)
        {
            var g = OPUS.Global.OpusGlobal.Instance();
            using (var main = new frmOPUS(new string[0]))
            {
                main.Show();
                Assert.Contains(reached, Dialogs(main, () =>
                {
                    if (screen == "frmCertificate") g.OpenCertificate(main, EventArgs.Empty);
                    if (screen == "frmCertificateList") g.OpenCertificateList(main, EventArgs.Empty);
                    if (screen == "frmSeTVR2008Conditions") g.OpenSeTVR2008Conditions(main, new OPUS.Global.OpusSeTVR2008ConditionsEventArgs(main, "x"));
                    if (screen == "frmSeTVR2008ToothPosition") g.OpenSeTVR2008ToothPosition(main, new OPUS.Global.OpusSeTVR2008ToothPositionEventArgs(new System.Data.DataTable()));
                    if (screen == "frmDentalCareContract") g.OpenSeDentalCareContractWindow(main);
                    if (screen == "RecordTexts") g.OpenPredefinedRecordTextsShowDialog(main, EventArgs.Empty);
                    if (screen == "frmFileManagement") g.OpenFileManagement(new OPUS.BusinessLogic.Entities.FileData { FileTitle = "a", FileType = "txt" });
                    if (screen == "FileViewer") typeof(OPUS.BusinessLogic.Controllers.FileController).GetMethod("ShowFileInOpus_Click", BindingFlags.NonPublic | BindingFlags.Instance)
                        .Invoke(new OPUS.BusinessLogic.Controllers.FileController(), new object[] { new MenuItem { Tag = new OPUS.BusinessLogic.Entities.FileData { FileTitle = "a", FileType = "txt" } }, EventArgs.Empty });
                    if (screen == "frmTreatmentPlan") g.OpenTreatmentPlanWindow(new System.Collections.Generic.List<int> { 1 });
                    if (screen == "BWDate") g.DoUpdatePatientBWDate(1, DateTime.Today, false);
                    if (screen == "InsertRecords") g.InsertRecords(main, new System.Collections.ArrayList());
                    if (screen == "ManyBusinesses") g.DoActiveEmployeeLinkedToManyBusinesses(main, new OPUS.Global.OpusEmployeeBusinessTeamEventArgs(1));
                    if (screen == "StartSFM") g.OpenSFM(main, EventArgs.Empty);
                    if (screen == "LoginSFM") g.LoginSFM(main, EventArgs.Empty);
                    if (screen == "RegCard") g.OpenCustomerRegCardWindow(main, 1, OPUS.Data.Main.ActorType.Person, true);
                    if (screen == "TabsEmployee") g.OpenTabsEmployeeWindow(main, 1);
                    if (screen == "CommunicationDocument")
                    {
                        var letters = new System.Data.DataSet();
                        letters.Tables.Add("Content");
                        g.PrintCommunicationDocument(main, OPUS.Main.CommunicationTemplateFormat.ST, OPUS.Main.CommunicationTemplateType.BookingTemplate,
                            OPUS.Main.CommunicationTemplateSettings.PrintTemplate, letters);
                    }
                    if (screen == "FKInfoWait")
                    {
                        g.StartFKInfoWaitAnimation(main, EventArgs.Empty);
                        // nothing opens: the FK button's tool tip is handed out as the error the row reads
                        var tips = (ToolTip)typeof(OPUS.UI.General.frmBase).GetField("toolTip", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(main);
                        throw new Exception(tips.GetToolTip((Control)typeof(frmOPUS).GetField("cmdFKPatientInfo", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(main)));
                    }
                    if (screen == "RegPatWithSsn") g.DelRegPatWithSsn(new DateTime(1980, 1, 2), "12345", false, false);
                    if (screen == "UpdatePatientFromKITH") g.DelUpdatePatientFromKITHXmal(1, new DateTime(1980, 1, 2), "12345", null);
                    if (screen == "Journal") new Rallavik.UI.Wpf.Base.OpenViewSubscriber().OnMessagePosted(main, new OPUS.BusinessLogic.EventArg.OpenView.OpenJournalEventArgs());
                }));
            }
        }

        // A user's saved e-prescription info (032's user and provider cards that the main window opens, the main window's
        // own change) reaches the main window, which writes it to the prescription module: Mono stops at the module's API check.
        [Theory]
        [InlineData("Main")]         // the main window's own change
        [InlineData("Users")]        // Options - all providers > Users: 032's frmUser, on a user's save
        [InlineData("ProviderCard")] // 032's provider archive (OpusGlobal.OpenTabsEmployeeWindow): 032's frmEmployee, on its save
        public void SavedUserInfoReachesThePrescriptionModule(string screen)
        {
            using (var main = new frmOPUS(new string[0]))
            {
                main.Show();
                Action<Form> save = f => ((OPUS.UI.General.frmBase)f).RaiseEprescriptionNorwayUserInfoChanged(1, 2);
                string seen = screen == "Main" ? Dialogs(main, () => save(main))
                    : screen == "Users" ? Click(main, "mnuUserManager", save)
                    : Dialogs(main, () => OPUS.Global.OpusGlobal.Instance().OpenTabsEmployeeWindow(main, 1), save);
                Assert.Contains("frmOPUS.EprescriptionNorwayUpdateUserInfo", seen);
            }
        }

        // Options - all providers > Edit templates shows the template controller's provider, which 006's subscriber (added
        // at the program's start) answers with 032's template editor: it opens up to its business list's login check.
        [Fact]
        public void EditTemplatesOpensTheTemplateEditor()
        {
            var subscriber = new Rallavik.UI.Wpf.Base.OpenViewSubscriber();
            OPUS.BusinessLogic.Coordinators.MessageBroker.Instance().AddSubscriber(subscriber);
            try
            {
                using (var main = new frmOPUS(new string[0]))
                {
                    main.Show();
                    Assert.Contains("You are not logged in.", Click(main, "mnuEditTemplates"));
                }
            }
            finally
            {
                OPUS.BusinessLogic.Coordinators.MessageBroker.Instance().RemoveSubscriber(subscriber);
            }
        }

        private static ToolStripItem Find(ToolStripItemCollection items, string name)
        {
            foreach (ToolStripItem item in items)
            {
                if (item.Name == name) return item;
                ToolStripItem inner = item is ToolStripMenuItem menu ? Find(menu.DropDownItems, name) : null;
                if (inner != null) return inner;
            }
            return null;
        }

        /// <summary>Clicks the item; each dialog that opens is closed and noted with its text and the calls that led to it.</summary>
        private static string Click(frmOPUS main, string name, Action<Form> onScreen = null)
        {
            MenuStrip strip = main.MainMenuStrip ?? main.Controls.OfType<MenuStrip>().First();
            ToolStripItem item = Find(strip.Items, name);
            item.Visible = true; // items that the country settings show
            return Dialogs(main, item.PerformClick, onScreen);
        }

        /// <summary>Runs act; onScreen is handed the first screen (a frmBase) that opens modally, before it is closed.</summary>
        internal static string Dialogs(frmOPUS main, Action act, Action<Form> onScreen = null)
        {
            var seen = new StringBuilder();
            var closed = new System.Collections.Generic.List<Form>();
            using (var timer = new Timer { Interval = 100 })
            {
                timer.Tick += (s, e) =>
                {
                    foreach (Form f in Application.OpenForms.Cast<Form>().Where(f => f != main && f.Modal).ToList())
                    {
                        if (onScreen != null && f is OPUS.UI.General.frmBase)
                        {
                            f.BeginInvoke(onScreen, f); // in the screen's own loop, where its dialogs are closed as others; it closes on the next tick
                            onScreen = null;
                            continue;
                        }
                        FieldInfo text = f.GetType().GetFields(BindingFlags.NonPublic | BindingFlags.Instance)
                            .FirstOrDefault(x => x.FieldType == typeof(string) && x.Name.Contains("text"));
                        seen.Append(f.GetType().Name).Append(' ').Append(text?.GetValue(f)).Append(' ').AppendLine(Environment.StackTrace);
                        f.DialogResult = DialogResult.Cancel;
                        f.Close();
                        closed.Add(f);
                    }
                };
                timer.Start();
                try { act(); }
                catch (Exception ex) { seen.AppendLine(ex.ToString()); } // what the message loop's error dialog would show
            }
            // Dialogs closed above and screens left open are disposed here, not by the finalizer thread (Mono's GDI+ fails there).
            foreach (Form f in Application.OpenForms.Cast<Form>().Where(f => f != main).ToList().Concat(closed)) f.Dispose();
            return seen.ToString();
        }
    }
}
