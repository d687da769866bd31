using System;
using System.Data;
using System.Linq;
using System.Reflection;
using System.Runtime.Serialization;
using System.Text;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using OPUS.Data.Main;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.Main;
using OPUS.WebService;
using Xunit;

namespace OPUSMain.Tests
{
    public class SMSSendListTests
    {
        // The clinic's permissions, its SMS settings (in use, its service run today), an empty SMS data set and the type's
        // setup, as the server hands them; everything else goes on to the database.
        private class SMSService : MainWebService
        {
            public override PermissionByOwnerDS GetBusinessPermissionList(int businessId)
            {
                return new PermissionByOwnerDS();
            }

            public override DataSet GetSMSSettingsByBusinessID(int businessID)
            {
                return Table("SMSSettings", "UseSMS Blocked GWFailTime ProcessTime Created", (short)1, false, DBNull.Value, DateTime.Now, DateTime.Now);
            }

            public static string Setups = "";

            public override DataSet GetSMSSetupByBusinessIDANDType(int businessID, int type)
            {
                Setups += businessID + "/" + type + " ";
                return Table("SMSSettings", "SMSTextID Text SendHoursBeforeAppmt SendWhen RequiresReply Sender", 1, "", 24m, DBNull.Value, DBNull.Value, "OPUS");
            }

            public override DataSet GetSMSByBookingID(long bookingID, SMS_Type smstype)
            {
                DataSet ds = Table("SMS", "SMSID Business_ID Employee_ID User_ID Customer_ID Message Receiver Type Created Scheduled SMSText_ID " +
                    "MessageLabel RequiresReply Sender Status Expire Sent ReceivedText Received");
                ds.Tables.Add(Table("lnkBookingSMS", "Booking_ID SMS_ID").Tables[0].Copy());
                return ds;
            }
        }

        private static DataSet Table(string name, string columns, params object[] row)
        {
            var t = new DataTable(name);
            foreach (string c in columns.Split(' '))
                t.Columns.Add(c, typeof(object));
            if (row.Length > 0)
                t.Rows.Add(row);
            t.AcceptChanges();
            var ds = new DataSet();
            ds.Tables.Add(t);
            return ds;
        }

        // The day's list as GetToday binds it: a booking of Anna (no mobile number, wants SMS) and one of Bo.
        private static DataSet Bookings()
        {
            var t = new DataTable("Booking");
            foreach (string c in "BookingID RespEmployee_ID Business_ID Resource_ID Actor_ID Duration CustomerNo EmployeeID DentalRecord JournalFinished".Split(' '))
                t.Columns.Add(c, typeof(int));
            foreach (string c in "Start PatientHasArrived NextAppointment".Split(' '))
                t.Columns.Add(c, typeof(DateTime));
            foreach (string c in "Description ResourceName Home Work Mobile Pride CustomerDisplayedName DisplayedPersonalNo EmployeeDisplayedName".Split(' '))
                t.Columns.Add(c);
            t.Columns.Add("Status", typeof(short));
            t.Columns.Add("Protected", typeof(bool));
            t.Columns.Add("SMS", typeof(bool));
            t.Columns.Add("AddressProtection", typeof(byte));
            foreach (object[] b in new[] { new object[] { 101, 11, 1001, "", "Andersson, Anna", true, 9 }, new object[] { 102, 12, 1002, "070-123 45 67", "Berg, Bo", false, 10 } })
            {
                DataRow r = t.NewRow();
                r["BookingID"] = b[0]; r["Actor_ID"] = b[1]; r["CustomerNo"] = b[2]; r["Mobile"] = b[3]; r["CustomerDisplayedName"] = b[4]; r["SMS"] = b[5];
                r["Start"] = DateTime.Today.AddDays(1).AddHours((int)b[6]); r["Duration"] = 30; r["RespEmployee_ID"] = 7; r["Business_ID"] = 1;
                r["Status"] = (short)1; r["DentalRecord"] = 0; r["JournalFinished"] = 0;
                t.Rows.Add(r);
            }
            var ds = new DataSet();
            ds.Tables.Add(t);
            return ds;
        }

