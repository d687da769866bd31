/*
 * Saves, cancels and deletes bookings and deletes working hours, all through the scheduler's
 * booking and work-period DataSets. SaveBooking first gives period-less bookings a dentist period
 * and can validate them. It then writes each booking into dsBooking, fetching rows it lacks, links
 * booking history rows to the newest new booking, persists through SaveBookingDynamic and can
 * start auto invoicing. DeleteBooking either deletes a booking's row permanently or marks it
 * canceled and saves it back through SaveBooking without validation, updating SMS, e-mail, audit
 * and waiting-list data on the way. DeleteWorkingHour marks work-period rows deleted, then saves
 * and optionally refreshes the grid.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;
using System.Collections;
using OPUS.Global;
using OPUS.Main;
using OPUS.General;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.Data;
using OPUS.Data.Scheduler;
using OPUS.Data.Main;
using OPUS.UI.Scheduler.Properties;
// DeleteBooking reads the SMS settings' HandleSMSReminder under this name.
using eHandleSMSReminder = OPUS.Main.SMS_HandleSMSReminder;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler : BaseUI
    {
        #region Methods


        /// <summary>
        /// Returns true once the bookings are written and saved, and false only when validation
        /// refuses them. DeleteBooking calls it with validateBooking false, so canceled bookings
        /// skip the length, preblock and double-booking checks.
        /// </summary>
        internal bool SaveBooking(System.Windows.Forms.Form parentForm, ArrayList arrBookings, ArrayList arrBookingHistory, bool validateBooking, bool showWarningPartOfAppmt, bool okToBookPartOfAppmt, DataSet dsBooking, bool acceptChanges, bool showMessages, bool recall, bool tagAutoInvoice = false)
        {
            // The wait cursor is put back to Default before returning.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;
            bool retVal = false;
            // Periods are added before validation and conversion, so both already see the added
            // dentist period.
            SetEmptyBookingPeriodsToDentist(arrBookings);
            bool dataOk;

            // Manual saves pass checkDoubleBooking true to ValidateBookings. A false
            // validateBooking goes straight to writing.
            if (validateBooking) // manual booking
                dataOk = ValidateBookings(parentForm, arrBookings, okToBookPartOfAppmt, showWarningPartOfAppmt, true, recall, showMessages);
            else // automatic returbooking
                dataOk = true;

            if (dataOk == true)
            {
                // Holds the BookingID of the last new booking written so far. History rows handled
                // before any new booking in the list get -1.
                Int32 mainAppmtId = -1;

                if (arrBookings != null)
                {
                    foreach (Booking booking in arrBookings)
                    {
                        if (booking != null)
                        {
                            if (booking.BookingID > 0)
                            {
                                // A booking already in dsBooking is updated in its own row.
                                // Otherwise its row is fetched first, so the save changes the
                                // stored booking instead of adding a second one.
                                DataRow[] rows = dsBooking.Tables["Booking"].Select("BookingID = " + booking.BookingID);
                                if (rows.Length == 0) // not fetched
                                {
                                    DataSet ds = OpusGlobal.Instance().SchedulerWebService.GetBookingDynamicById(
                                                    BookingDataSelection.BOOKING |
                                                    BookingDataSelection.TREATMENT |
                                                    BookingDataSelection.LINKED_FORM,
                                                    booking.BookingID);

                                    // The merged rows are accepted as Unchanged, so only the
                                    // values written by ConvertBookingToDataSet count as
                                    // modifications when saved.
                                    dsBooking.Merge(ds);
                                    dsBooking.AcceptChanges();

                                    rows = dsBooking.Tables["Booking"].Select("BookingID = " + booking.BookingID);

                                    // If the fetch returns no row for this ID, the booking is not
                                    // written at all.
                                    if(rows.Length > 0)
                                        rows[0] = ConvertBookingToDataSet(rows[0], booking, dsBooking);
                                }
                                else
                                    rows[0] = ConvertBookingToDataSet(rows[0], booking, dsBooking);
                            }
                            else
                            {
                                // ConvertBookingToDataSet fills the new row, including the
                                // BookingID read on the next line, before the row is added to the
                                // table.
                                DataRow row = dsBooking.Tables["Booking"].NewRow();

                                row = ConvertBookingToDataSet(row, booking, dsBooking);

                                mainAppmtId = (int)row["BookingID"];

                                dsBooking.Tables["Booking"].Rows.Add(row);
                            }

                            if (arrBookingHistory != null)
                            {
                                // Only history entries whose NewBooking_ID equals this booking's
                                // ID are handled, and each is linked to mainAppmtId.
                                foreach (BookingHistory bookingHistory in arrBookingHistory)
                                {
                                    if (bookingHistory.NewBooking_ID == booking.BookingID)
                                    {
                                        DataRow[] rows = dsBooking.Tables["BookingHistory"].Select("BookingHistoryID = " + bookingHistory.BookingHistoryID);

                                        DataRow row;

                                        // A history row that exists in the DataSet, with an ID
                                        // other than -1, only gets its NewBooking_ID changed.
                                        if (rows.Length > 0 && bookingHistory.BookingHistoryID != -1)
                                        {
                                            row = rows[0];
                                            row["NewBooking_ID"] = mainAppmtId;
                                        }
                                        else
                                        {
                                            // add row
                                            row = dsBooking.Tables["BookingHistory"].NewRow();

                                            // check booking history type, if type = "absentee", existing id is used
                                            if (bookingHistory.Type == eBookingHistoryType.Absentee
                                                || bookingHistory.Type == eBookingHistoryType.CanceledClinic
                                                || bookingHistory.Type == eBookingHistoryType.CanceledPatient)
                                            {
                                                // For absentee and canceled entries the new row
                                                // reuses the existing history ID and sets only the
                                                // link. All other types copy every field.
                                                row["BookingHistoryID"] = bookingHistory.BookingHistoryID;
                                                row["NewBooking_ID"] = mainAppmtId;

                                            }
                                            else
                                            {
                                                row["NewBooking_ID"] = mainAppmtId;
                                                row["OldBooking_ID"] = bookingHistory.OldBooking_ID; 
                                                row["OnPatientsDemand"] = bookingHistory.OnPatientsDemand;
                                                row["Type"] = bookingHistory.Type;
                                                row["OriginalBooking_ID"] = bookingHistory.OriginalBooking_ID;
                                                row["Reason"] = bookingHistory.Reason;
                                                row["User_ID"] = bookingHistory.User_ID;
                                                // The timestamp comes from the booking, not from the
                                                // history entry.
                                                row["TS_Booking"] = booking.TsBooking;
                                            }
                                            // Every newly added history row records the active
                                            // user's full name, whatever its type.
                                            row["RescheduledBy"] = OpusGlobal.Instance().ActiveUser.FullName;
                                            dsBooking.Tables["BookingHistory"].Rows.Add(row);
                                        }
                                    }
                                }
                            }
                        }
                    }
                }

                // One call saves every booking and history change made above. acceptChanges is
                // passed through.
                SaveBookingDynamic(dsBooking, acceptChanges);

                // Auto invoicing needs at least one treatment link. It runs for the booking with
                // the highest BookingID among rows with a booking model. Example: rows 40 and 41
                // with models give 41.
                if (tagAutoInvoice && dsBooking.Tables["lnkBookingTreatment"].Rows.Count > 0)
                {
                    DataRow[] dRows = dsBooking.Tables["Booking"].Select("BookingModel_ID <> 0 ", "BookingID DESC ");
                    AddRowsToAutoInvoiceAndDoInvoice((int)dRows[0]["BookingID"]);
                }
                retVal = true;
            }

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default;
            return retVal;
        }

        /// <summary>
        /// Returns true only when a row was deleted or a cancellation was saved. Except for the
        /// early returns, every path ends with RefreshAppointments.
        /// </summary>
        internal bool DeleteBooking(System.Windows.Forms.Form parentForm, Booking booking, DataSet dsBooking, bool noMessage)
        {
            OpusGlobal opus = OpusGlobal.Instance();

            // Access is refused only when both WRITE and DELETE are missing on bookings, so either
            // right is enough.
            if (!opus.Permission.HasAccess(Entity.BOOKING, Permission.WRITE) && !opus.Permission.HasAccess(Entity.BOOKING, Permission.DELETE))
                return false;

            // These values are read from the booking passed in, before a virtual booking may be
            // swapped for its real one below. The tmp-patient cleanup near the end uses them.
            int customerNumber = booking.Patient.CustomerNumber;
            int patientId = booking.Patient.ActorID;
            string displayedName = booking.Patient.DisplayedName;

            string customerName = "";
            bool retVal = false;

            // DayOfWeek counts Sunday as 0, so this is the latest Sunday. On a Wednesday it is
            // three days back, and on a Sunday it is today.
            DateTime snow = DateTime.Today.AddDays(-1 * (int)(DateTime.Today.DayOfWeek));

            // With messages on, past bookings are refused. Work-schedule bookings may still be
            // deleted back to that Sunday. With noMessage set, no date check applies.
            if ((noMessage == false && DateTime.Compare(booking.Date.Date, DateTime.Today.Date) < 0 && !booking.CreatedInWorkScheduleMode)
                || (noMessage == false && DateTime.Compare(booking.Date.Date, snow.Date) < 0 && booking.CreatedInWorkScheduleMode))
            {
                UserMessage.ShowInformation(parentForm, Properties.Resources.frmScheduler_DeletePassedDate);
                return retVal;
            }
            else
            {
                bool deletePerm = true;

                // A booking of another employee needs a confirming answer, unless the group
                // setting allows cross-employee deletes or noMessage is set.
                if (booking.RespEmployeeID != opus.ActiveEmployee.ActorID && !groupSettings[PlannerSettings.DELETE_BOOKING_CROSS_EMPLOYEES].ValueToBool() && !noMessage)
                {
                    DialogResult result;
                    result = UserMessage.ShowWarningQuestion(parentForm, Properties.Resources.frmScheduler_deleteBooking_Text + "\n" + GetString("ResText_MsgContinue", "Do you want to continue?", false));

                    if (result == DialogResult.No)
                        deletePerm = false;
                }

                if (deletePerm)
                {
                    if (booking.Virtual == true)
                    {
                        // A virtual booking's real ID is its negated ID without the last three
                        // digits. Example: -12345001 gives "12345001", then 12345, looked up in
                        // _fetchedBookings.
                        string appmtGuid = (booking.BookingID * -1).ToString();
                        int bookingID = Convert.ToInt32(appmtGuid.Substring(0, appmtGuid.Length - 3));
                        booking = (Booking)_fetchedBookings.GetByID(bookingID);
                    }

                    // Bookings not in BOOKING_OK status can only be deleted permanently, after a
                    // question, or at once when noMessage is set.
                    if (booking.Status != eBookingStatus.BOOKING_OK)
                    {
                        // this is a canceled or deleted booking - the user is asked for premission to delete permanently
                        bool permission = false;

                        string question = GetString("ResText_DeleteCancelledBooking",
                            "This is a canceled or deleted booking. Deleting this booking will cause incorrect bookinghistory and statistics.", true);
                        question += "\n\n";
                        question += GetString("ResText_DeleteCancelledBooking2",
                            "Do you really want to delete this booking?", true);

                        if (noMessage == true)
                            permission = true;
                        else
                        {
                            DialogResult result = UserMessage.ShowWarningQuestion(parentForm,
                                question);

                            if (result == DialogResult.Yes)
                                permission = true;
                        }

                        if (permission)
                        {
                            // delete permanently
                            DataRow[] dRows = dsBooking.Tables["Booking"].Select("BookingID = " + booking.BookingID.ToString());
                            // When the row is missing, dsBooking is replaced by the fetched
                            // DataSet, so the caller's DataSet is left unchanged and only the
                            // fetched one is saved.
                            if (dRows.Length == 0)  // not already fetched
                            {
                                dsBooking = OpusGlobal.Instance().SchedulerWebService.GetBookingDynamicById(BookingDataSelection.BOOKING |
                                                                                                             BookingDataSelection.TREATMENT |
                                                                                                             BookingDataSelection.CUSTOMER |
                                                                                                             BookingDataSelection.JOURNAL,
                                                                                                             booking.BookingID);
                                dRows = dsBooking.Tables["Booking"].Select("BookingID = " + booking.BookingID.ToString());
                            }
                            DataRow dRow = dRows[0];
                            // AcceptChanges first makes the row Unchanged, so Delete marks it
                            // Deleted instead of dropping it. The history link set here stays in
                            // the deleted row's original values.
                            dRow["BookingHistoryNewBookingID"] = booking.BookingHistoryNewBookingID;
                            dRow.AcceptChanges();
                            dRow.Delete();

                            // The SMS and e-mail updates run before the DataSet is saved. Their
                            // first flag is true here and on the no-show path, and false on the
                            // cancel path.
                            opus.MainWebService.UpdateSMSAfterDeleteOfBooking(booking.BookingID, true, false);
                            OPUS.DataAccess.Main.EmailModifier emailModifier = new OPUS.DataAccess.Main.EmailModifier();
                            emailModifier.UpdateEmailAfterDeleteOfBooking(booking.BookingID, true, false);
                            SaveBookingDynamic(dsBooking, true);
                            retVal = true;
                        }
                    }
                    else
                    {
                        // this is a booking in status "ok" - the user is asked for permission to delete or to judge about another alternative action 
                        bool noShow = false;
                        bool cancelByClinic = false;
                        // The cancel dialog is built here but shown only for a patient with a
                        // customer number.
                        frmCancelBooking frmCancelBooking_frm = new frmCancelBooking(booking, frmCancelBooking.eCancelBookingMode.Canceled, this);
                        bool permanentDeleteFromEditBooking = false;

                        // The question is asked only when the user has WRITE access and the
                        // patient's ActorID is 0, because the conditions short-circuit.
                        if (opus.Permission.HasAccess(Entity.BOOKING, Permission.WRITE)
                            && booking.Patient.ActorID == 0
                            && UserMessage.ShowWarningQuestion(parentForm, GetString("ResText_DeleteCancelledBooking2",
                                "Do you really want to delete this booking?", true)) == DialogResult.Yes)
                        {
                            permanentDeleteFromEditBooking = true;
                        }

                        // updateDB decides whether anything is changed. With ActorID 0 it follows
                        // the answer above. With a patient it follows the dialog's OK, or it is
                        // true when the customer number is 0. Otherwise nothing is changed.
                        Boolean updateDB = false;
                        if (permanentDeleteFromEditBooking)
                        {
                            updateDB = true;
                        }
                        else if (booking.Patient.ActorID != 0)
                        {
                            if (customerNumber != 0) // a patient exists
                            {
                                updateDB = frmCancelBooking_frm.ShowDialog(out noShow, out cancelByClinic, out customerName) == DialogResult.OK;
                            }
                            else
                            {
                                // A patient without a customer number is treated as a no-show,
                                // which leads to the permanent delete path below without a dialog.
                                updateDB = true;
                                noShow = true;
                                cancelByClinic = false;
                            }
                        }
                        else
                        {
                            updateDB = false;
                        }

                        if (updateDB)
                        {
                            if (booking.Patient.ActorID == 0) // Tmp-patient
                            {
                                // These parameters pick out future OK bookings that match this
                                // one, to find its repetitions.
                                List<SqlParameter> sqlPars = new List<SqlParameter>();
                                sqlPars.Add(new SqlParameter("@Business_ID", booking.BusinessID));
                                sqlPars.Add(new SqlParameter("@BookingCategory_GUID", booking.BookingCategoryGUID));
                                sqlPars.Add(new SqlParameter("@RegByUser_ID", booking.RegByUserID));
                                sqlPars.Add(new SqlParameter("@Start", booking.Date));
                                sqlPars.Add(new SqlParameter("@Duration", booking.Duration));
                                // The description is compared in its encrypted form, so it is
                                // encrypted with the same password before matching.
                                sqlPars.Add(new SqlParameter("@Description", OPUS.BusinessLogic.Helpers.XORCrypt.Encrypt(booking.Text, _loginInfo.DbPassword)));
                                sqlPars.Add(new SqlParameter("@RespEmployee_ID", booking.RespEmployeeID));
                                sqlPars.Add(new SqlParameter("@Resource_ID", booking.Resource.ID));

                                // Treatments keep their record ID in OldRecord_ID and lose
                                // DentalRecord_ID before the canceled booking is saved.
                                booking.Status = eBookingStatus.BOOKING_CANCELLED; // ändra status till cenceled för att spara bokningshistorik
                                foreach (Treatment treat in booking.Treatments)
                                {
                                    treat.OldRecord_ID = treat.DentalRecord_ID;
                                    treat.DentalRecord_ID = null;
                                }
                                ArrayList arrBookings = new ArrayList();	   // add the booking to the list
                                arrBookings.Add(booking);

                                opus.MainWebService.DeleteSMSByBookingIDToSource(booking.BookingID, true);

                                // The float cast turns a datetime into days with a fraction. Equal
                                // fractions mean the same time of day, so repetitions on other
                                // dates match.
                                DataSet ds = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet("SELECT *, null as Journal, 0 as BookingHistoryNewBookingID FROM Booking WHERE Status = " + (int)eBookingStatus.BOOKING_OK + " AND Start > GETDATE() AND Business_ID = @Business_ID AND BookingCategory_GUID = @BookingCategory_GUID AND RegByUser_ID = @RegByUser_ID AND (cast(Start as float) - floor(cast(Start as float))) = (cast(@Start as float) - floor(cast(@Start as float))) AND Duration = @Duration AND Description = @Description AND RespEmployee_ID = @RespEmployee_ID AND Resource_ID = @Resource_ID ", null, sqlPars);
                                if (ds.Tables.Count > 0)
                                {
                                    ds.Tables[0].TableName = "Booking";
                                    // Repetition handling is offered only when more than one
                                    // matching booking is found. Any rows changed by
                                    // frmRepeatBooking are merged into dsBooking before saving.
                                    if (ds.Tables[0].Rows.Count > 1)
                                    {
                                        if (OPUS.UI.General.UserMessage.ShowQuestion(Properties.Resources.UIScheduler_RemoveRepetition) == System.Windows.Forms.DialogResult.Yes)
                                        {
                                            (new frmRepeatBooking(parentForm, this, ds, arrBookings, booking)).ShowDialog();

                                            dsBooking.Merge(ds);
                                        }
                                    }
                                }

                                // The canceled booking is saved without validation, with changes
                                // accepted and messages on.
                                SaveBooking(parentForm, arrBookings, null, false, false, false, dsBooking, true, true, false, false);
                                retVal = true;

                                // && binds tighter than ||, so this tests two code ranges, and
                                // only bookings in them get the permanent-delete audit record.
                                if (booking.BookingCode >= (int)eBookingCode.BOOKING_CODE_OPEN &&
                                    booking.BookingCode <= (int)eBookingCode.BOOKING_CODE_COOP ||
                                    booking.BookingCode >= (int)eBookingCode.BOOKING_CODE_HMO2 &&
                                    booking.BookingCode <= (int)eBookingCode.BOOKING_CODE_CARIOUS)
                                {
                                    opus.AuditAddRecord(null, new OpusAuditEventArgs(opus.ActiveEmployee.ActorID,
                                                                  opus.ActiveBusiness.ActorID,
                                                                  0,
                                                                  AuditTable.CUSTOMER,
                                                                  0,
                                                                  0,
                                                                  AuditType.REMOVE,
                                                                  AuditEvent.BOOKING_DELETED_PERMANENTLY,
                                                                  AuditSeverity.AUDIT,
                                                                  "Booking deleted permanently (" + booking.Text + ")" + booking.BookingID.ToString(), false));
                                }
                            }
                            else // other patient (no tmp-patient)
                            {
                                if (noShow)
                                {
                                    // delete permanently
                                    DataRow[] dRows = dsBooking.Tables["Booking"].Select("BookingID = " + booking.BookingID.ToString());
                                    if (dRows.Length == 0)  // not already fetched
                                    {
                                        dsBooking = opus.SchedulerWebService.GetBookingDynamicById(BookingDataSelection.BOOKING |
                                                                                                   BookingDataSelection.TREATMENT |
                                                                                                   BookingDataSelection.CUSTOMER |
                                                                                                   BookingDataSelection.JOURNAL,
                                                                                                   booking.BookingID);
                                        dRows = dsBooking.Tables["Booking"].Select("BookingID = " + booking.BookingID.ToString());
                                    }
                                    DataRow dRow = dRows[0];

                                    bool deletePlannedWork = false;
                                    // check planned treatments connected to this appmt
                                    bool noPlannedWork = false;
                                    // noPlannedWork becomes true as soon as any linked treatment
                                    // has Record child rows, and only then is the database checked
                                    // below.
                                    DataRow[] treatments = dRow.GetChildRows("lnkBookingTreatment");
                                    if (treatments.Length > 0)
                                    {
                                        foreach (DataRow dRowTreatment in treatments)
                                        {
                                            if (dRowTreatment.GetChildRows("Record").Length > 0)
                                            {
                                                noPlannedWork = true;
                                                break;
                                            }
                                        }
                                    }

                                    OpusGlobal.Instance().AuditAddRecord(null, new OpusAuditEventArgs(opus.ActiveEmployee.ActorID,
                                                                      opus.ActiveBusiness.ActorID,
                                                                      booking.Patient.ActorID,
                                                                      AuditTable.CUSTOMER,
                                                                      0,
                                                                      0,
                                                                      AuditType.REMOVE,
                                                                      AuditEvent.BOOKING_DELETED_PERMANENTLY,
                                                                      AuditSeverity.AUDIT,
                                                                      "Booking for PatientID " + booking.Patient.CustomerNumber.ToString() + " deleted permanently", false));

                                    if (noPlannedWork)
                                    {
                                        List<SqlParameter> sqlPars = new List<SqlParameter>();
                                        sqlPars.Add(new SqlParameter("@Booking_ID", dRow["BookingID"]));

                                        // The flag is recomputed as "no booking-model links for
                                        // the booking's treatment records". When links exist, the
                                        // delete is refused with a message and no refresh.
                                        noPlannedWork = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteScalar(@"SELECT COUNT(ID) FROM lnkDentalRecordBookingModel WHERE [Journal_ID] IN (SELECT DentalRecord_ID FROM lnkBookingTreatment WHERE Booking_ID = @Booking_ID); ", null, sqlPars) == 0;

                                        if (noPlannedWork)
                                        {
                                            // Answering Yes sets deletePlannedWork, which is
                                            // passed to the waiting-list cleanup below.
                                            if (System.Windows.Forms.DialogResult.Yes == UserMessage.ShowWarningQuestion(Properties.Resources.frmWatchList_MsgDeletePlannedTreatments.Replace(@"\n", "\n")))
                                            {
                                                deletePlannedWork = true;
                                            }
                                        }
                                        else
                                        {
                                            UserMessage.ShowInformation(Properties.Resources.frmBookingModel_DeleteBookingModel_Error);
                                            return false;
                                        }
                                    }

                                    // As in the status branch, the history link is accepted before
                                    // Delete so the deleted row still carries it.
                                    dRow["BookingHistoryNewBookingID"] = booking.BookingHistoryNewBookingID;
                                    dRow.AcceptChanges();
                                    // The business, patient and date are kept for the cancellation
                                    // notice that follows the delete.
                                    int bsnID = opus.ActiveBusiness.ActorID;
                                    int patientID = booking.Patient.ActorID;
                                    DateTime bookingDate = booking.Date;
                                    dRow.Delete();

                                    opus.SchedulerWebService.DeleteQuickCallSystemFromWaitingListByBookingID(booking.BookingID, deletePlannedWork);

                                    opus.MainWebService.UpdateSMSAfterDeleteOfBooking(booking.BookingID, true, false);
                                    ConsolidatedSMSVisitor ConSMSVisitor = new ConsolidatedSMSVisitor(
                                                                                new SMS(
                                                                                    bsnID));
                                    ConSMSVisitor.OnSMSCancelled(
                                        new DataSMS()
                                        {
                                            SMSCustomer_ID = patientID,
                                            ActivityStart = bookingDate
                                        });
                                    OPUS.DataAccess.Main.EmailModifier emailModifier = new OPUS.DataAccess.Main.EmailModifier();
                                    emailModifier.UpdateEmailAfterDeleteOfBooking(booking.BookingID, true, false);
                                    SaveBookingDynamic(dsBooking, true);
                                    retVal = true;

                                    // A patient without a customer number is deleted too, but only
                                    // when CheckRegisteredAppointments finds no remaining booking.
                                    // Otherwise the user is warned.
                                    if (customerNumber == 0)
                                    {
                                        bool patientHaveAppointments = false;
                                        DataSet dsCustomerBookings = opus.SchedulerWebService.CheckRegisteredAppointments(patientId);

                                        if (dsCustomerBookings.Tables["Booking"].Rows.Count != 0)
                                            patientHaveAppointments = true;

                                        if (!patientHaveAppointments)
                                        {
                                            if (opus.MainWebService.DeletePatient(patientId))
                                            {
                                                string eventDesc = "TmpPatient Deleted (timebook) actorid " + patientId.ToString() + ", displayedname " + displayedName;
                                                OpusGlobal.Instance().AuditAddRecord(this, new OpusAuditEventArgs(
                                                                  patientId,
                                                                  patientId,
                                                                  patientId,
                                                                  AuditTable.NAME,
                                                                  0,
                                                                  0,
                                                                  AuditType.REMOVE,
                                                                  AuditEvent.DELETED,
                                                                  AuditSeverity.INFORMATION,
                                                                  eventDesc,
                                                                  false));
                                            }
                                        }
                                        else
                                        {
                                            UserMessage.ShowWarning(Properties.Resources.frmScheduler_EraseBookingAndTmpPatient_Warning +
                                                Environment.NewLine +
                                                Environment.NewLine +
                                                Properties.Resources.frmScheduler_EraseBookingAndTmpPatient_Cause +
                                                Environment.NewLine +
                                                Environment.NewLine +
                                                Properties.Resources.frmScheduler_EraseBookingAndTmpPatient_HowTo);
                                        }
                                    }
                                }
                                else
                                {
                                    // update booking to status "cancelled"	+ save the bokinghistory
                                    booking.Status = eBookingStatus.BOOKING_CANCELLED; // ändra status till cenceled för att spara bokningshistorik
                                    // The canceled booking records who deleted it and when.
                                    // SaveBooking then stores it with its canceled status.
                                    booking.DeletedByUserID = OpusGlobal.Instance().ActiveUser.UserID;
                                    booking.DeletedDate = DateTime.Now;

                                    ArrayList arrBookings = new ArrayList();
                                    foreach (Treatment treat in booking.Treatments)
                                    {
                                        treat.OldRecord_ID = treat.DentalRecord_ID;
                                        treat.DentalRecord_ID = null;
                                    }
                                    arrBookings.Add(booking);	// add the booking to the list


                                    // Waiting-list cleanup here passes false, so planned work is
                                    // not deleted when a booking is only canceled.
                                    opus.SchedulerWebService.DeleteQuickCallSystemFromWaitingListByBookingID(booking.BookingID, false);

                                    opus.MainWebService.UpdateSMSAfterDeleteOfBooking(booking.BookingID, false, false);
                                    ConsolidatedSMSVisitor ConSMSVisitor = new ConsolidatedSMSVisitor(
                                                                                new SMS(
                                                                                    opus.ActiveBusiness.ActorID));
                                    ConSMSVisitor.OnSMSCancelled(
                                        new DataSMS()
                                        {
                                            SMSCustomer_ID = booking.Patient.ActorID,
                                            ActivityStart = booking.Date
                                        });
                                    OPUS.DataAccess.Main.EmailModifier emailModifier = new OPUS.DataAccess.Main.EmailModifier();
                                    emailModifier.UpdateEmailAfterDeleteOfBooking(booking.BookingID, false, false);

                                    OpusGlobal.Instance().AuditAddRecord(null, new OpusAuditEventArgs(opus.ActiveEmployee.ActorID,
                                                                      opus.ActiveBusiness.ActorID,
                                                                      booking.Patient.ActorID,
                                                                      AuditTable.CUSTOMER,
                                                                      0,
                                                                      0,
                                                                      AuditType.REMOVE,
                                                                      AuditEvent.BOOKING_DELETED,
                                                                      AuditSeverity.AUDIT,
                                                                      "Booking for PatientID " + booking.Patient.CustomerNumber.ToString() + " deleted", false));

                                    // Saved without validation, so the canceled booking is stored
                                    // even where it overlaps other bookings.
                                    SaveBooking(parentForm, arrBookings, null, false, false, false, dsBooking, true, true, false);

                                    // HandleSMSReminder comes from the first row of the business's
                                    // SMS settings. RECALL_ALL always sends a cancellation SMS.
                                    // DECIDED_BY_PATIENT sends only when the patient or a guardian
                                    // wants booking SMS.
                                    short sendSMS = OPUS.General.Functions.NotDBNullShort(opus.MainWebService.GetSMSSettingsByBusinessID(opus.ActiveBusiness.ActorID).Tables[0].Rows[0]["HandleSMSReminder"]);
                                    if (sendSMS == (int)eHandleSMSReminder.RECALL_ALL ||
                                        (sendSMS == (int)eHandleSMSReminder.DECIDED_BY_PATIENT &&
                                        (booking.Patient.SMS ||
                                        booking.Patient.Guardian1WantBookingSMS ||
                                        booking.Patient.Guardian2WantBookingSMS)))
                                    {
                                        SMS smsClass = new SMS(opus.ActiveBusiness.ActorID);
                                        DataSMS dSMS = smsClass.SetupSMSCancellation(
                                                            (int)booking.ID,
                                                            booking.Patient.ActorID,
                                                            booking.Patient.PhoneMobile,
                                                            opus.ActiveEmployee.ActorID,
                                                            opus.ActiveBusiness.ActorID,
                                                            booking.Date,
                                                            booking.EndDate,
                                                            0);

                                        if (dSMS != null)
                                        {
                                            dSMS.SMSBookingID = booking.ID;

                                            // Each SMS copy made for the patient and guardians is
                                            // stored through UpdateSMS into the DataSet fetched
                                            // here.
                                            DataSet dsSMS = smsClass.GetSMSByBookingID(-1);
                                            foreach (DataSMS row in smsClass.CopySMSToPatientAndGuardians(dSMS, false, false, true))
                                                smsClass.UpdateSMS(dsSMS, row);
                                        }
                                    }

                                    // Only a clinic cancellation puts the booking on the waiting
                                    // list, using the customer name returned by the cancel dialog.
                                    if (cancelByClinic)
                                    {
                                        SetToWaitingList(booking.BookingID, eWatchList.WAITING_RESURVEYQUESTION_CLINICCANCELLED, false, customerName, dsBooking);
                                    }
                                    retVal = true;
                                }
                            }
                        }
                    }
                }
            }

            // The refresh also runs when nothing was changed, for example after a No answer. It is
            // skipped only by the early returns.
            RefreshAppointments(parentForm);

            return retVal;
        }

        /// <summary>
        /// Returns false only without WRITE access to work periods. Otherwise it saves and returns
        /// true, even when no row was deleted.
        /// </summary>
        internal bool DeleteWorkingHour(System.Windows.Forms.Form parentForm, TimeSlots workingHours, DataSet dsWorkingHour, bool refreshGrid)
        {
            if (!OpusGlobal.Instance().Permission.HasAccess(Entity.WORKTIMEPERIOD, Permission.WRITE))
                return false;

            foreach (TimeSlot slot in workingHours)
            {
                WorkingHour workingHour = (WorkingHour)slot;

                // Only working hours with OK status, or on a virtual resource, that are already
                // saved with an ID above 0 are marked deleted.
                if (workingHour.Status == eWorkingHourStatus.OK || workingHour.Resource.Virtual)
                    if (workingHour.ID > 0)
                    {
                        DataRow[] dRows = dsWorkingHour.Tables["WorkPeriod"].Select("WorkPeriodID = " + workingHour.ID.ToString());
                        // A period that is not yet in dsWorkingHour is fetched and merged first,
                        // so that the Delete has a row to mark.
                        if (dRows.Length == 0)  // not already fetched
                        {
                            GetResourceConcatString();
                            DataSet ds = OpusGlobal.Instance().SchedulerWebService.GetWorkPeriodDynamicByID(WorkPeriodDataSelection.WORKPERIOD, workingHour.ID);
                            dsWorkingHour.Merge(ds);
                            dRows = dsWorkingHour.Tables["WorkPeriod"].Select("WorkPeriodID = " + workingHour.ID.ToString());
                        }

                        dRows[0].Delete();
                    }
            }

            // All deletions are saved in one call with changes accepted. The grid is refreshed
            // only when refreshGrid is set.
            SaveWorkingHourDynamic(dsWorkingHour, true);

            bool retVal = true;	// row is deleted

            if (refreshGrid)
                RefreshAppointments(parentForm);

            return retVal;
        }

        #endregion
    }
}
