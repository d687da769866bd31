/*
 * Keeps at most one pending consolidated reminder SMS per customer and day in step with that
 * customer's same-day appointment reminders. Each public entry point first checks the active
 * business's setting and then loads the day's reminder rows. It counts the distinct appointment
 * times and then creates, rewrites or cancels the pending consolidated message. All writes go
 * through the SMS object given to the constructor. BuildText turns reminder rows into the message
 * body using a resource format string, and BuildExampleText fills the same format with fixed
 * sample values for display. Every read uses a new SMSFetcher, so no cached data is carried
 * between calls.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Globalization;
using System.Linq;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.Main.Properties;
using OPUS.DataAccess.Main;

namespace OPUS.UI.Main
{
    public class ConsolidatedSMSVisitor

    {
        /// <summary>
        /// Converts stored SMS rows to DataSMS and persists changes through UpdateSMS; every write
        /// in this class goes through this object.
        /// </summary>
        private readonly SMS _sms;

        /// <summary>
        /// Taken from OpusGlobal.Instance() at construction; it supplies the active business's
        /// ActorID and CompanyName and the customer lookups used by BuildText.
        /// </summary>
        private readonly OpusGlobal _opusGlobal;


        public ConsolidatedSMSVisitor( SMS sms)
        {
            _sms = sms;
            _opusGlobal = OpusGlobal.Instance();

        }

        /// <summary>
        /// Reads the MultipleAppointmentReminder flag from the first SMSSettings row of the active
        /// business. No rows, or a DBNull value, means disabled. Settings are fetched on every
        /// call, so a changed flag takes effect on the next event. The method is virtual, so a
        /// subclass can supply the answer instead.
        /// </summary>
        protected virtual bool IsConsolidatedReminderEnabled()
        {

            int actorID = _opusGlobal.ActiveBusiness.ActorID;
            DataRowCollection rows = new SMSFetcher().GetSMSSettingsByBusinessID(actorID).Tables["SMSSettings"].Rows;
            if (rows.Count == 0) return false;
            object value = rows[0]["MultipleAppointmentReminder"];
            return value != DBNull.Value && (bool)value;
        }

    /// <summary>
    /// Fills the same format string as BuildText, with arguments in the same order: a sample name,
    /// a count of 2, two sample appointment lines, today's date in the current UI culture and the
    /// real company name. This gives a preview that matches the real message layout.
    /// </summary>
    public static string BuildExampleText(OpusGlobal opusGlobal)
            {
                CultureInfo culture = System.Globalization.CultureInfo.CurrentUICulture;
                string today = DateTime.Today.ToString("dddd d MMMM yyyy", culture);
                string appointmentList = " 1. 09:00 – Prophylaxis, Anna Hansen\n 2. 11:00 – Check-up, Erik Larsen";
                string companyName = opusGlobal.ActiveBusiness.CompanyName;
                return string.Format(Resources.frmSMS_MultipleAppointmentsReminder, new object[]
                {
                    "John Doe",
                    2,
                    today,
                    appointmentList,
                    companyName
                });
            }

            /// <summary>
            /// Rows that share an AppointmentTime collapse to the first such row, and the rest are
            /// sorted by time. The rows must not be empty, because list[0] is read; callers only
            /// get here after counting at least two distinct times. Example: rows at 09:00, 09:00
            /// and 11:00 give two lines, " 1. 09:00 – Desc, Employee" and " 2. 11:00 – …", with a
            /// count of 2.
            /// </summary>
            private string BuildText(int actorID, DataRowCollection rows)
            {
                CultureInfo culture = CultureInfo.CurrentUICulture;
                var list = (from r in rows.Cast<DataRow>()
                    select new
                    {
                        // The unboxing cast needs a non-null DateTime here; a DBNull in
                        // AppointmentTime throws.
                        Time = (DateTime)r["AppointmentTime"],
                        Desc = r["AppointmentDescription"].ToString().Trim(),
                        Employee = r["EmployeeName"].ToString().Trim()
                    }
                    into g
                    group g by g.Time
                    into g
                    select g.First() into a
                    orderby a.Time
                    select a).ToList();
                Customer customer = _opusGlobal.GetCustomer(actorID).Data;
                // Trim drops the joining space when either the first or the last name is empty.
                string name = (customer.FirstName + " " + customer.LastName).Trim();
                // After ordering, list[0] is the earliest appointment, so its date stands for the
                // whole day.
                string date = list[0].Time.Date.ToString("dddd d MMMM yyyy", culture);
                IEnumerable<string> values = list.Select((a, i) =>
                {
                    string[] parts = new string[]
                    {
                        a.Desc,
                        a.Employee
                    }
                    .Where(s => !string.IsNullOrEmpty(s))
                    .ToArray<string>();
                    // Empty parts are filtered out first. With both missing, the line is just the
                    // number and time; with one missing, no comma appears.
                    string details = parts.Length != 0 ? " – " + string.Join(", ", parts) : "";
                    // The Select index i is zero-based, so the numbering shown starts at 1.
                    return string.Format(" {0}. {1:HH:mm}{2}", i + 1, a.Time, details);
                });
                string companyName =
                    _opusGlobal.ActiveBusiness.CompanyName;
                return string.Format(Resources.frmSMS_MultipleAppointmentsReminder,
                    name, list.Count, date, string.Join("\n", values), companyName);
            }

            private static DataSet FetchSameDayReminders(int actorID, DateTime date)
            {
                return new SMSFetcher().GetSameDayReminderDataForPatient(actorID, date);
            }

            private static int FetchPendingConsolidatedSmsId(int actorID, DateTime date)
            {
                return new SMSFetcher().GetPendingConsolidatedSmsId(actorID, date);
            }

            private static DataSet FetchSmsById(int smsId)
            {
                return new SMSFetcher().GetConsolidatedSMSById(smsId);
            }

            private static DataSet FetchSmsTemplate()
            {
                // Called with booking ID -1 and type -1; the returned DataSet is what UpdateSMS
                // receives when a new consolidated message is written.
                return new SMSFetcher().GetSMSByBookingID(-1L, (SMS_Type) (-1));
            }

            /// <summary>
            /// With fewer than two distinct appointment times, any pending consolidated message is
            /// cancelled. Otherwise the pending message's text and schedule are refreshed, or, when
            /// none exists, a new one is built from the sender, business and receivers in
            /// smsContext.
            /// </summary>
            public void ReconcileConsolidatedSMS(int customerID, DateTime date, DataSMS smsContext)
            {
                if (!IsConsolidatedReminderEnabled()) return;
                if (customerID <= 0) return;
                DataRowCollection rows = FetchSameDayReminders(customerID, date.Date).Tables["Reminders"].Rows;
                // Several reminders at the same time count once, so two bookings at one slot do
                // not start a consolidated message.
                int appointmentTimes = rows.Cast<DataRow>().Select(r => (DateTime) r["AppointmentTime"])
                    .Distinct<DateTime>().Count<DateTime>();
                int pendingSmsId = FetchPendingConsolidatedSmsId(customerID, date.Date);
                if (appointmentTimes < 2)
                {
                    if (pendingSmsId <= 0) return;
                    DataSet dataSet = FetchSmsById(pendingSmsId);
                    if (dataSet.Tables["SMS"].Rows.Count == 0) return;
                    DataSMS dataSMS =
                        _sms.ConvertSMSDataRowToDataSMS(dataSet.Tables["SMS"].Rows[0], 0L);
                    dataSMS.SMSStatus = SMS_Status.Cancelled;
                    dataSMS.SMSDirty = true;
                    _sms.UpdateSMS(dataSet, dataSMS);
                    return;
                }
                else
                {
                    // The send time is one hour after the latest individual reminder's Scheduled
                    // value, but never earlier than one hour from now. Example: if the latest is
                    // 07:30 and it is now 10:00, the result is 11:00; at 06:00 the result is
                    // 08:30.
                    DateTime t = rows.Cast<DataRow>().Select(r => (DateTime) r["Scheduled"])
                        .Max<DateTime>();
                    DateTime dateTime = new DateTime[]
                    {
                        t.AddHours(1.0),
                        DateTime.Now.AddHours(1.0)
                    }.Max<DateTime>();
                    string text =this.BuildText(customerID, rows);
                    if (pendingSmsId > 0)
                    {
                        DataSet dataSet = FetchSmsById(pendingSmsId);
                        if (dataSet.Tables["SMS"].Rows.Count == 0) return;
                        DataSMS dataSMS =
                            _sms.ConvertSMSDataRowToDataSMS(dataSet.Tables["SMS"].Rows[0], 0L);
                        double totalSeconds = Math.Abs((dataSMS.SMSScheduled - dateTime).TotalSeconds);
                        // The write is skipped when the text is identical and the schedule is
                        // within 60 seconds, so repeated calls with unchanged data do not rewrite
                        // the row.
                        if (dataSMS.SMSText == text && totalSeconds < 60.0) return;
                        dataSMS.SMSText = text;
                        dataSMS.SMSScheduled = dateTime;
                        // The message expires at 23:00 on the appointment day.
                        dataSMS.SMSExpire = date.Date.AddHours(23.0);
                        dataSMS.SMSDirty = true;
                        _sms.UpdateSMS(dataSet, dataSMS);
                        return;
                    }
                    else
                    {
                        // With no context there is no sender, business or receiver list to copy,
                        // so nothing is created.
                        if (smsContext == null) return;
                        var dataSMS = new DataSMS
                        {
                            SMSID = 0,
                            SMSBookingID = 0L,
                            SMSCustomer_ID = customerID,
                            SMSBusiness_ID = smsContext.SMSBusiness_ID,
                            SMSEmployee_ID = smsContext.SMSEmployee_ID,
                            SMSUser_ID = smsContext.SMSUser_ID,
                            SMSReceivers = smsContext.SMSReceivers,
                            SMSType = SMS_Type.ConsolidatedReminder,
                            SMSText = text,
                            SMSCreated = DateTime.Now,
                            SMSStatus = SMS_Status.Queued,
                            SMSScheduled = dateTime,
                            SMSExpire = date.Date.AddHours(23.0),
                            SMSText_ID = 0,
                            SMSSender = smsContext.SMSSender,
                            SMSRequiresReply = SMS_RequireReply.No,
                            SMSDirty = true
                        };
                        DataSet smsByBookingID = FetchSmsTemplate();
                        _sms.UpdateSMS(smsByBookingID, dataSMS);

                    }
                }
            }

            /// <summary>
            /// Runs when an individual reminder is queued. It writes a consolidated message,
            /// reusing the pending message's ID if one exists and using 0 otherwise. Unlike
            /// ReconcileConsolidatedSMS, it never cancels and always writes, with no check for an
            /// unchanged message.
            /// </summary>
            public void OnSMSQueued(DataSMS sms)
            {
                if (!IsConsolidatedReminderEnabled()) return;
                // An ActivityStart of DateTime.MinValue means there is no appointment date to
                // group by, so nothing is done.
                if (sms.SMSCustomer_ID <= 0 || sms.ActivityStart == DateTime.MinValue) return;
                DateTime date = sms.ActivityStart.Date;
                DataRowCollection rows =
                    FetchSameDayReminders(sms.SMSCustomer_ID, date).Tables["Reminders"].Rows;
                int appointmentTimes = rows.Cast<DataRow>().Select(r => (DateTime) r["AppointmentTime"])
                    .Distinct<DateTime>().Count<DateTime>();
                if (appointmentTimes < 2) return;

                DateTime t = rows.Cast<DataRow>().Select(r => (DateTime) r["Scheduled"])
                    .Max<DateTime>();
                DateTime dateTime = new DateTime[]
                {
                    t.AddHours(1.0),
                    DateTime.Now.AddHours(1.0)
                }.Max<DateTime>();
                string text = this.BuildText(sms.SMSCustomer_ID, rows);
                int pendingSmsId = FetchPendingConsolidatedSmsId(sms.SMSCustomer_ID, date);
                var dataSMS = new DataSMS
                {
                    SMSID = ((pendingSmsId > 0) ? pendingSmsId : 0),
                    SMSBookingID = 0L,
                    SMSCustomer_ID = sms.SMSCustomer_ID,
                    SMSBusiness_ID = sms.SMSBusiness_ID,
                    SMSEmployee_ID = sms.SMSEmployee_ID,
                    SMSUser_ID = sms.SMSUser_ID,
                    SMSReceivers = sms.SMSReceivers,
                    SMSType = SMS_Type.ConsolidatedReminder,
                    SMSText = text,
                    SMSCreated = DateTime.Now,
                    SMSStatus = SMS_Status.Queued,
                    SMSScheduled = dateTime,
                    SMSExpire = date.Date.AddHours(23.0),
                    SMSText_ID = 0,
                    SMSSender = sms.SMSSender,
                    SMSRequiresReply = SMS_RequireReply.No,
                    SMSDirty = true
                };
                DataSet smsByBookingID = FetchSmsTemplate();
                _sms.UpdateSMS(smsByBookingID, dataSMS);
            }

            /// <summary>
            /// Runs when an individual reminder is cancelled, and acts only if a pending
            /// consolidated message exists. If fewer than two distinct times remain, that message
            /// is cancelled. Otherwise only its text is rebuilt, and its scheduled time is left as
            /// it was.
            /// </summary>
            public void OnSMSCancelled(DataSMS sms)
            {
                if (!IsConsolidatedReminderEnabled()) return;
                if (sms.SMSCustomer_ID <= 0 || sms.ActivityStart == DateTime.MinValue) return;
                DateTime date = sms.ActivityStart.Date;
                int pendingSmsId = FetchPendingConsolidatedSmsId(sms.SMSCustomer_ID, date);
                if (pendingSmsId <= 0)
                {
                    return;
                }
                DataRowCollection rows =
                    FetchSameDayReminders(sms.SMSCustomer_ID, date).Tables["Reminders"].Rows;
                DataSet dataSet = FetchSmsById(pendingSmsId);
                if (dataSet.Tables["SMS"].Rows.Count == 0) return;
                if (rows.Cast<DataRow>().Select((r) => (DateTime) r["AppointmentTime"]).Distinct<DateTime>()
                        .Count<DateTime>() < 2)
                {
                    DataSMS cancelledSms =
                        _sms.ConvertSMSDataRowToDataSMS(dataSet.Tables["SMS"].Rows[0], 0L);
                    cancelledSms.SMSStatus = SMS_Status.Cancelled;
                    cancelledSms.SMSDirty = true;
                    _sms.UpdateSMS(dataSet, cancelledSms);
                    return;
                }
                else
                {
                    string text = this.BuildText(sms.SMSCustomer_ID, rows);
                    DataSMS updatedSms = _sms.ConvertSMSDataRowToDataSMS(dataSet.Tables["SMS"].Rows[0],0L);
                    updatedSms.SMSText = text;
                    updatedSms.SMSDirty = true;
                    _sms.UpdateSMS(dataSet, updatedSms);

                }
            }
        }
    }
