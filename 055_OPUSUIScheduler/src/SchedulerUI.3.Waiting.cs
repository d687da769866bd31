// Left out: members that wait for what stands nowhere in the build; the project file names the reason.
// Moved unchanged from SchedulerUI.3.cs; each member with its first error:
//   private string GetDeliveryTypeDescription(DeliveryMessageType deliveryMessageType)  --  CS0117: 'DeliveryMessageType' does not contain a definition for 'PrintInProcess'
//   private void DeleteSMSPatientWithoutCustomerNo(Booking booking)  --  CS0117: 'SMS_Type' does not contain a definition for 'PatientReminder'
//   private void UpdateQuickCallSystemBooking(int ghostBookingId, long newBookingID)  --  CS0117: 'BookingDataSelection' does not contain a definition for 'SchedulerBooking'
using System;
using System.Collections.Generic;
using System.Linq;
using System.Drawing;
using System.Data;
using Opus = OPUS.Global;
using OPUS.BusinessLogic;
// stands nowhere: using OPUS.BusinessLogic.Scheduler;
using OPUS.Global;
using OPUS.Main;
using System.Collections;
using System.Windows.Forms;
// stands nowhere: using GapOptionInterval = OPUS.BusinessLogic.WorkingHour.GapOptionInterval;
// stands nowhere: using OpusWorkingHour = OPUS.BusinessLogic.WorkingHour;
namespace OPUS.UI.Scheduler
{
    using Infragistics.Win.UltraWinGrid;
    using OPUS.DataAccess.Main;
    // stands nowhere: using OPUS.Main.Print;
    // stands nowhere: using OPUS.Shared.UI;
    using OPUS.UI.General;
    using OPUS.UI.Main;
    // stands nowhere: using OPUS.Utilities;
    // stands nowhere: using OPUS.Utilities.Sort;
    // stands nowhere: using ActiveReportsSleeper = OPUS.Utilities.ActiveReportsSleeper;
    using BookingDataSelection = OPUS.Data.Scheduler.BookingDataSelection;
    // stands nowhere: using BusinessLogic.Common.UI;
    using DataAccess.Main;
    // stands nowhere: using Feature = OPUS.Global.Feature;
    // stands nowhere: using FolderNames = OPUS.Global.FolderNames;
    // stands nowhere: using FromOperation = OPUS.Lib.FromOperation;
    using IntPtr = System.IntPtr;
    // stands nowhere: using OpusBilling = OPUS.UI.Billing.OpusBilling;
    using OpusBusiness = OPUS.Data.Main.Business;
    // stands nowhere: using OpusDictionary = OPUS.UI.Main.OpusDictionary;
    // stands nowhere: using OpusHBF = OPUS.UI.Main.OpusHBF;
    // stands nowhere: using OpusHelpDesk = OPUS.UI.HelpDesk.OpusHelpDesk;
    // stands nowhere: using OpusMain = OPUS.UI.Main.OpusMain;
    // stands nowhere: using OpusMessageBox = OPUS.UI.Main.OpusMessageBox;
    // stands nowhere: using Patient = OPUS.BusinessLogic.Patient;
    // stands nowhere: using PeriodicModes = OPUS.Utilities.PeriodicModes;
    // stands nowhere: using ReminderTicket = OPUS.Data.Main.ReminderTicket;
    // stands nowhere: using ReminderTicketDataSelection = OPUS.Data.Main.ReminderTicketDataSelection;
    // stands nowhere: using ReportNames = OPUS.Global.ReportNames;
    // stands nowhere: using ReportPrint = OPUS.Main.Print.ReportPrint;
    // stands nowhere: using ScheduleWorkingHourDataSelection = OPUS.Data.Scheduler.ScheduleWorkingHourDataSelection;
    // stands nowhere: using UIMain = OPUS.UI.Main.UIMain;
    // stands nowhere: using OPUS.Utilities.Debug;
    // stands nowhere: using OPUS.UI.General.PrintS;
    // stands nowhere: using OPUS.UI.Scheduler.AppGrid;
    // stands nowhere: using OPUS.UI.Scheduler.AppGrid.Handlers;
    using Infragistics.Win;
    using Infragistics.Win.UltraWinEditors;
    using Color = System.Drawing.Color;
    using Cursors = System.Windows.Forms.Cursors;
    // stands nowhere: using OPUS.UI.Scheduler.Data;
    // stands nowhere: using ActionParams = OPUS.Main.ActionParams;
    // stands nowhere: using CreateBookingCallListProgram = OPUS.Main.CreateBookingCallListProgram;
    // stands nowhere: using OPUS.UI.Scheduler.Sms;
    public partial class SchedulerUI
    {
        /// <summary>
        /// Adds one text per channel, in the order calling card/print, email, SMS. Each text
        /// appears at most once however many of its flags are set, and the texts are joined with "
        /// och ". For example, SMS | Email_Complete gives the email text, " och ", then the SMS
        /// text. No matching flag gives an empty string.
        /// </summary>
        private string GetDeliveryTypeDescription(DeliveryMessageType deliveryMessageType)
        {
            var res = new List<string>();
            if (deliveryMessageType.HasFlag(DeliveryMessageType.CallingCard) ||
                deliveryMessageType.HasFlag(DeliveryMessageType.PrintInProcess) ||
                deliveryMessageType.HasFlag(DeliveryMessageType.PrintComplete) ||
                deliveryMessageType.HasFlag(DeliveryMessageType.PrintVerfied))
            {
                res.Add(Properties.Resources.frmGetBatchBookings_dgvBatchObjects_CallingCardError_Text);
            }
            if (deliveryMessageType.HasFlag(DeliveryMessageType.Email) ||
                deliveryMessageType.HasFlag(DeliveryMessageType.Email_In_Process) ||
                deliveryMessageType.HasFlag(DeliveryMessageType.Email_Complete))
            {
                res.Add(Properties.Resources.frmGetBatchBookings_dgvBatchObjects_EmailError_Text);
            }
            if (deliveryMessageType.HasFlag(DeliveryMessageType.SMS) ||
                deliveryMessageType.HasFlag(DeliveryMessageType.SMS_In_Process) ||
                deliveryMessageType.HasFlag(DeliveryMessageType.SMS_Complete))
            {
                res.Add(Properties.Resources.frmGetBatchBookings_dgvBatchObjects_SMSError_Text);
            }
            return string.Join(" och ", res);
        }

