using System;
using System.Data;
using System.Reflection;
using System.Windows.Forms;
using OPUS.DataAccess;
using OPUS.General;
using OPUS.Global;
using OPUS.UI.Main;
using Xunit;

namespace UIMain.Tests
{
    public class DbEventRetryTests
    {
        // A failed predefine event ("nameFilter;days") retried from the event window: the user confirms, the retry runs
        // DBManager.UpdatePredefine against the login's database (here a closed port: it ends at the connection), and
        // the event row records the error, one more retry and the Retried status.
        [Fact]
        public void ARetriedPredefineEventRunsTheUpdateAndMarksTheRowRetried()
        {
            var login = new LoginInfo();
            login.ConnectionString = "Data Source=127.0.0.1,1;Initial Catalog=Opus;User ID=opus;Password=a;Connect Timeout=1";
            OpusGlobal.Instance().LoginInfo = login;
            var t = new DataTable("DBEvents");
            t.Columns.Add("DBEventsID", typeof(int));
            t.Columns.Add("TargetName");
            t.Columns.Add("EventCode", typeof(short));
            t.Columns.Add("EventSucceed", typeof(bool));
            t.Columns.Add("Status", typeof(byte));
            t.Columns.Add("ErrorMsg");
            t.Columns.Add("Retries", typeof(byte));
            t.Columns.Add("EventDescription");
            t.Columns.Add("EventInformation");
            DataRow row = t.Rows.Add(1, "Narco", (short)DBEventType.FUNCT_CREATE_NARCO_FILTER_CHITTI, false, (byte)DBEventStatus.Error, "", (byte)0, "", "Narco%;30");
            using (var form = new frmDbEventRetry(row))
            using (var timer = new Timer { Interval = 100 })
            {
                form.Show();
                // The confirmation is answered Yes; any later message box is closed and counted.
                int boxes = 0;
                timer.Tick += delegate
                {
                    foreach (Form f in Application.OpenForms)
                        if (f != form && f.Visible) { boxes++; f.DialogResult = boxes == 1 ? DialogResult.Yes : DialogResult.OK; return; }
                };
                timer.Start();
                typeof(frmDbEventRetry).GetMethod("Retry", BindingFlags.Instance | BindingFlags.NonPublic).Invoke(form, null);
                timer.Stop();
                Assert.Equal(1, boxes);
            }
            Assert.False((bool)row["EventSucceed"]);
            Assert.Equal((byte)1, row["Retries"]);
            Assert.Equal(DBEventStatus.Error | DBEventStatus.Retried, (DBEventStatus)(byte)row["Status"]);
            Assert.Contains("Snix_Connect", (string)row["ErrorMsg"]);   // the connection's error, not a parse or web service one
            OpusGlobal.Instance().LoginInfo = null;
        }
    }
}
