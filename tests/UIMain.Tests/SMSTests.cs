using System;
using System.Data;
using OPUS.Global;
using OPUS.Data.Main;
using OPUS.Main;
using OPUS.UI.Main;
using OPUS.WebService;
using Xunit;

namespace UIMain.Tests
{
    public class SMSTests
    {
        // A mobile number with a country code ("+" or "00") is written in international form: digits only, and the
        // trunk zero after a Nordic code dropped; fewer than 8 digits is no mobile number.
        [Theory]
        [InlineData("+46 070-123 45 67", true, "+46701234567")]
        [InlineData("0046 70 123 45 67", true, "+46701234567")]
        [InlineData("+47 912 34 567", true, "+4791234567")]
        [InlineData("+47 1234", false, "")]
        public void MobileNumbersAreWrittenInInternationalForm(string entered, bool valid, string expected)
        {
            string number = entered;
            string message = "";
            bool ok = new SMS().CheckMobile(ref number, ref message);
            Assert.Equal(valid, ok);
            if (valid)
                Assert.Equal(expected, number);
        }

        private class Settings : MainWebService
        {
            public override PermissionByOwnerDS GetBusinessPermissionList(int businessId)
            {
                return new PermissionByOwnerDS();
            }

            // The business's SMS settings: the service is blocked.
            public override DataSet GetSMSSettingsByBusinessID(int businessID)
            {
                var t = new DataTable("SMSSettings");
                t.Columns.Add("Blocked", typeof(bool));
                t.Columns.Add("GWFailTime", typeof(DateTime));
                t.Columns.Add("ProcessTime", typeof(DateTime));
                t.Columns.Add("Created", typeof(DateTime));
                t.Rows.Add(true, null, null, DateTime.Now);
                var ds = new DataSet();
                ds.Tables.Add(t);
                return ds;
            }
        }

        // A message type other than the reminders, set to go a number of hours before the appointment, is scheduled
        // that many hours before the start and expires at the start.
        [Fact]
        public void AMessageSetToGoHoursBeforeTheAppointmentIsScheduledBeforeItsStart()
        {
            var setup = new DataTable("SMSSettings");
            setup.Columns.Add("Type", typeof(int));
            setup.Columns.Add("SMSTextID", typeof(int));
            setup.Columns.Add("Text", typeof(string));
            setup.Columns.Add("SendHoursBeforeAppmt", typeof(decimal));
            setup.Columns.Add("SendWhen", typeof(int));
            setup.Columns.Add("RequiresReply", typeof(int));
            setup.Columns.Add("Sender", typeof(string));
            setup.Rows.Add((int)SMS_Type.MultipleAppointmentsReminder, 1, "Hej", 3m, (int)SMS_SendWhen.XHourBeforeStart, 0, "Kliniken");
            var ds = new DataSet();
            ds.Tables.Add(setup);
            DateTime start = DateTime.Today.AddDays(2).AddHours(10);
            OpusGlobal.Instance().LoginInfo = new OPUS.General.LoginInfo { DatabaseName = "OPUS" };
            OpusGlobal.Instance().MainWebService = new Settings();
            OpusGlobal.Instance().ActiveBusiness = new Business();
            try
            {
                var messages = new SMS().SetupSMSBooking(ds, 1, 5, "Anna", "Andersson", "+46701234567", 2, 0, start, start.AddHours(1), 0);

                var message = (DataSMS)Assert.Single(messages);
                Assert.Equal(start.AddHours(-3), message.SMSScheduled);
                Assert.Equal(start, message.SMSExpire);
            }
            finally
            {
                OpusGlobal.Instance().MainWebService = null;
                OpusGlobal.Instance().LoginInfo = null;
            }
        }

        // A blocked SMS service is not ready also when no message is shown, as in the silent regeneration of reminders.
        [Fact]
        public void ABlockedServiceIsNotReadyWhenNothingIsShown()
        {
            OpusGlobal.Instance().LoginInfo = new OPUS.General.LoginInfo { DatabaseName = "OPUS" };
            OpusGlobal.Instance().MainWebService = new Settings();
            try
            {
                Assert.False(new SMS().IsServiceStateOK(1, false));
            }
            finally
            {
                OpusGlobal.Instance().MainWebService = null;
                OpusGlobal.Instance().LoginInfo = null;
            }
        }
    }
}