        /// <summary>
        /// Removes only the messages for this booking that are of the four reminder and
        /// care-contact types and still have status Waiting. Messages of other types or statuses
        /// stay. A booking with none is left untouched.
        /// </summary>
        private void DeleteSMSPatientWithoutCustomerNo(Booking booking)
        {
            SMS sms = new SMS();
            DataSet dsSMS = sms.GetSMSByBookingID(booking.BookingID);

            List<SMS_Type> SearchSMSTypeList = new List<SMS_Type>
                                                   {
                                                       SMS_Type.PatientReminder,
                                                       SMS_Type.CareContact,
                                                       SMS_Type.RebookingReminder,
                                                       SMS_Type.CareContactReminder
                                                   };

            ArrayList arrSMS = sms.ConvertSMSDataSetToArrayList(
                dsSMS, booking.BookingID, SearchSMSTypeList);
            if (arrSMS.Count > 0)
            {
                foreach (OPUS.Data.Main.DataSMS dataSMS in arrSMS)
                {
                    if (dataSMS.SMSStatus == SMS_Status.Waiting)
                    {
                        // Each message is deleted under the customer id from its own row, not one
                        // taken from the booking.
                        sms.DeleteSMS(dataSMS.SMSID, dataSMS.SMSCustomer_ID);
                    }
                }
            }
        }

        /// <summary>
        /// Uppdatera egenskaperna (vad pacienten blivit kontaktad, kallelse skall skrivas ut) på den nuvarande täcktiden när tid flyttas och ny
        /// historik skapas.
        /// </summary>
        /// <param name="ghostBookingId">Id för täcktiden som innhåller hisorik om tiden.</param>
        /// <param name="newBookingID"></param>
        private void UpdateQuickCallSystemBooking(int ghostBookingId, long newBookingID)
        {
            // Without a loaded waiting list there is no ghost booking to read, so nothing is
            // carried over.
            if (_dsWaitingList == null)
            {
                return;
            }

            DataRow[] rows = _dsWaitingList.Tables["GhostBooking"].Select("GhostBookingID = " + ghostBookingId);
            // Acts only when exactly one ghost row matches and it points to an original booking.
            // The (int) unboxing expects that column to hold an Int32.
            if (rows.Length == 1 && rows[0]["OriginalBooking_ID"] != DBNull.Value)
            {
                var originalBookingID = (int)rows[0]["OriginalBooking_ID"];
                DataSet oldBookingData =
                    OpusGlobal.Instance().SchedulerWebService.GetBookingDynamicById(BookingDataSelection.SchedulerBooking,
                        originalBookingID);
                DataSet newBookingData =
                    OpusGlobal.Instance().SchedulerWebService.GetBookingDynamicById(BookingDataSelection.SchedulerBooking, newBookingID);

                // Both bookings must resolve to exactly one row. Otherwise nothing is copied or
                // saved.
                if (oldBookingData.Tables[0].Rows.Count == 1 && newBookingData.Tables[0].Rows.Count == 1)
                {
                    DataRow originalBookingRow = oldBookingData.Tables[0].Rows[0];
                    DataRow newBookingRow = newBookingData.Tables[0].Rows[0];
                    // SetToBeCalled, Called and DeliveryMessageType move from the original booking
                    // to the new one. Only the new booking's DataSet is then saved.
                    newBookingRow["SetToBeCalled"] = originalBookingRow["SetToBeCalled"];
                    newBookingRow["Called"] = originalBookingRow["Called"];
                    newBookingRow["DeliveryMessageType"] = originalBookingRow["DeliveryMessageType"];
                    OpusGlobal.Instance().SchedulerWebService.SaveBookingDynamic(newBookingData);
                }
            }
        }
    }
}
