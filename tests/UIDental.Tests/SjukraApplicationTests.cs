using System;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;
using System.Windows.Forms;
using OPUS.BusinessLogic.Enums;
using OPUS.UI.Dental;
using OPUS.UI.General;
using Xunit;

namespace UIDental.Tests
{
    public class SjukraApplicationTests
    {
        private const BindingFlags Flags = BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public;

        private static T Field<T>(object o, string name)
        {
            return (T)o.GetType().GetField(name, Flags).GetValue(o);
        }

        // Runs the action with the window shown, and returns the texts of the message boxes shown meanwhile (closed).
        private static List<string> Shown(frmSjukraApplication window, Action action)
        {
            var shown = new List<string>();
            using (var closer = new Timer { Interval = 200 })
            {
                closer.Tick += (s, e) =>
                {
                    foreach (Form f in Application.OpenForms.Cast<Form>().ToArray())
                    {
                        var text = f.GetType().GetField("msgbox_text", Flags);
                        if (text != null) { shown.Add((string)text.GetValue(f)); f.Close(); }
                    }
                };
                closer.Start();
                action();
                for (int i = 0; i < 10; i++) { Application.DoEvents(); System.Threading.Thread.Sleep(50); }
            }
            return shown;
        }

        // A send with the medical history empty shows its "missing ..." text and sends nothing: no client, save or
        // connection is reached (the load's own stop, not logged in here, comes before).
        [Fact]
        public void SendWithAnEmptyRequiredFieldShowsItsMissingTextAndSendsNothing()
        {
            using (var window = new frmSjukraApplication(SjukraApplicationType.KäkkirugiBehandling, -1, new List<int> { 11 }))
            {
                Shown(window, () => window.Show());
                Complete(window);
                Field<TextBox>(window, "txtMedicalHistory").Text = "";
                var shown = Shown(window, () => Field<Button>(window, "btnOK").PerformClick());
                string missing = Assert.Single(shown);
                Assert.Contains("frmSjukraApplication_MissingMedicalHistory", missing);
                Assert.DoesNotContain("frmSjukraApplication_MissingAccidentNotes", missing);
                Assert.Equal(-1, Field<int>(window, "_applicationId"));
            }
        }

        // A complete application passes the checks and goes on to the Sjukra client, made for the active business (its
        // address and login are the business's external services): behind a login the run stops there, at the connection.
        [Fact]
        public void CompleteSendPassesTheChecksAndStopsAtTheConnection()
        {
            var g = OPUS.Global.OpusGlobal.Instance();
            var login = g.LoginInfo;
            using (var window = new frmSjukraApplication(SjukraApplicationType.KäkkirugiBehandling, -1, new List<int> { 11 }))
            {
                Shown(window, () => window.Show());
                Complete(window);
                g.LoginInfo = new OPUS.General.LoginInfo { DatabaseName = "OpusTest" };
                List<string> shown;
                try
                {
                    shown = Shown(window, () => Field<Button>(window, "btnOK").PerformClick());
                }
                finally
                {
                    g.LoginInfo = login;
                }
                Assert.Contains("SqlException", Assert.Single(shown));
                Assert.Equal(-1, Field<int>(window, "_applicationId"));
            }
        }

        // Everything an accident application (type 5) sends, and the provider's personal number that the login gives.
        private static void Complete(frmSjukraApplication window)
        {
            Field<OPUS.BusinessLogic.Entities.Sjukra.SjukraApplication>(window, "_application").DentistSSN = "0101012389";
            foreach (string box in new[] { "txtMedicalHistory", "txtComments", "txtAccidentNotes", "txtAccidentDamage", "txtAccidentTreatment",
                "txtAccidentPlannedTreatment", "txtAccidentCondition", "txtAccidentOtherWork", "txtAccidentPreviousDentist" })
                Field<TextBox>(window, box).Text = box;
            Field<ComboBox>(window, "cboAccidentLocation").SelectedIndex = 2;
        }
    }
}
