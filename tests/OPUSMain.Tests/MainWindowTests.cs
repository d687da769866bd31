using System.IO;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using OPUS.BusinessLogic.Enums;
using OPUS.Global;
using OPUS.Main;
using Xunit;

namespace OPUSMain.Tests
{
    public class MainWindowTests
    {
        // The start hands the command line to the main window: the scheduled SIE export switch sets
        // IsSieExportScheduled, the other flag stays off.
        [Fact]
        public void CommandLineSetsScheduledExportFlag()
        {
            using (frmOPUS main = new frmOPUS(new[] { "/SieExportScheduled" }))
            {
                Assert.True(main.IsSieExportScheduled);
                Assert.False(main.ElderixCommnandFromV8Allowed);
            }
        }

        // With the V8 switch on, the command that the V8 program saves for the session's server and database (032's
        // ElderixBridge.SaveCommandFile) is taken in by the main window and run (V8RunCommand: a function it does not know
        // is answered with a message, closed here); the file is removed.
        [Fact]
        public void V8CommandFileReachesTheMainWindow()
        {
            OpusGlobal g = OpusGlobal.Instance();
            OPUS.General.LoginInfo login = g.LoginInfo;
            // the web services made during the session keep it: they are dropped with it afterwards
            FieldInfo[] services = typeof(OpusGlobal).GetFields(BindingFlags.NonPublic | BindingFlags.Instance).Where(f => f.FieldType.Name.EndsWith("WebService")).ToArray();
            object[] made = services.Select(f => f.GetValue(g)).ToArray();
            string folder, file;
            new OPUS.UI.Main.ElderixBridge().GetCommandFilename(".", "OpusTest", out folder, out file);
            try
            {
                using (var main = new frmOPUS(new[] { "/ElderixCommandFromV8Allowed" }))
                using (var closer = new Timer { Interval = 100 })
                {
                    var seen = new System.Text.StringBuilder();
                    closer.Tick += (s, e) => { foreach (Form f in Application.OpenForms.Cast<Form>().Where(f => f.Modal).ToList()) { seen.Append(System.Environment.StackTrace); f.Close(); } };
                    closer.Start();
                    // the login's session (server "."), after the constructor: its selectors would reach the connection
                    g.LoginInfo = new OPUS.General.LoginInfo { DatabaseName = "OpusTest" };
                    main.Show();
                    new OPUS.UI.Main.ElderixBridge().SaveCommandFile("opus:function=NoSuchFunction&server=.&database=OpusTest");
                    for (int i = 0; i < 600 && seen.Length == 0; i++)
                    {
                        Application.DoEvents();
                        System.Threading.Thread.Sleep(50);
                    }
                    Assert.False(File.Exists(file));
                    Assert.Contains("frmOPUS.V8RunCommand", seen.ToString());
                }
            }
            finally
            {
                File.Delete(file);
                g.LoginInfo = login;
                for (int i = 0; i < services.Length; i++)
                    services[i].SetValue(g, made[i]);
            }
        }

