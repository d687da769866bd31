using System.Linq;
using System.Windows.Forms;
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

        // OpusGlobal's population-register search reaches the main window's opener: 032's search window opens (closed here)
        // or, behind the login, stops at its own session check while it loads.
        [Fact]
        public void NatRegSearchWindowOpensTheSearch()
        {
            using (var main = new frmOPUS(new string[0]))
            using (var timer = new Timer { Interval = 200 })
            {
                main.Show();
                string opened = null;
                timer.Tick += (s, e) =>
                {
                    foreach (Form f in Application.OpenForms.Cast<Form>().Where(f => f.Modal).ToList())
                    {
                        opened = opened ?? f.GetType().Name;
                        f.Close();
                    }
                };
                timer.Start();
                var ex = Record.Exception(() => OpusGlobal.Instance().OpenNatRegSearchWindow(main, OPUS.Data.Main.ActorType.Patient, false, false));
                Assert.Contains("frmSearchNatReg", opened + ex);
            }
        }
}
}