        /// <summary>
        /// The day list (055's frmToday) made as its menu item makes it, with both bookings chosen, sends the first reminder
        /// from its SMS menu. The send list that opens is handed to onScreen; the confirmation is answered Yes, and any
        /// other box is closed and noted with its text.
        /// </summary>
        private static string SendFromDayList(Action<frmSMSSendList> onScreen)
        {
            Type todayType = Type.GetType("OPUS.UI.Scheduler.frmToday, OPUS.UI.Scheduler", true);
            const BindingFlags members = BindingFlags.Instance | BindingFlags.NonPublic;
            var seen = new StringBuilder();
            OpusGlobal g = OpusGlobal.Instance();
            Form today = null;
            try
            {
                using (var main = new frmOPUS(new string[0]))
                using (var timer = new Timer { Interval = 100 })
                {
                    main.Show();
                    // behind the login: the session (its database on this machine), the server's answers above, the provider
                    g.RefreshSMSState();
                    g.LoginInfo = new LoginInfo { ConnectionString = "Data Source=localhost,1;Initial Catalog=Opus;User ID=opus;Password=a;Connect Timeout=1" };
                    g.MainWebService = new SMSService();
                    g.DSControlFiller = new DSControlFiller();
                    g.DSControlFiller.Employee.Rows.Add(7, "Eva Ek");
                    g.ActiveEmployeeHandler = (EmployeeHandler)FormatterServices.GetUninitializedObject(typeof(EmployeeHandler));
                    g.ActiveEmployeeHandler.Orthodontist = false;
                    bool handed = false;
                    Exception failed = null;
                    timer.Tick += (s, e) =>
                    {
                        foreach (Form f in Application.OpenForms.Cast<Form>().Where(f => f != main && f != today && f.Visible).ToList())
                        {
                            if (f is frmSMSSendList list)
                            {
                                if (!handed)
                                    list.BeginInvoke((Action)(() =>
                                    {
                                        try { onScreen(list); }
                                        catch (Exception ex) { failed = ex; }
                                        list.Close();
                                    }));
                                handed = true;
                                continue;
                            }
                            string text = string.Join(" ", f.GetType().GetFields(members).Where(x => x.FieldType == typeof(string) && x.Name.Contains("text")).Select(x => x.GetValue(f)));
                            seen.AppendLine(f.GetType().Name + " " + text);
                            f.DialogResult = text.Contains("frmSMSSendList_SendConfirmation") ? DialogResult.Yes : DialogResult.Cancel;
                        }
                    };
                    timer.Start();
                    today = (Form)Activator.CreateInstance(todayType, true); // its date's list stops at the connection
                    DataSet day = Bookings();
                    todayType.GetProperty("dsSearchResult", members).SetValue(today, day);
                    var grid = (UltraGrid)todayType.GetField("gridList", members).GetValue(today);
                    grid.BindingContext = new BindingContext();
                    grid.SetDataBinding(day, "Booking"); // the day's bookings, band 0 as the list binds them
                    grid.CreateControl();
                    grid.Rows[0].Selected = true;
                    grid.Rows[1].Selected = true;
                    seen.Clear();
                    todayType.GetMethod("mnuItem_Reminder1_Click", members).Invoke(today, new object[] { new MenuItem(), EventArgs.Empty });
                    today.Dispose();
                    Assert.True(handed, seen.ToString());
                    if (failed != null)
                        throw new Exception("on the send list", failed);
                }
            }
            finally
            {
                g.ActiveBusinessHandler = null;
                g.ActiveCustomerHandler = null;
                g.ActiveEmployeeHandler = null;
                g.DSControlFiller = null;
                g.MainWebService = null;
                g.LoginInfo = null;
                g.RefreshSMSState();
            }
            return seen.ToString();
        }

        private static string[] Row(frmSMSSendList list, int row)
        {
            var grid = (DataGridView)list.Controls.Find("gridSMS", true)[0];
            return grid.Rows[row].Cells.Cast<DataGridViewCell>().Select(c => Convert.ToString(c.Value)).ToArray();
        }

        // The day list's SMS menu (a reminder for the two chosen bookings) opens the send list through the main window: one
        // row per booking (customer number, name, mobile, whether the patient wants SMS) and the type's text.
        [Fact]
        public void TheDayListsSendOpensOneRowPerBookingWithTheTypesText()
        {
            string[] first = null, second = null;
            string text = null;
            SendFromDayList(list =>
            {
                Assert.Equal(2, ((DataGridView)list.Controls.Find("gridSMS", true)[0]).Rows.Count);
                first = Row(list, 0);
                second = Row(list, 1);
                text = list.Controls.Find("txtSMS", true)[0].Text;
            });
            Assert.Equal(new[] { "1001", "Andersson, Anna", "", "frmSMSSendList_WantSMS_Yes", "" }, first);
            Assert.Equal(new[] { "1002", "Berg, Bo", "070-123 45 67", "", "" }, second);
            Assert.Equal("frmSMSTexts_DefaultText_Reminder1", text);
        }

        // Send, once confirmed: the booking with no mobile number is shown with the reason and not sent; the other's SMS,
        // set up for its patient (the patient in focus) on the clinic's settings, goes to SMS.UpdateSMS, whose status check
        // stops here at the database connection.
        [Fact]
        public void SendSkipsTheRowWithNoMobileAndHandsTheOtherToUpdateSMS()
        {
            OpusGlobal g = OpusGlobal.Instance();
            DataTable actors = Table("Patient", "ActorID FirstName LastName Mobile Work", 1, "", "", "", "031-100 00 00").Tables[0];
            actors.Rows.Add(12, "Bo", "Berg", "070-123 45 67", "");
            actors.AcceptChanges();
            string[] first = null, second = null;
            SMSService.Setups = "";
            string seen = SendFromDayList(list =>
            {
                // the clinic (its number 1, as the bookings') and Bo, the patient in focus
                g.ActiveBusiness = new Business(actors.Rows[0]);
                g.ActiveCustomer = new Customer(actors.Rows[1]);
                ((Button)list.Controls.Find("cmdSend", true)[0]).PerformClick();
                first = Row(list, 0);
                second = Row(list, 1);
            });
            Assert.Equal("SMS_ErrMsg_NoValidNumber", first[4]);
            Assert.Equal("", second[4]);
            Assert.Equal("1/1 ", SMSService.Setups);   // Bo's reminder only, on the clinic's setup of the type
            Assert.Contains("SqlException", seen);   // the send's error box: UpdateSMS's status check at the connection
        }
    }
}
