using System;
using System.Collections;
using System.Data;
using System.Drawing;
using System.Reflection;
using System.Runtime.Serialization;
using System.Windows.Forms;
using OPUS.General;
using OPUS.Main;
using OPUS.UI.Scheduler;
using Xunit;

namespace UIScheduler.Tests
{
    public class NewBookingTests
    {
        const BindingFlags Any = BindingFlags.Instance | BindingFlags.NonPublic | BindingFlags.Public;

        // The planner's settings as 070 seeds them (group 3000): the ones the new booking reads.
        internal static GroupSetting PlannerSettingsOf(params (PlannerSettings code, string value)[] values)
        {
            DataTable t = new DataTable("Setting");
            foreach (string c in new[] { "SettingId", "SettingGroupCode", "SettingDataType", "DefaultValue", "Description" })
                t.Columns.Add(c);
            t.Columns.Add("SettingCode", typeof(byte));
            t.Columns.Add("SettingType", typeof(short));
            GroupSetting group = new GroupSetting();
            foreach (var v in values)
                group.Add(new Setting(t.Rows.Add(0, 3000, "Boolean", v.value, "", (byte)v.code, (short)5)));
            return group;
        }

        // The book's Booking table as the save writes a new booking into it (the columns ConvertBookingToDataSet sets).
        internal static DataSet NewBookingData()
        {
            DataSet ds = new DataSet();
            DataTable b = ds.Tables.Add("Booking");
            DataColumn id = b.Columns.Add("BookingID", typeof(int));
            id.AutoIncrement = true; id.AutoIncrementSeed = -1; id.AutoIncrementStep = -1;
            foreach (string c in new[] { "Actor_ID", "AllDayEvent", "AnnouncedDidNotTurnedUp", "BookingCategory_GUID", "BookingCode", "BookingModel_ID",
                "Business_ID", "Busy", "Called", "CancelInWeb", "ChangeInWeb", "CreatedInWorkScheduleMode", "DeletedByUser_ID", "DeletedDate",
                "DeliveryMessageType", "Description", "Duration", "End", "IsRecurring", "OriginalBookingID", "PatientHasArrived", "Private",
                "QuickCallSystem", "RecallBatch_GUID", "Recall_GUID", "RegByUser_ID", "Resource_ID", "RespEmployee_ID", "SMSReminder",
                "SetToBeCalled", "Start", "Status" })
                b.Columns.Add(c, typeof(object));
            DataTable p = ds.Tables.Add("Period");
            DataColumn pid = p.Columns.Add("PeriodID", typeof(int));
            pid.AutoIncrement = true; pid.AutoIncrementSeed = -1; pid.AutoIncrementStep = -1;
            p.Columns.Add("Booking_ID", typeof(int));
            foreach (string c in new[] { "Employee_ID", "PeriodStart", "PeriodEnd", "PeriodDuration", "Pride" })
                p.Columns.Add(c, typeof(object));
            ds.Relations.Add("Period", id, p.Columns["Booking_ID"]);
            ds.EnforceConstraints = false; // as the fetcher hands it over
            return ds;
        }

        // Closes the message boxes the book shows and counts them for the test that asked last (one timer for all).
        static int[] shownMessages;
        static Timer messageTimer;

        internal static int[] AnswerMessages()
        {
            shownMessages = new int[1];
            if (messageTimer == null)
            {
                messageTimer = new Timer { Interval = 100 };
                messageTimer.Tick += delegate
                {
                    foreach (Form f in Application.OpenForms)
                    {
                        shownMessages[0]++;
                        f.Close();
                        return;
                    }
                };
                messageTimer.Start();
            }
            return shownMessages;
        }

        internal static Booking NewBooking(long id, DateTime start, int duration)
        {
            DataTable actor = new DataTable("Patient");
            actor.Columns.Add("ActorID", typeof(int));
            actor.Columns.Add("ActorType", typeof(short));
            actor.Rows.Add(41);
            actor.AcceptChanges();
            OPUS.Data.Main.Patient patient = new OPUS.Data.Main.Patient(actor.Rows[0]);
            Booking b = new Booking(null, patient, id, 5, 1, start.Hour, start.Minute, duration, "", "", "", "Check-up", Color.White, true, "");
            b.Date = start;
            b.Resource = new Resource(3, "Chair", "", "", "");
            b.Status = eBookingStatus.Open;
            return b;
        }

