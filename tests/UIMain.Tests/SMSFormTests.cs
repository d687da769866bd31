/*
 * Tests three SMS screens. The message editor is checked for its part and characters-left
 * counters. The sent-list selectors are filled by static loaders with no form at all. The
 * information form is fed by a MainWebService subclass installed in OpusGlobal. The information
 * test shows the form while a timer answers any dialog that opens during loading, then clears the
 * global service and login in finally.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.WebService;
using Xunit;

namespace UIMain.Tests
{
    public class SMSFormTests
    {
        private class SMSForm : frmSMS
        {
        }

        // Typing the message in the SMS form counts it in 160-character parts: the part count and the characters left
        // in the last part follow each change of the text.
        [Fact]
        public void TypingTheMessageCountsItsPartsAndTheCharactersLeft()
        {
            using (var form = new SMSForm())
            {
                // Controls.Find searches the form's child controls recursively by name. Indexing
                // [0] throws if the counter is renamed.
                var left = (TextBox)form.Controls.Find("edtRemainingCharacters1", true)[0];

                // At 160 characters there is one full part: 1 part, 160 − 160 = 0 left. At 161
                // there are two parts: 2 × 160 − 161 = 159 left.
                form.txtSMSText.Text = new string('a', 160);
                // EndsWith is used because the label holds caption text before the count.
                Assert.EndsWith("1", form.lblNumberOfSms1.Text);
                Assert.Equal("0", left.Text);

                form.txtSMSText.Text = new string('a', 161);
                Assert.EndsWith("2", form.lblNumberOfSms1.Text);
                Assert.Equal("159", left.Text);
            }
        }

        // The sent-SMS list filters by recipient (each selector once: all, the active patient, and the two selectors the
        // query reads as -2/-3) and by any message type, up to the last one.
        [Fact]
        public void TheSentListOffersEachRecipientOnceAndEveryMessageType()
        {
            var recipients = new OpusComboBox();
            frmSMSListSent.LoadCboRecipient(ref recipients);
            // The recipient IDs must come exactly in this order, which also shows no selector
            // appears twice.
            Assert.Equal(new[] { 0, 1, 2, 3 }, ((List<CboItemOpus>)recipients.DataSource).Select(i => i.ID).ToArray());

            var types = new OpusComboBox();
            frmSMSListSent.LoadCboSmsType(ref types);
            var ids = ((List<CboItemOpus>)types.DataSource).Select(i => i.ID).ToList();
            // All must come first. The distinct-count check proves no type ID is repeated, and the
            // Contains check proves the last type is offered.
            Assert.Equal((int)SMS_Type.All, ids.First());
            Assert.Contains((int)SMS_Type.MultipleAppointmentsReminder, ids);
            Assert.Equal(ids.Count, ids.Distinct().Count());
        }

        private class ServiceInfo : MainWebService
        {
            /// <summary>
            /// An empty permission set answers any permission lookup made while the form loads.
            /// </summary>
            public override PermissionByOwnerDS GetBusinessPermissionList(int businessId)
            {
                return new PermissionByOwnerDS();
            }

            // The business's settings row beside a service row whose test and pause flags are empty.
            public override DataSet GetSMSSettingsAndSMSServiceByBusinessID(int businessID)
            {
                // The table carries the settings and service columns together, in one row, as the
                // form reads them.
                var t = new DataTable("SMSSettings");
                t.Columns.Add("SMSSettingsID", typeof(int));
                t.Columns.Add("Business_ID", typeof(int));
                t.Columns.Add("Created", typeof(DateTime));
                t.Columns.Add("UseSMS", typeof(short));
                t.Columns.Add("ProcessTime", typeof(DateTime));
                t.Columns.Add("ProcessResult", typeof(string));
                t.Columns.Add("NoOfSentSMS", typeof(int));
                t.Columns.Add("Blocked", typeof(bool));
                t.Columns.Add("FromDate", typeof(DateTime));
                t.Columns.Add("GWProcessTime", typeof(DateTime));
                t.Columns.Add("GWFailTime", typeof(DateTime));
                t.Columns.Add("NoOfSMSToSend", typeof(int));
                t.Columns.Add("HandleSMSReminder", typeof(short));
                t.Columns.Add("SMSServiceID", typeof(int));
                t.Columns.Add("StartProcessTime", typeof(DateTime));
                t.Columns.Add("EndProcessTime", typeof(DateTime));
                t.Columns.Add("Version", typeof(string));
                t.Columns.Add("SMSMode", typeof(int));
                t.Columns.Add("IsInTestMode", typeof(bool));
                t.Columns.Add("ComputerName", typeof(string));
                t.Columns.Add("PollingInterval", typeof(short));
                t.Columns.Add("PauseOnSat", typeof(bool));
                t.Columns.Add("PauseOnSun", typeof(bool));
                t.Columns.Add("PauseAtNight", typeof(bool));
                t.Columns.Add("PauseFromTime", typeof(string));
                t.Columns.Add("PauseToTime", typeof(string));
                // NewRow leaves every column that is not set below as DBNull. That includes
                // IsInTestMode and the three pause flags, which the form must show as off rather
                // than fail on.
                DataRow row = t.NewRow();
                row["SMSSettingsID"] = 12;
                // Business_ID repeats the ID the form asks for.
                row["Business_ID"] = businessID;
                row["UseSMS"] = (short)1;
                row["NoOfSentSMS"] = 40;
                row["Blocked"] = false;
                row["SMSServiceID"] = 1;
                row["Version"] = "2.1";
                t.Rows.Add(row);
                var ds = new DataSet();
                ds.Tables.Add(t);
                return ds;
            }
        }

        // The SMS information shows the business's settings and the service's version also when the service's test
        // and pause flags are empty; those show as off.
        [Fact]
        public void TheSmsInformationShowsTheSettingsWhenTheServiceFlagsAreEmpty()
        {
            OpusGlobal.Instance().LoginInfo = new OPUS.General.LoginInfo { DatabaseName = "OPUS" };
            OpusGlobal.Instance().MainWebService = new ServiceInfo();
            OpusGlobal.Instance().ActiveBusiness = new Business();
            try
            {
                // The timer ticks every 200 ms on the UI thread. It can still fire while a modal
                // message box blocks Show, because that box runs its own message loop.
                using (var timer = new Timer { Interval = 200 })
                using (var form = new frmSMSInfo())
                {
                    // An error message, if one comes, is closed.
                    timer.Tick += delegate
                    {
                        foreach (Form f in Application.OpenForms)
                            if (f != form && f.Visible) { f.DialogResult = DialogResult.OK; return; }
                    };
                    timer.Start();
                    // Show raises the form's Load, where the fields are filled from the service.
                    form.Show();
                    // The timer is stopped once loading is done, so it cannot touch windows opened
                    // later.
                    timer.Stop();

                    Assert.Equal("40", form.Controls.Find("txtNoOfSMSSent", true)[0].Text);
                    Assert.Equal("2.1", form.Controls.Find("txtVersion", true)[0].Text);
                    // The expected text goes through the same GetRightText on the same resource,
                    // so the check holds whatever language the resource is in.
                    Assert.Equal(OPUS.General.Functions.GetRightText(OPUS.UI.General.Properties.Resources.ResText_No), form.Controls.Find("txtPauseSat", true)[0].Text);
                }
            }
            finally
            {
                // The global service and login are cleared so later tests do not reach this
                // subclass.
                OpusGlobal.Instance().MainWebService = null;
                OpusGlobal.Instance().LoginInfo = null;
            }
        }
    }
}