        // After File > Log out and a login to another database, the command that the V8 program saves for that database is
        // taken in (the login's end, at the connection here, is its session for "OpusOther" and its OK).
        [Fact]
        public void V8CommandFileFollowsANewLogin()
        {
            OpusGlobal g = OpusGlobal.Instance();
            OPUS.General.LoginInfo login = g.LoginInfo;
            FieldInfo[] services = typeof(OpusGlobal).GetFields(BindingFlags.NonPublic | BindingFlags.Instance).Where(f => f.FieldType.Name.EndsWith("WebService")).ToArray();
            object[] made = services.Select(f => f.GetValue(g)).ToArray();
            string folder, file;
            new OPUS.UI.Main.ElderixBridge().GetCommandFilename(".", "OpusOther", out folder, out file);
            var country = g.App.Country; // the login form sets the country and build of its session
            var build = g.App.Build;
            try
            {
                using (var main = new frmOPUS(new[] { "/ElderixCommandFromV8Allowed" }))
                using (var closer = new Timer { Interval = 100 })
                {
                    var seen = new System.Text.StringBuilder();
                    closer.Tick += (s, e) =>
                    {
                        foreach (Form f in Application.OpenForms.Cast<Form>().Where(f => f.Modal).ToList())
                        {
                            if (f is OPUS.UI.Main.frmLogin)
                            {
                                g.LoginInfo = new OPUS.General.LoginInfo { DatabaseName = "OpusOther" };
                                f.DialogResult = DialogResult.OK;
                            }
                            else
                            {
                                seen.Append(System.Environment.StackTrace);
                                f.Close();
                            }
                        }
                    };
                    closer.Start();
                    g.LoginInfo = new OPUS.General.LoginInfo { DatabaseName = "OpusTest" };
                    main.Show();
                    ((ToolStripMenuItem)typeof(frmOPUS).GetField("mnuLogOut", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(main)).PerformClick();
                    seen.Clear();
                    new OPUS.UI.Main.ElderixBridge().SaveCommandFile("opus:function=NoSuchFunction&server=.&database=OpusOther");
                    for (int i = 0; i < 600 && seen.Length == 0; i++)
                    {
                        Application.DoEvents();
                        System.Threading.Thread.Sleep(50);
                    }
                    Assert.False(File.Exists(file));
                    Assert.Contains("frmOPUS.V8RunCommand", seen.ToString());
                }
            }
            finally
            {
                File.Delete(file);
                g.LoginInfo = login;
                for (int i = 0; i < services.Length; i++)
                    services[i].SetValue(g, made[i]);
                g.App.Country = country;
                g.App.Build = build;
            }
        }

        // OpusGlobal drops the patient that a newly active user may not see (and a failed emergency login's patient) through
        // the main window, which clears its patient label.
        [Fact]
        public void OpusGlobalDeselectsThePatientInTheMainWindow()
        {
            using (var main = new frmOPUS(new string[0]))
            {
                var label = (System.Windows.Forms.Label)typeof(frmOPUS).GetField("lblPatient", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).GetValue(main);
                label.Text = "A patient";
                OpusGlobal.Instance().DeSelectPatient();
                Assert.NotEqual("A patient", label.Text);
            }
        }

        // The claim list asks the main window whether a payment specification is open before it opens one: none is.
        [Fact]
        public void NoPaymentSpecificationWindowIsOpen()
        {
            using (var main = new frmOPUS(new string[0]))
            {
                var e = new OPUS.General.OpusWindowEventArgs(System.Guid.Empty, 0, OpusWindowType.PaymentSpecification);
                Assert.False(OpusGlobal.Instance().CheckOpenMDIWindow(null, e));
            }
        }

        // An FM user's e-prescription check reaches the prescription module's API check through the main window's controller
        // (where Mono stops: it looks the module up by ProgID, which needs unmanaged activation).
        [Fact]
        public void FMUsersCheckReachesThePrescriptionModule()
        {
            var user = OpusGlobal.Instance().ActiveUser;
            user.EprescriptionPrescriber = true;
            try
            {
                using (var main = new frmOPUS(new string[0]))
                {
                    var check = typeof(frmOPUS).GetMethod("EprescriptionOKToUse", BindingFlags.NonPublic | BindingFlags.Instance);
                    var ex = Assert.Throws<TargetInvocationException>(() => check.Invoke(main, new object[] { true }));
                    Assert.Contains("ProxyForskrivningsModul.IsFMApiAvailable", ex.InnerException.StackTrace);
                }
            }
            finally
            {
                user.EprescriptionPrescriber = false;
            }
        }

        // The patient bar holds the FK patient-info, pediatric and HELFO exemption-card buttons with the note buttons.
        [Fact]
        public void PatientBarHoldsTheFKPediatricAndHelfoButtons()
        {
            using (var main = new frmOPUS(new string[0]))
            {
                var bar = (Control)Field(main, "flowLayoutPanel1");
                foreach (string name in new[] { "cmdFKPatientInfo", "cmdPediatric", "cmdHelfoInfo" })
                    Assert.Same(bar, ((Control)Field(main, name)).Parent);
            }
        }

        // After the login the session's FK claim paths use the newest FK service version (the _V8 web methods).
        [Fact]
        public void SessionUsesTheNewestFKServiceVersion()
        {
            OpusGlobal.Instance().App.FKServiceVersion = 0;
            using (new frmOPUS(new string[0]))
            {
                Assert.Equal(FKServiceVersion.VersionFKInterface2b_8, OpusGlobal.Instance().App.FKServiceVersion);
            }
        }

        // The classic service, made on first use, starts 007's audit on its connection (IniAudit), which here ends at the
        // connection (no SQL Server).
        [Fact]
        public void ClassicServiceStartsTheAudit()
        {
            using (var main = new frmOPUS(new string[0]))
            {
                var service = typeof(frmOPUS).GetProperty("ClassicServiceObject", BindingFlags.NonPublic | BindingFlags.Instance);
                var ex = Assert.Throws<TargetInvocationException>(() => service.GetValue(main));
                Assert.Contains("IniAudit", ex.InnerException.StackTrace);
            }
        }

        // OpusGlobal's audit records go to the classic service (007 Service.AuditAddRecord, clsAudit): the first makes the
        // service, whose audit start ends here at the connection (IniAudit); the next reaches clsAudit.AddRecord, which,
        // its audit not started, writes nothing and answers false.
        [Fact]
        public void AuditRecordGoesToTheClassicService()
        {
            using (var main = new frmOPUS(new string[0]))
            {
                var e = new OpusAuditEventArgs(1, 2, 3, OPUS.Main.AuditTable.None, 4, 5, OPUS.Main.AuditType.Edit, OPUS.Main.AuditEvent.PatientSelected, OPUS.Main.AuditSeverity.Information, "audited");
                var ex = Assert.ThrowsAny<System.Exception>(() => OpusGlobal.Instance().AuditAddRecord(main, e));
                Assert.Contains("Service.IniAudit", ex.StackTrace);
                Assert.False(OpusGlobal.Instance().DelAuditAddRecord(main, e));
            }
        }

        // OpusGlobal's SFM task check (as the closing check runs it) colours the main window's SFM task button: with no SFM
        // session there is no task, and the button turns black.
        [Fact]
        public void SFMTaskCheckShowsNoTaskOnTheButton()
        {
            using (var main = new frmOPUS(new string[0]))
            {
                var button = (Control)Field(main, "_cmdSFMNotifications");
                button.ForeColor = System.Drawing.Color.Blue;
                Assert.False(OpusGlobal.Instance().SFMCheckAllTasks(null));
                Assert.Equal(System.Drawing.Color.Black, button.ForeColor);
            }
        }

        // The main window's closing check (OkToCloseEPrescription) with a patient active and no SFM use before gets the SFM
        // controller from OpusGlobal, which has the window make it: its constructor reads the database, where the run stops.
        [Fact]
        public void ClosingCheckMakesTheSFMController()
        {
            var table = new System.Data.DataTable();
            table.Columns.Add("ActorID", typeof(int));
            table.Columns.Add("ActorType", typeof(int));
            table.Rows.Add(7, (int)OPUS.Data.Main.ActorType.Patient);
            table.AcceptChanges();
            var customer = OpusGlobal.Instance().ActiveCustomer;
            OpusGlobal.Instance().ActiveCustomer = new OPUS.Data.Main.Patient(table.Rows[0]);
            try
            {
                using (var main = new frmOPUS(new string[0]))
                {
                    var check = typeof(frmOPUS).GetMethod("OkToCloseEPrescription", BindingFlags.NonPublic | BindingFlags.Instance);
                    var ex = Assert.Throws<TargetInvocationException>(() => check.Invoke(main, null));
                    Assert.Contains("SfmFetcher.IsSFMActivated", ex.InnerException.StackTrace);
                }
            }
            finally
            {
                OpusGlobal.Instance().ActiveCustomer = customer;
            }
        }

        // The patient refresh hands the patient's SFM ticket to the main window (OpusGlobal.SFMRegisterCave), which asks SFM
        // for the patient's allergies: the controller is made without its constructor (which reads the database) and so
        // without its SFM client, where the call stops.
        [Fact]
        public void SFMCaveRegistrationAsksSFMForTheAllergies()
        {
            using (var main = new frmOPUS(new string[0]))
            {
                var sfm = (OPUS.BusinessLogic.Controllers.SfmController)System.Runtime.Serialization.FormatterServices.GetUninitializedObject(typeof(OPUS.BusinessLogic.Controllers.SfmController));
                var ex = Assert.Throws<System.NullReferenceException>(() => OpusGlobal.Instance().SFMRegisterCave(main, new OpusSFMNRegisterCaveEventArgs(sfm, "ticket", 1)));
                Assert.Contains("SfmController.GetKjAllergyIntolerance", ex.StackTrace);
            }
        }

        private static object Field(frmOPUS main, string name)
        {
            return typeof(frmOPUS).GetField(name, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(main);
        }
}
}