        // A new booking from the book's selection (NewBooking, without the booking form): over another open booking of
        // the same chair it is refused with the double-booking message and nothing is saved; in free time it goes into the book's Booking table with its
        // start, length, chair, employee and patient, and on to the server, which without a login answers with its error.
        [Fact]
        public void ANewBookingIsSavedOnlyInFreeTimeWithItsValues()
        {
            var ui = (OPUS.UI.Scheduler.UIScheduler)FormatterServices.GetUninitializedObject(typeof(OPUS.UI.Scheduler.UIScheduler));
            ui.groupSettings = PlannerSettingsOf((PlannerSettings.InheritEmpBooking, "false"));
            DataSet ds = NewBookingData();
            typeof(OPUS.UI.Scheduler.UIScheduler).GetField("_dsSchedulerBooking", Any).SetValue(ui, ds);
            TimeSlots fetched = new TimeSlots();
            fetched.Add(NewBooking(7, new DateTime(2026, 3, 4, 9, 0, 0), 60));
            typeof(OPUS.UI.Scheduler.UIScheduler).GetField("_fetchedBookings", Any).SetValue(ui, fetched);
            MethodInfo open = typeof(OPUS.UI.Scheduler.UIScheduler).GetMethod("OpenNewBooking", Any);
            Func<Booking, object> book = b => open.Invoke(ui, new object[] { false, null, new ArrayList { b }, "", new TimeSlots(), false });

            var messages = AnswerMessages();
            Assert.Equal(DialogResult.No, book(NewBooking(-1, new DateTime(2026, 3, 4, 9, 30, 0), 30)));
            Assert.Equal(1, messages[0]); // the double-booking message
            Assert.Equal(0, ds.Tables["Booking"].Rows.Count);

            Exception e = Record.Exception(() => book(NewBooking(-1, new DateTime(2026, 3, 4, 10, 0, 0), 45)));
            e = e is TargetInvocationException ? e.InnerException : e;
            Assert.Equal("You are not logged in.", e.Message);
            DataRow saved = ds.Tables["Booking"].Rows[0];
            Assert.Equal(new DateTime(2026, 3, 4, 10, 0, 0), Convert.ToDateTime(saved["Start"]));
            Assert.Equal(45, Convert.ToInt32(saved["Duration"]));
            Assert.Equal(3, Convert.ToInt32(saved["Resource_ID"]));
            Assert.Equal(5, Convert.ToInt32(saved["RespEmployee_ID"]));
            Assert.Equal(41, Convert.ToInt32(saved["Actor_ID"]));
        }

        // A new booking from the book's selection over a blocking preblock of its chair (a standard preblock holds its
        // time free of every booking) is refused with the preblock's warning, and nothing is saved.
        [Fact]
        public void ANewBookingOverABlockingPreblockIsRefused()
        {
            var ui = (OPUS.UI.Scheduler.UIScheduler)FormatterServices.GetUninitializedObject(typeof(OPUS.UI.Scheduler.UIScheduler));
            ui.groupSettings = PlannerSettingsOf((PlannerSettings.InheritEmpBooking, "false"));
            DataSet ds = NewBookingData();
            typeof(OPUS.UI.Scheduler.UIScheduler).GetField("_dsSchedulerBooking", Any).SetValue(ui, ds);
            typeof(OPUS.UI.Scheduler.UIScheduler).GetField("_fetchedBookings", Any).SetValue(ui, new TimeSlots());
            DateTime start = new DateTime(2026, 3, 4, 10, 0, 0);
            PreBlock preblock = new PreBlock(ePreblockType.Standard, true, -1, DateTime.MinValue, start, 60, Color.Gray, "Emergencies", "", 0,
                (short)ePreblockValidFor.OnlyResources, false, false);
            preblock.Date = start;
            preblock.Resource = new Resource(3, "Chair", "", "", "");
            TimeSlots preblocks = new TimeSlots();
            preblocks.Add(preblock);
            typeof(OPUS.UI.Scheduler.UIScheduler).GetField("_fetchedPreblocks", Any).SetValue(ui, preblocks);
            MethodInfo open = typeof(OPUS.UI.Scheduler.UIScheduler).GetMethod("OpenNewBooking", Any);

            var messages = AnswerMessages();
            Assert.Equal(DialogResult.Cancel, open.Invoke(ui, new object[] { false, null, new ArrayList { NewBooking(-1, start.AddMinutes(15), 30) }, "", new TimeSlots(), false }));
            Assert.Equal(1, messages[0]); // the preblock's warning
            Assert.Equal(0, ds.Tables["Booking"].Rows.Count);
        }
    }
}
