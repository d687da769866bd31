using System;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using System.Globalization;
using System.Threading;
using BELSAVEL.DesktopApplication;
using Rallavik.Online.OnlineBooking.Enums;
using Rallavik.Online.OnlineBooking.Model;
using Rallavik.Online.OnlineBooking.Utilities;

namespace Rallavik.Online.OnlineBooking.Backend.Data
{
    /// <summary>
    /// The booking reminders of the clinic database: SMS settings and texts of a clinic, reminder rows
    /// in SMS linked to the booking through lnkBookingSMS, and the row checksum the desktop program
    /// keeps in RallavikChrypto. Columns are those the desktop program's SMS access uses.
    /// </summary>
    public class SMSDAC : BaseDAC
    {
        /// <summary>Status of a reminder waiting to be sent (SMS_Status.Scheduled).</summary>
        private const int ScheduledStatus = 1;

        public SMSDAC(ConnectionString connectionString) : base(connectionString)
        {
        }

        /// <summary>
        /// "Table": the clinic's SMS settings (HandleSMSReminder, SMSGuardian1, SMSGuardian2);
        /// "Table1": the booking reminder texts in use (Type, SMSTextID, Text, SendHoursBeforeAppmt,
        /// RequiresReply, Sender).
        /// </summary>
        public DataSet GetSMSSettingsAndTexts(int clinicId)
        {
            return ExecuteQuery(@"
SELECT HandleSMSReminder, SMSGuardian1, SMSGuardian2
  FROM SMSSettings
 WHERE Business_ID = @clinicId;

SELECT SMSTextID, Text, Type, SendHoursBeforeAppmt, RequiresReply, Sender
  FROM SMSText
 WHERE Business_ID = @clinicId AND InUse = 1 AND Type IN (1, 2, 3);", new SqlParameter("@clinicId", clinicId));
        }

        public int InsertPatientSms(DataSMS sms, TimeSlot timeSlot, Patient patient, Clinic clinic, Clinician clinician, CultureInfo culture)
        {
            return InsertSms(sms, timeSlot, patient, patient.MobilePhoneNumber, clinic, clinician, culture);
        }

        public int InsertGuardianSms(DataSMS sms, TimeSlot timeSlot, Patient patient, PatientGuardian guardian, Clinic clinic, Clinician clinician, CultureInfo culture)
        {
            return InsertSms(sms, timeSlot, patient, guardian.MobilePhoneNumber, clinic, clinician, culture);
        }

        public void ConnectSMSToBooking(int smsId, int bookingId)
        {
            ExecuteNonQuery("INSERT INTO lnkBookingSMS (Booking_ID, SMS_ID) VALUES (@bookingId, @smsId)",
                new List<SqlParameter> { new SqlParameter("@bookingId", bookingId), new SqlParameter("@smsId", smsId) });
        }

        /// <summary>
        /// Deletes the reminders linked to the booking and their links, as the desktop program does;
        /// with doNotDeleteSentOrAnsweredSMS set, messages with status 2 or 4 and their links stay.
        /// </summary>
        public void DeleteSmsByBookingID(int bookingId, bool doNotDeleteSentOrAnsweredSMS)
        {
            ExecuteNonQuery(@"
DECLARE @smsToRemove TABLE(id int)
INSERT INTO @smsToRemove
SELECT SMSID FROM SMS JOIN lnkBookingSMS ON SMS_ID = SMSID
 WHERE Booking_ID = @bookingId AND (@keepSent = 0 OR (Status <> 2 AND Status <> 4))
DELETE FROM lnkBookingSMS WHERE SMS_ID IN (SELECT id FROM @smsToRemove)
DELETE FROM SMS WHERE SMSID IN (SELECT id FROM @smsToRemove)",
                new List<SqlParameter> { new SqlParameter("@bookingId", bookingId), new SqlParameter("@keepSent", doNotDeleteSentOrAnsweredSMS) });
        }

        /// <summary>The checksum over the row's columns, as the desktop program computes it.</summary>
        public int GetCheckSum(int smsId)
        {
            return ExecuteScalar(@"
SELECT CHECKSUM(Type, RequiresReply, Created, Scheduled, Expire, Sent, Received, Status, Receiver, Sender, Message, ReceivedText,
                ExternalID, InfoText, MessageLabel, MessageText)
  FROM SMS WHERE SMSID = @smsId", new SqlParameter("@smsId", smsId)).GetValueOrDefault();
        }

        public void UpdateRallavikChrypto(int smsId, byte[] chrypto)
        {
            ExecuteNonQuery("UPDATE SMS SET RallavikChrypto = @chrypto WHERE SMSID = @smsId",
                new List<SqlParameter> { new SqlParameter("@chrypto", SqlDbType.VarBinary) { Value = chrypto }, new SqlParameter("@smsId", smsId) });
        }

        /// <summary>
        /// The reminder is scheduled the text's number of hours before the appointment and expires at
        /// its start; the text's {tokens} are filled with the booking's data in the clinic's culture.
        /// </summary>
        private int InsertSms(DataSMS sms, TimeSlot timeSlot, Patient patient, string receiver, Clinic clinic, Clinician clinician, CultureInfo culture)
        {
            var detokenizer = new MediaTextDetokenizer(sms.SMSText);
            detokenizer.AddPatient(patient);
            if (clinic != null) detokenizer.AddClinic(clinic);
            if (clinician != null) detokenizer.AddClinician(clinician);
            string message;
            var previousCulture = Thread.CurrentThread.CurrentCulture;
            try
            {
                Thread.CurrentThread.CurrentCulture = culture;
                detokenizer.AddTimeslotDates(timeSlot);
                message = detokenizer.Detokenize();
            }
            finally
            {
                Thread.CurrentThread.CurrentCulture = previousCulture;
            }

            return ExecuteScalar(@"
INSERT INTO SMS (Business_ID, Employee_ID, Customer_ID, User_ID, SMSText_ID, Type, RequiresReply, Created, Scheduled, Expire, Status, Receiver, Sender, Message)
VALUES (@Business_ID, @Employee_ID, @Customer_ID, @User_ID, @SMSText_ID, @Type, @RequiresReply, @Created, @Scheduled, @Expire, @Status, @Receiver, @Sender, @Message);
SELECT CAST(SCOPE_IDENTITY() AS int);", new List<SqlParameter>
            {
                new SqlParameter("@Business_ID", timeSlot.ClinicID),
                new SqlParameter("@Employee_ID", timeSlot.ClinicianID),
                new SqlParameter("@Customer_ID", patient.Id),
                new SqlParameter("@User_ID", sms.SMSUser_ID),
                new SqlParameter("@SMSText_ID", sms.SMSText_ID),
                new SqlParameter("@Type", (int)sms.SMSType),
                new SqlParameter("@RequiresReply", (int)sms.SMSRequiresReply),
                new SqlParameter("@Created", DateTime.Now),
                new SqlParameter("@Scheduled", timeSlot.Start.AddHours(-(double)sms.SendHoursBeforeAppmt)),
                new SqlParameter("@Expire", timeSlot.Start),
                new SqlParameter("@Status", ScheduledStatus),
                new SqlParameter("@Receiver", (object)receiver ?? DBNull.Value),
                new SqlParameter("@Sender", (object)sms.SMSSender ?? DBNull.Value),
                new SqlParameter("@Message", (object)message ?? DBNull.Value),
            }).GetValueOrDefault();
        }
    }
}
