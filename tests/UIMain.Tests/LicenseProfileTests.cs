using System;
using System.Data;
using System.IO;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.UI.Internal;
using OPUS.WebService;
using Xunit;

namespace UIMain.Tests
{
    public class LicenseProfileTests
    {
        // The licence settings' master data (setting group 1000) that the window reads as it opens.
        private class Settings : MainWebService
        {
            public override DataSet GetSettingDynamicBySettingGroup(int settingGroup)
            {
                var ds = new DataSet();
                ds.Tables.Add("Setting").Columns.Add("SettingID", typeof(int));
                ds.Tables["Setting"].Columns.Add("SettingCode", typeof(int));
                ds.Tables["Setting"].Columns.Add("DefaultValue");
                return ds;
            }
        }

        // The licence profile window as the main window's Internal > License profile opens it, over the program's
        // licence server, which refuses (no profile, no generated licence, no licence bytes): opening shows an error
        // message, and Create licence asks the server, shows no save dialog and writes no licence file.
        [Fact]
        public void CreateLicenceWritesNoLicenceFileWhenTheServerRefuses()
        {
            string dir = Path.Combine(Path.GetTempPath(), "licprofile-" + Guid.NewGuid().ToString("N"));
            Directory.CreateDirectory(dir);
            string cwd = Environment.CurrentDirectory;
            Environment.CurrentDirectory = dir;
            OpusGlobal.Instance().LoginInfo = new OPUS.General.LoginInfo { DatabaseName = "OPUS" };
            OpusGlobal.Instance().MainWebService = new Settings();
            var customer = OpusGlobal.Instance().ActiveCustomer;
            OpusGlobal.Instance().ActiveCustomer = new OPUS.Data.Main.Patient();
            bool saveDialog = false;
            try
            {
                using (var timer = new Timer { Interval = 200 })
                {
                    // Message boxes (the refused profile's error) are closed; any other dialog (the save dialog) is noted.
                    timer.Tick += delegate
                    {
                        foreach (Form f in Application.OpenForms)
                            if (f.Visible) { saveDialog |= !f.GetType().FullName.Contains("MessageBox"); f.DialogResult = DialogResult.OK; return; }
                    };
                    timer.Start();
                    var ui = new LicenseProfileUI();
                    ui.cmdCreateLicense_Click(ui.frmLicenseProfile.cmdCreateLicense, EventArgs.Empty);
                    timer.Stop();
                    ui.frmLicenseProfile.Dispose();
                }
                Assert.False(saveDialog);
                Assert.Empty(Directory.GetFiles(dir, "*", SearchOption.AllDirectories));
            }
            finally
            {
                Environment.CurrentDirectory = cwd;
                Directory.Delete(dir, true);
                OpusGlobal.Instance().ActiveCustomer = customer;
                OpusGlobal.Instance().MainWebService = null;
                OpusGlobal.Instance().LoginInfo = null;
            }
        }
    }
}
