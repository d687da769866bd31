/*
 * Shows a dialog that works in one of two modes. In repeat mode it copies a booking or pre-block
 * onto chosen weekdays, every N weeks, after a start date. In delete mode it marks the rows of an
 * existing recurring booking as deleted, chosen by weekday. The constructor used sets the mode,
 * and the `delete` flag routes the OK click. Repeat mode works out a count limit and a date limit,
 * then walks week by week from the Monday on or before the start. It adds new rows to the
 * UIScheduler's data sets through CreateBooking or CreatePreBlock, saves them and refreshes the
 * parent form. Delete mode builds Deleted-status Booking objects into the caller's list.
 */
using System;
using System.Drawing;
using System.Collections;
using System.ComponentModel;
using System.Windows.Forms;
using System.Data;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.Data.Main;

namespace OPUS.UI.Scheduler
{
    public class frmRepeatBooking : frmBase
    {
        /// <summary>
        /// Slot being repeated; set only by the repeat constructor, so it is null in delete mode.
        /// </summary>
        private TimeSlot timeSlot;
        private UIScheduler objUI;
        /// <summary>
        /// Upper bound on the number of copies created; Int32.MaxValue when the series ends by date
        /// instead.
        /// </summary>
        private int maxRecur;
        /// <summary>
        /// Last moment a copy may fall on; DateTime.MaxValue when the series ends by count instead.
        /// </summary>
        private DateTime maxDate;
        /// <summary>
        /// Loop flag for the OK handler; nothing resets it, so a form instance runs the repeat loop
        /// at most once.
        /// </summary>
        private bool finished;
        /// <summary>
        /// Number of copies created so far; CheckDate compares it with maxRecur, and CreateBooking
        /// also turns it into negative row IDs.
        /// </summary>
        private int recur;
        private Form parentForm;
        /// <summary>
        /// Delete mode only: table 0 must hold the recurrence rows with Start, TS_Booking,
        /// BookingID, Duration and Busy columns.
        /// </summary>
        private DataSet ds;
        /// <summary>
        /// Caller's list; DeleteBookings appends the Deleted bookings here instead of changing the
        /// data set itself.
        /// </summary>
        private ArrayList arrBookings;
        /// <summary>
        /// Delete mode only: supplies the resource, patient, employee and other values shared by
        /// every rebuilt Booking.
        /// </summary>
        private Booking booking;
        /// <summary>
        /// Selects delete mode; read by cmdOK_Click and Translate.
        /// </summary>
        private bool delete;

        private System.ComponentModel.IContainer components;
        public OpusButton cmdOK;
        public OpusButton cmdCancel;
        internal OpusGroupBox grpRecurrence;
        internal OpusLabel lblWeeks;
        internal OpusTextBox txtRecur;
        internal OpusLabel lblRecur;
        internal OpusGroupBox grpRecurrencePeriod;
        internal OpusLabel lblEndOccur;
        internal OpusTextBox txtEnd;
        internal OpusRadioButton opEndDate;
        internal OpusRadioButton opEndOccur;
        internal OpusDateTimePicker dtpEnd;
        internal OpusDateTimePicker dtpStart;
        internal OpusLabel lblStart;
        private OpusCheckBox opusCheckBox1;
        private OpusCheckBox opusCheckBox7;
        private OpusCheckBox opusCheckBox6;
        private OpusCheckBox opusCheckBox5;
        private OpusCheckBox opusCheckBox4;
        private OpusCheckBox opusCheckBox3;
        private OpusCheckBox opusCheckBox2;

        /// <summary>
        /// Constructor for repeat booking
        /// </summary>
        /// <param name="_parentForm">parent object</param>
        /// <param name="_objUI">UIScheduler object to retrieve data</param>
        /// <param name="_timeSlot">TimeSlot to repeat</param>
        public frmRepeatBooking(Form _parentForm, UIScheduler _objUI, TimeSlot _timeSlot)
        {
            // Fields are assigned before Initialize runs, because Initialize reads timeSlot to set
            // the pickers and the weekday box.
            timeSlot = _timeSlot;
            objUI = _objUI;
            parentForm = _parentForm;
            InitializeComponent();
            Initialize();
            Translate();
        }

        /// <summary>
        /// Constructor for delete a recurrent booking
        /// </summary>
        /// <param name="_parentForm">parent object</param>
        /// <param name="_objUI">UIScheduler object to retrieve data</param>
        /// <param name="_ds">Dataset containing data about the recurrent bookings</param>
        /// <param name="_arrBookings">Array of bookings</param>
        /// <param name="_booking">booking object</param>
        public frmRepeatBooking(Form _parentForm, UIScheduler _objUI, DataSet _ds, ArrayList _arrBookings, Booking _booking)
        {
            // timeSlot stays null here; the OK handler returns through the delete branch before
            // any code that would read it.
            parentForm = _parentForm;
            objUI = _objUI;
            ds = _ds;
            arrBookings = _arrBookings;
            booking = _booking;
            InitializeComponent();
            InitializeDelete();
            // Set after InitializeDelete but before Translate, which reads it to swap in the
            // delete title texts.
            this.delete = true;
            Translate();
        }

        #region Initializations

        /// <summary>
        /// Change form layout to delete recurrence mode
        /// </summary>
        private void InitializeDelete()
        {
            // Hides the interval and period controls, leaving only the weekday boxes, then shrinks
            // the form height by 75.
            this.grpRecurrencePeriod.Visible = false;
            this.lblRecur.Visible = false;
            this.txtRecur.Visible = false;
            this.lblWeeks.Visible = false;
            this.Height -= 75;
            // Ticks the weekday of each row's Start. Rows sharing a weekday tick the same box
            // again, so the boxes end up as the union of weekdays in the series. The cast expects
            // Start to hold a DateTime.
            foreach (DataRow row in this.ds.Tables[0].Rows)
            {
                DateTime tempDate = (DateTime)row["Start"];
                switch (tempDate.DayOfWeek)
                { 
                    case DayOfWeek.Monday:
                        this.opusCheckBox1.Checked = true;
                        break;
                    case DayOfWeek.Tuesday:
                        this.opusCheckBox2.Checked = true;
                        break;
                    case DayOfWeek.Wednesday:
                        this.opusCheckBox3.Checked = true;
                        break;
                    case DayOfWeek.Thursday:
                        this.opusCheckBox4.Checked = true;
                        break;
                    case DayOfWeek.Friday:
                        this.opusCheckBox5.Checked = true;
                        break;
                    case DayOfWeek.Saturday:
                        this.opusCheckBox6.Checked = true;
                        break;
                    case DayOfWeek.Sunday:
                        this.opusCheckBox7.Checked = true;
                        break;
                }
            }
        }

        /// <summary>
        /// Change form layout to repeat booking mode
        /// </summary>
        private void Initialize()
        {
            // Both pickers get the slot's date as their minimum, so neither the start nor the end
            // of the series can be set earlier than the slot.
            this.dtpStart.MinDate = this.timeSlot.Date;
            this.dtpEnd.MinDate = this.timeSlot.Date;
            this.dtpStart.Value = this.timeSlot.Date;
            // Default end date is one year after the slot's day, used only if the user switches to
            // the end-by option.
            this.dtpEnd.Value = this.timeSlot.Date.Date.AddYears(1);
            // Defaults to one copy, repeating every week.
            this.opEndOccur.Checked = true;
            this.txtRecur.Text = "1";
            this.txtEnd.Text = "1";
            // Ticks the slot's own weekday so the plain weekly case needs no extra clicks.
            switch (timeSlot.Date.DayOfWeek)
            { 
                 case DayOfWeek.Monday:
                     this.opusCheckBox1.Checked = true;
                     break;
                case DayOfWeek.Tuesday:
                        this.opusCheckBox2.Checked = true;
                        break;
                case DayOfWeek.Wednesday:
                        this.opusCheckBox3.Checked = true;
                        break;
                case DayOfWeek.Thursday:
                        this.opusCheckBox4.Checked = true;
                    break;
                case DayOfWeek.Friday:
                        this.opusCheckBox5.Checked = true;
                        break;
                case DayOfWeek.Saturday:
                        this.opusCheckBox6.Checked = true;
                        break;
                case DayOfWeek.Sunday:
                        this.opusCheckBox7.Checked = true;
                        break;
            }
        }

        #endregion

        #region Button event handlers

        /// <summary>
        /// Cancels changes
        /// </summary>
        private void cmdCancel_Click(object sender, EventArgs e)
        {
            // Closes without saving; rows are only added in the OK path, so the data sets stay
            // untouched.
            this.Dispose();
        }

        /// <summary>
        /// Save changes and close the form
        /// </summary>
        private void cmdOK_Click(object sender, EventArgs e)
        {
            // Delete mode skips all validation and recurrence settings: it only collects the
            // deletions and closes.
            if (this.delete)
            {
                this.DeleteBookings();
                this.Dispose();
                return;
            }
            // txtRecur and, in end-after mode, txtEnd are parsed again below, so this check must
            // pass before either Int32.Parse call.
            bool check = this.CheckInputs();
            if (check == false)
            {
                MessageBox.Show("Endast positiva heltal");
                return;
            }
            
            // Only one end condition is active; the other limit is set to its maximum so the
            // shared comparisons in CheckDate and the loop ignore it.
            if (this.opEndOccur.Checked)
                this.maxRecur = Int32.Parse(this.txtEnd.Text);
            else
                this.maxRecur = Int32.MaxValue;

            // Moves the limit to the last tick of the picked day, 23:59:59.9999999, so a copy at
            // any time on that day still counts.
            if (this.opEndDate.Checked)
                this.maxDate = this.dtpEnd.Value.Date.AddDays(1).AddTicks(-1);
            else
                this.maxDate = DateTime.MaxValue;

            // Steps back to the Monday of the start week, keeping the time of day. A Wednesday
            // start goes back two days. Each pass of the inner loop then covers Monday to Sunday,
            // with j from 0 to 6.
            DateTime tempDate = this.dtpStart.Value;
            while (tempDate.DayOfWeek != DayOfWeek.Monday)
                tempDate = tempDate.AddDays(-1);

            // With no weekday ticked, no date could match and recur would never grow. In end-after
            // mode the loop would never stop, so it is skipped.
            if (!(this.opusCheckBox1.Checked || this.opusCheckBox2.Checked || this.opusCheckBox3.Checked ||
                  this.opusCheckBox4.Checked || this.opusCheckBox5.Checked || this.opusCheckBox6.Checked ||
                  this.opusCheckBox7.Checked))
                this.finished = true;

            // Worked case: start on a Wednesday, Monday and Wednesday ticked, every 1 week, end
            // after 3. Week 1 makes nothing, because those days fall on or before the start. Then
            // the next Monday makes copy 1, Wednesday copy 2, and the Monday after makes copy 3,
            // which ends the loop. The count covers only the new copies.
            while (!this.finished)
            {
                for (int j = 0; j < 7; j++)
                {
                    // CheckDate applies the count, date, after-start and weekday rules; the slot's
                    // runtime type decides which kind of row is added.
                    if (this.CheckDate(tempDate.AddDays(j)))
                    {
                        if (this.timeSlot is Booking)
                            this.CreateBooking(tempDate.AddDays(j));
                        else if (this.timeSlot is PreBlock)
                            this.CreatePreBlock(tempDate.AddDays(j));
                    }
                    // Setting j to 7 ends the week early once the count is reached or the date
                    // passes the limit.
                    if (this.recur >= this.maxRecur || tempDate.AddDays(j) > this.maxDate)
                    {
                        j = 7;
                        this.finished = true;
                    }
                }
                // Jumps from this Monday to the Monday txtRecur weeks later; with 2, the next pass
                // starts 14 days on, skipping the week between.
                tempDate = tempDate.AddDays(Int32.Parse(this.txtRecur.Text) * 7);
                // Checked again after the jump so a week lying wholly past the end date is never
                // scanned.
                if (this.recur >= this.maxRecur || tempDate > this.maxDate)
                    this.finished = true;
            }
            // All new rows were only added to the in-memory data sets; this call saves them, and
            // the refresh shows them on the parent form.
            if (this.timeSlot is Booking)
                this.objUI.SaveBookingDynamic(this.objUI.dsSchedulerBooking, true);
            else if (this.timeSlot is PreBlock)
                this.objUI.SavePreblockDynamic(this.objUI.dsPreblock);
            this.objUI.RefreshAppointments(this.parentForm);
            this.Dispose();
        }

        #endregion

        /// <summary>
        /// Mark the bookings of the recurrent booking on the checked weekdays as deleted
        /// </summary>
        private void DeleteBookings()
        {
            // Rows on unticked weekdays are left alone; for each ticked one a Booking object is
            // rebuilt from the row plus the shared values in `booking`.
            foreach (DataRow row in this.ds.Tables[0].Rows)
            {
                DateTime tempDate = (DateTime)row["Start"];
                bool check = false;
                switch (tempDate.DayOfWeek)
                {
                    case DayOfWeek.Monday:
                        if (this.opusCheckBox1.Checked)
                            check = true;
                        break;
                    case DayOfWeek.Tuesday:
                        if (this.opusCheckBox2.Checked)
                            check = true;
                        break;
                    case DayOfWeek.Wednesday:
                        if (this.opusCheckBox3.Checked)
                            check = true;
                        break;
                    case DayOfWeek.Thursday:
                        if (this.opusCheckBox4.Checked)
                            check = true;
                        break;
                    case DayOfWeek.Friday:
                        if (this.opusCheckBox5.Checked)
                            check = true;
                        break;
                    case DayOfWeek.Saturday:
                        if (this.opusCheckBox6.Checked)
                            check = true;
                        break;
                    case DayOfWeek.Sunday:
                        if (this.opusCheckBox7.Checked)
                            check = true;
                        break;
                }
                if (check)
                {
                    // The row supplies the TS_Booking bytes, ID, start, duration and busy flag;
                    // the text fields are empty and the colours are white.
                    Booking tempBooking = new Booking((byte[])row["TS_Booking"],
                                                    this.booking.Resource,
                                                    this.booking.Patient,
                                                    (int)row["BookingID"],
                                                    this.booking.RespEmployeeID, this.booking.BusinessID,
                                                    this.booking.Recall_GUID,
                                                    this.booking.RecallBatch_GUID, (DateTime)row["Start"],
                                                    (int)row["Duration"], "", "", Color.White, Color.White,
                                                    Color.White, (bool)row["Busy"], this.booking.EmployeeNo, 0);
                    // Marks the booking Deleted and asks the web service to delete SMS by its
                    // booking ID. The booking itself is only queued in arrBookings for the caller
                    // to act on.
                    tempBooking.Status = eBookingStatus.Deleted;
                    OpusGlobal.Instance().MainWebService.DeleteSMSByBookingIDToSource(tempBooking.BookingID,true);
                    this.arrBookings.Add(tempBooking);
                }
            }
        }

        #region Create object and data rows

        /// <summary>
        /// Create prebook with a specific date
        /// </summary>
        /// <param name="tempDate">date of the booking</param>
        private void CreatePreBlock(DateTime tempDate)
        {
            // Counted first, so the loop's count check after this call sees the new copy.
            this.recur++;
            PreBlock block = (PreBlock)this.timeSlot;
            // Looks for the source row whose PreBlockID matches the block's ID, comparing them as
            // strings. It starts from the first row, so with no match the first row's child links
            // are copied. An empty table makes Rows[0] throw.
            DataRow oldRow = this.objUI.dsPreblock.Tables["PreBlock"].Rows[0];
            foreach (DataRow row in this.objUI.dsPreblock.Tables["PreBlock"].Rows)
            { 
                if (row["PreBlockID"].ToString() == block.ID.ToString())
                    oldRow = row;
            }
            DataRow newRow = this.objUI.dsPreblock.Tables["PreBlock"].NewRow();
            // Employee and resource stay unset when their ID is 0, leaving the columns at their
            // default.
            if (block.RespEmployeeID != 0)
                newRow["Employee_ID"] = block.RespEmployeeID;
            newRow["Business_ID"] = block.BusinessID;
            if (block.Resource.ID != 0)
                newRow["Resource_ID"] = block.Resource.ID;
            newRow["RegByUser_ID"] = OpusGlobal.Instance().ActiveUser.UserID;
            newRow["RegDate"] = DateTime.Now;
            // Keeps the block's hour and minute but moves them onto the new day, with seconds set
            // to zero.
            newRow["Start"] = new DateTime(tempDate.Year, tempDate.Month, tempDate.Day, block.StartHour,
                                            block.StartMinute, 0);
            // An end hour of 24 cannot be built as a DateTime, where hours run 0 to 23, so it
            // becomes 23:59:59 on the same day.
            if (block.EndHour == 24)
                newRow["End"] = new DateTime(tempDate.Year, tempDate.Month, tempDate.Day, 23, 59, 59);
            else
                newRow["End"] = new DateTime(tempDate.Year, tempDate.Month, tempDate.Day, block.EndHour,
                                                block.EndMinute, 0);
            newRow["Duration"] = block.Duration;
            newRow["Name"] = block.Caption;
            newRow["Description"] = block.Description;
            newRow["ValidFor"] = block.ValidFor;
            newRow["PreBlockType"] = block.PreBlockType;
            newRow["Expires"] = block.Expires;
            newRow["AmountEachHour"] = block.AmountEachHour;
            newRow["UseAccumulatedAmount"] = block.UseAccumulatedAmount;
            newRow["IsBlocking"] = block.IsBlocking;
            newRow["PatientHealthGroup"] = block.PatientHealthGroup;
            newRow["PatientHealthGroupNone"] = block.PatientHealthGroupNone;
            newRow["Colour"] = block.Colour.ToArgb();
            newRow["CreatedInWorkScheduleMode"] = block.CreatedInWorkScheduleMode;
            newRow["Expired"] = 0;
            // Ties each copy to the pre-block it was repeated from.
            newRow["Parent_PreblockID"] = this.timeSlot.ID;
            newRow["AllowAllReschedule"] = block.AllowAllReschedule;
            this.objUI.dsPreblock.Tables["PreBlock"].Rows.Add(newRow);

            // Copies the item-code-group links of the source row to the new row. It uses the
            // PreBlockID that newRow holds after being added to the table.
            DataRow[] rows = oldRow.GetChildRows("lnkPreblockItemCodeGroup");
            for(int i = 0;i < rows.Length;i++)
            {    
                DataRow newRow2 = this.objUI.dsPreblock.Tables["lnkPreblockItemCodeGroup"].NewRow();
                newRow2["PreBlock_ID"]=newRow["PreBlockID"];
                newRow2["ItemCodeGroup_ID"]=rows[i]["ItemCodeGroup_ID"];
                newRow2["AllowItem"]=rows[i]["AllowItem"];
                this.objUI.dsPreblock.Tables["lnkPreblockItemCodeGroup"].Rows.Add(newRow2);
            }

            // Copies the booking-category links the same way, keeping each AllowItem flag.
            rows = oldRow.GetChildRows("lnkPreblockBookingCategory");
            for(int i = 0;i < rows.Length; i++)
            {
                DataRow newRow2=this.objUI.dsPreblock.Tables["lnkPreblockBookingCategory"].NewRow();
                newRow2["PreBlock_ID"] = newRow["PreBlockID"];
                newRow2["BookingCategory_GUID"] = rows[i]["BookingCategory_GUID"];
                newRow2["AllowItem"] = rows[i]["AllowItem"];
                this.objUI.dsPreblock.Tables["lnkPreblockBookingCategory"].Rows.Add(newRow2);
            }
        }

        /// <summary>
        /// Check if a repetition should be created on the date
        /// </summary>
        /// <param name="tempDate">date to be checked</param>
        /// <returns>true if the date is within the recurrence and on a checked weekday, false otherwise</returns>
        private bool CheckDate(DateTime tempDate)
        {
            // Rules in order: under the count limit, not past the end, strictly after the start
            // picker's value, and on a ticked weekday. The start day itself equals the start
            // value, so it fails the third rule and the original slot is never duplicated.
            if (this.recur >= this.maxRecur)
                return false;
            if (tempDate > this.maxDate)
                return false;
            if (tempDate <= this.dtpStart.Value)
                return false;
            if (tempDate.DayOfWeek == DayOfWeek.Monday && !this.opusCheckBox1.Checked)
                return false;
            if (tempDate.DayOfWeek == DayOfWeek.Tuesday && !this.opusCheckBox2.Checked)
                return false;
            if (tempDate.DayOfWeek == DayOfWeek.Wednesday && !this.opusCheckBox3.Checked)
                return false;
            if (tempDate.DayOfWeek == DayOfWeek.Thursday && !this.opusCheckBox4.Checked)
                return false;
            if (tempDate.DayOfWeek == DayOfWeek.Friday && !this.opusCheckBox5.Checked)
                return false;
            if (tempDate.DayOfWeek == DayOfWeek.Saturday && !this.opusCheckBox6.Checked)
                return false;
            if (tempDate.DayOfWeek == DayOfWeek.Sunday && !this.opusCheckBox7.Checked)
                return false;
            return true;
        }

        /// <summary>
        /// Create booking at specified date
        /// </summary>
        /// <param name="tempDate">date of the booking</param>
        private void CreateBooking(DateTime tempDate)
        {
            // Counted first, so the first copy gets ID -1, the second -2 and so on. These negative
            // IDs are unique within one run and also link the Period rows below.
            Booking booking = (Booking)this.timeSlot;
            this.recur++;
            DataRow bookingRow = this.objUI.dsSchedulerBooking.Tables["Booking"].NewRow();
            bookingRow["BookingID"] = -this.recur;
            bookingRow["RespEmployee_ID"] = booking.RespEmployeeID;
            if (booking.Resource.ID != 0)
                bookingRow["Resource_ID"] = booking.Resource.ID;
            bookingRow["RegByUser_ID"] = OpusGlobal.Instance().ActiveUser.UserID;
            bookingRow["RegDate"] = DateTime.Now;
            bookingRow["RevDate"] = DateTime.Now;
            bookingRow["Start"] = new DateTime(tempDate.Year, tempDate.Month, tempDate.Day, booking.StartHour,
                                                booking.StartMinute, 0);
            if (booking.EndHour == 24)
                bookingRow["End"] = new DateTime(tempDate.Year, tempDate.Month, tempDate.Day, 23, 59, 59);
            else
                bookingRow["End"] = new DateTime(tempDate.Year, tempDate.Month, tempDate.Day, booking.EndHour,
                                                    booking.EndMinute, 0);
            bookingRow["Duration"] = booking.Duration;
            bookingRow["Description"] = booking.Description;
            bookingRow["Business_ID"] = booking.BusinessID;
            // The category is set only for a non-empty GUID string; new Guid throws on a malformed
            // one.
            if (booking.BookingCategoryGUID != null && booking.BookingCategoryGUID != "")
                bookingRow["BookingCategory_GUID"] = new Guid(booking.BookingCategoryGUID);
            bookingRow["AllDayEvent"] = booking.AllDayEvent;
            bookingRow["IsRecurring"] = true;
            bookingRow["BookingCode"] = booking.BookingCode;
            bookingRow["Busy"] = booking.Busy;
            bookingRow["Private"] = booking.Private;
            if (booking.Patient.ActorID != 0)
                bookingRow["Actor_ID"] = booking.Patient.ActorID;

            // Recall GUIDs are compared only against an empty string, so a null value reaches new
            // Guid.
            if (booking.Recall_GUID != "")
                bookingRow["Recall_GUID"] = new Guid(booking.Recall_GUID);
            if (booking.RecallBatch_GUID != "")
                bookingRow["RecallBatch_GUID"] = new Guid(booking.RecallBatch_GUID);
            // Each copy starts as Booked, whatever the source booking's status.
            bookingRow["Status"] = (int)eBookingStatus.Booked;
            bookingRow["SetToBeCalled"] = booking.SetToBeCalled;
            bookingRow["Called"] = booking.Called;
            bookingRow["DeliveryMessageType"] = booking.DeliveryMessageType;
            bookingRow["QuickCallSystem"] = booking.QuickCallSystem;
            bookingRow["BookingHistoryNewBookingID"] = booking.BookingHistoryNewBookingID;
            bookingRow["CreatedInWorkScheduleMode"] = booking.CreatedInWorkScheduleMode;
            bookingRow["ChangeInWeb"] = booking.ChangeInWeb;
            bookingRow["CancelInWeb"] = booking.CancelInWeb;
            this.objUI.dsSchedulerBooking.Tables["Booking"].Rows.Add(bookingRow);

            // Copies each period onto the new day, using the same 24-to-23:59:59 rule. An employee
            // ID of 0 is stored as DBNull.
            foreach (Period period in booking.Periods)
            {
                bookingRow = this.objUI.dsSchedulerBooking.Tables["Period"].NewRow();
                bookingRow["Booking_ID"] = -this.recur;
                if (period.EmployeeID != 0)
                    bookingRow["Employee_ID"] = period.EmployeeID;
                else
                    bookingRow["Employee_ID"] = System.DBNull.Value;
                bookingRow["PeriodStart"] = new DateTime(tempDate.Year, tempDate.Month,
                                                            tempDate.Day, period.StartHour,
                                                            period.StartMinute, 0);
                if (period.EndHour == 24)
                    bookingRow["PeriodEnd"] = new DateTime(tempDate.Year, tempDate.Month,
                                                            tempDate.Day, 23, 59, 59);
                else
                    bookingRow["PeriodEnd"] = new DateTime(tempDate.Year, tempDate.Month, tempDate.Day,
                                                            period.EndHour, period.EndMinute, 0);
                bookingRow["PeriodDuration"] = period.Duration;
                bookingRow["Pride"] = period.Pride;
                this.objUI.dsSchedulerBooking.Tables["Period"].Rows.Add(bookingRow);
            }
        }
        #endregion

        /// <summary>
        /// Validate a form
        /// </summary>
        /// <returns>true, if inputs are ok, false otherwise</returns>
        private bool CheckInputs()
        {
            // The interval must be an integer of at least 1; 0 would leave the week start
            // unchanged on every pass.
            int i;
            if (!Int32.TryParse(this.txtRecur.Text, out i))
                return false;
            if (i < 1)
                return false;
            // txtEnd is checked only in end-after mode. 0 passes, and then CheckDate refuses every
            // date, so nothing is created. Negative counts are rejected.
            if (this.opEndOccur.Checked)
            {
                if (!Int32.TryParse(this.txtEnd.Text, out i))
                    return false;
                if (i < 0)
                    return false;
            }
            return true;
        }

        /// <summary>
        /// Loads the localized captions. It must run after `delete` is set, because the last block
        /// replaces the title and group text in delete mode.
        /// </summary>
        private void Translate()
        {
            this.Text = Scheduler.Properties.Resources.frmScheduler_cmdRepeat_Text;

            this.grpRecurrencePeriod.Text = Scheduler.Properties.Resources.frmBookingDuration_grpRecurrencePeriod_Text;
            this.lblEndOccur.Text = Scheduler.Properties.Resources.frmBookingDuration_lblEndOccur_Text;
            this.opEndDate.Text = Scheduler.Properties.Resources.frmBookingDuration_opEndDate_Text;
            this.opEndOccur.Text = Scheduler.Properties.Resources.frmBookingDuration_opEndOccur_Text;
            this.lblStart.Text = Scheduler.Properties.Resources.frmBookingDuration_lblStart_Text;

            this.grpRecurrence.Text = Scheduler.Properties.Resources.frmBookingDuration_grpRecurrence_Text;
            this.lblWeeks.Text = Scheduler.Properties.Resources.frmBookingDuration_lblWeeks_Text;
            this.lblRecur.Text = Scheduler.Properties.Resources.frmBookingDuration_lblRecur_Text;

            this.opusCheckBox1.Text = General.Properties.Resources.ResText_Monday;
            this.opusCheckBox2.Text = General.Properties.Resources.ResText_Tuesday;
            this.opusCheckBox3.Text = General.Properties.Resources.ResText_Wednesday;
            this.opusCheckBox4.Text = General.Properties.Resources.ResText_Thursday;
            this.opusCheckBox5.Text = General.Properties.Resources.ResText_Friday;
            this.opusCheckBox6.Text = General.Properties.Resources.ResText_Saturday;
            this.opusCheckBox7.Text = General.Properties.Resources.ResText_Sunday;

            this.cmdOK.Text = General.Properties.Resources.cmdOK_Text;
            this.cmdCancel.Text = General.Properties.Resources.cmdCancel_Text;

            if (this.delete)
            {
                this.Text = Scheduler.Properties.Resources.frmRepeatBooking_Delete;
                this.grpRecurrence.Text = Scheduler.Properties.Resources.frmRepeatBooking_Delete;
            }
        }

        #region Windows Form Designer generated code
        /// <summary>
        /// Standard designer disposal of the component container, followed by the base form's
        /// disposal.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// Designer layout code. The seven weekday boxes sit in grpRecurrence, numbered from Monday
        /// as box 1 to Sunday as box 7. The error provider treats txtRecur as an integer from 1 to
        /// 1440 and txtEnd as a string that may be empty. Cancel also carries DialogResult.Cancel.
        /// </summary>
        private void InitializeComponent()
        {
            this.cmdOK = new OPUS.UI.General.OpusButton();
            this.cmdCancel = new OPUS.UI.General.OpusButton();
            this.grpRecurrence = new OPUS.UI.General.OpusGroupBox();
            this.opusCheckBox7 = new OPUS.UI.General.OpusCheckBox();
            this.opusCheckBox6 = new OPUS.UI.General.OpusCheckBox();
            this.opusCheckBox5 = new OPUS.UI.General.OpusCheckBox();
            this.opusCheckBox4 = new OPUS.UI.General.OpusCheckBox();
            this.opusCheckBox3 = new OPUS.UI.General.OpusCheckBox();
            this.opusCheckBox2 = new OPUS.UI.General.OpusCheckBox();
            this.opusCheckBox1 = new OPUS.UI.General.OpusCheckBox();
            this.lblWeeks = new OPUS.UI.General.OpusLabel();
            this.txtRecur = new OPUS.UI.General.OpusTextBox();
            this.lblRecur = new OPUS.UI.General.OpusLabel();
            this.grpRecurrencePeriod = new OPUS.UI.General.OpusGroupBox();
            this.lblEndOccur = new OPUS.UI.General.OpusLabel();
            this.txtEnd = new OPUS.UI.General.OpusTextBox();
            this.opEndDate = new OPUS.UI.General.OpusRadioButton();
            this.opEndOccur = new OPUS.UI.General.OpusRadioButton();
            this.dtpEnd = new OPUS.UI.General.OpusDateTimePicker();
            this.dtpStart = new OPUS.UI.General.OpusDateTimePicker();
            this.lblStart = new OPUS.UI.General.OpusLabel();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpRecurrence.SuspendLayout();
            this.grpRecurrencePeriod.SuspendLayout();
            this.SuspendLayout();
            // 
            // cmdOK
            // 
            this.cmdOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdOK.BackColor = System.Drawing.Color.Transparent;
            this.cmdOK.DockingControl = null;
            this.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdOK.Location = new System.Drawing.Point(311, 201);
            this.cmdOK.Name = "cmdOK";
            this.cmdOK.Size = new System.Drawing.Size(76, 24);
            this.cmdOK.TabIndex = 34;
            this.cmdOK.Text = "OK";
            this.cmdOK.UseVisualStyleBackColor = false;
            this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
            // 
            // cmdCancel
            // 
            this.cmdCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdCancel.DockingControl = null;
            this.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdCancel.Location = new System.Drawing.Point(395, 201);
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.Size = new System.Drawing.Size(76, 24);
            this.cmdCancel.TabIndex = 35;
            this.cmdCancel.Text = "Cancel";
            this.cmdCancel.UseVisualStyleBackColor = false;
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
            // 
            // grpRecurrence
            // 
            this.grpRecurrence.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.grpRecurrence.Controls.Add(this.opusCheckBox7);
            this.grpRecurrence.Controls.Add(this.opusCheckBox6);
            this.grpRecurrence.Controls.Add(this.opusCheckBox5);
            this.grpRecurrence.Controls.Add(this.opusCheckBox4);
            this.grpRecurrence.Controls.Add(this.opusCheckBox3);
            this.grpRecurrence.Controls.Add(this.opusCheckBox2);
            this.grpRecurrence.Controls.Add(this.opusCheckBox1);
            this.grpRecurrence.Controls.Add(this.lblWeeks);
            this.grpRecurrence.Controls.Add(this.txtRecur);
            this.grpRecurrence.Controls.Add(this.lblRecur);
            this.grpRecurrence.Location = new System.Drawing.Point(12, 12);
            this.grpRecurrence.Name = "grpRecurrence";
            this.grpRecurrence.Size = new System.Drawing.Size(459, 85);
            this.grpRecurrence.TabIndex = 32;
            this.grpRecurrence.TabStop = false;
            this.grpRecurrence.Text = "Recurrence";
            // 
            // opusCheckBox7
            // 
            this.opusCheckBox7.AutoSize = true;
            this.opusCheckBox7.DockingControl = null;
            this.opusCheckBox7.Location = new System.Drawing.Point(153, 62);
            this.opusCheckBox7.Name = "opusCheckBox7";
            this.opusCheckBox7.Size = new System.Drawing.Size(63, 17);
            this.opusCheckBox7.TabIndex = 23;
            this.opusCheckBox7.Text = "Söndag";
            this.opusCheckBox7.UseVisualStyleBackColor = true;
            // 
            // opusCheckBox6
            // 
            this.opusCheckBox6.AutoSize = true;
            this.opusCheckBox6.DockingControl = null;
            this.opusCheckBox6.Location = new System.Drawing.Point(84, 62);
            this.opusCheckBox6.Name = "opusCheckBox6";
            this.opusCheckBox6.Size = new System.Drawing.Size(59, 17);
            this.opusCheckBox6.TabIndex = 22;
            this.opusCheckBox6.Text = "Lördag";
            this.opusCheckBox6.UseVisualStyleBackColor = true;
            // 
            // opusCheckBox5
            // 
            this.opusCheckBox5.AutoSize = true;
            this.opusCheckBox5.DockingControl = null;
            this.opusCheckBox5.Location = new System.Drawing.Point(13, 62);
            this.opusCheckBox5.Name = "opusCheckBox5";
            this.opusCheckBox5.Size = new System.Drawing.Size(59, 17);
            this.opusCheckBox5.TabIndex = 21;
            this.opusCheckBox5.Text = "Fredag";
            this.opusCheckBox5.UseVisualStyleBackColor = true;
            // 
            // opusCheckBox4
            // 
            this.opusCheckBox4.AutoSize = true;
            this.opusCheckBox4.DockingControl = null;
            this.opusCheckBox4.Location = new System.Drawing.Point(226, 46);
            this.opusCheckBox4.Name = "opusCheckBox4";
            this.opusCheckBox4.Size = new System.Drawing.Size(65, 17);
            this.opusCheckBox4.TabIndex = 20;
            this.opusCheckBox4.Text = "Torsdag";
            this.opusCheckBox4.UseVisualStyleBackColor = true;
            // 
            // opusCheckBox3
            // 
            this.opusCheckBox3.AutoSize = true;
            this.opusCheckBox3.DockingControl = null;
            this.opusCheckBox3.Location = new System.Drawing.Point(155, 46);
            this.opusCheckBox3.Name = "opusCheckBox3";
            this.opusCheckBox3.Size = new System.Drawing.Size(63, 17);
            this.opusCheckBox3.TabIndex = 19;
            this.opusCheckBox3.Text = "Onsdag";
            this.opusCheckBox3.UseVisualStyleBackColor = true;
            // 
            // opusCheckBox2
            // 
            this.opusCheckBox2.AutoSize = true;
            this.opusCheckBox2.DockingControl = null;
            this.opusCheckBox2.Location = new System.Drawing.Point(84, 46);
            this.opusCheckBox2.Name = "opusCheckBox2";
            this.opusCheckBox2.Size = new System.Drawing.Size(58, 17);
            this.opusCheckBox2.TabIndex = 18;
            this.opusCheckBox2.Text = "Tisdag";
            this.opusCheckBox2.UseVisualStyleBackColor = true;
            // 
            // opusCheckBox1
            // 
            this.opusCheckBox1.AutoSize = true;
            this.opusCheckBox1.DockingControl = null;
            this.opusCheckBox1.Location = new System.Drawing.Point(13, 46);
            this.opusCheckBox1.Name = "opusCheckBox1";
            this.opusCheckBox1.Size = new System.Drawing.Size(65, 17);
            this.opusCheckBox1.TabIndex = 17;
            this.opusCheckBox1.Text = "Måndag";
            this.opusCheckBox1.UseVisualStyleBackColor = true;
            // 
            // lblWeeks
            // 
            this.lblWeeks.Location = new System.Drawing.Point(150, 25);
            this.lblWeeks.Name = "lblWeeks";
            this.lblWeeks.Size = new System.Drawing.Size(77, 16);
            this.lblWeeks.TabIndex = 16;
            this.lblWeeks.Text = "week(s)";
            // 
            // txtRecur
            // 
            this.errorProvider.SetAllowEmpty(this.txtRecur, false);
            this.errorProvider.SetFieldType(this.txtRecur, OPUS.UI.General.FieldType.Integer);
            this.errorProvider.SetIconAlignment(this.txtRecur, System.Windows.Forms.ErrorIconAlignment.MiddleRight);
            this.txtRecur.Location = new System.Drawing.Point(90, 23);
            this.errorProvider.SetMaxSize(this.txtRecur, 1440);
            this.errorProvider.SetMinSize(this.txtRecur, 1);
            this.txtRecur.Name = "txtRecur";
            this.txtRecur.Size = new System.Drawing.Size(59, 20);
            this.txtRecur.TabIndex = 1;
            // 
            // lblRecur
            // 
            this.lblRecur.Location = new System.Drawing.Point(10, 26);
            this.lblRecur.Name = "lblRecur";
            this.lblRecur.Size = new System.Drawing.Size(83, 16);
            this.lblRecur.TabIndex = 14;
            this.lblRecur.Text = "Recur every";
            // 
            // grpRecurrencePeriod
            // 
            this.grpRecurrencePeriod.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.grpRecurrencePeriod.Controls.Add(this.lblEndOccur);
            this.grpRecurrencePeriod.Controls.Add(this.txtEnd);
            this.grpRecurrencePeriod.Controls.Add(this.opEndDate);
            this.grpRecurrencePeriod.Controls.Add(this.opEndOccur);
            this.grpRecurrencePeriod.Controls.Add(this.dtpEnd);
            this.grpRecurrencePeriod.Controls.Add(this.dtpStart);
            this.grpRecurrencePeriod.Controls.Add(this.lblStart);
            this.grpRecurrencePeriod.Location = new System.Drawing.Point(12, 117);
            this.grpRecurrencePeriod.Name = "grpRecurrencePeriod";
            this.grpRecurrencePeriod.Size = new System.Drawing.Size(459, 74);
            this.grpRecurrencePeriod.TabIndex = 33;
            this.grpRecurrencePeriod.TabStop = false;
            this.grpRecurrencePeriod.Text = "Recurrence period";
            // 
            // lblEndOccur
            // 
            this.lblEndOccur.Location = new System.Drawing.Point(376, 18);
            this.lblEndOccur.Name = "lblEndOccur";
            this.lblEndOccur.Size = new System.Drawing.Size(77, 16);
            this.lblEndOccur.TabIndex = 13;
            this.lblEndOccur.Text = "occurrences";
            // 
            // txtEnd
            // 
            this.errorProvider.SetAllowEmpty(this.txtEnd, true);
            this.errorProvider.SetFieldType(this.txtEnd, OPUS.UI.General.FieldType.String);
            this.txtEnd.Location = new System.Drawing.Point(316, 16);
            this.errorProvider.SetMaxSize(this.txtEnd, 0);
            this.errorProvider.SetMinSize(this.txtEnd, 0);
            this.txtEnd.Name = "txtEnd";
            this.txtEnd.Size = new System.Drawing.Size(59, 20);
            this.txtEnd.TabIndex = 2;
            // 
            // opEndDate
            // 
            this.opEndDate.Location = new System.Drawing.Point(204, 41);
            this.opEndDate.Name = "opEndDate";
            this.opEndDate.Size = new System.Drawing.Size(106, 17);
            this.opEndDate.TabIndex = 5;
            this.opEndDate.Text = "End by:";
            // 
            // opEndOccur
            // 
            this.opEndOccur.Location = new System.Drawing.Point(204, 18);
            this.opEndOccur.Name = "opEndOccur";
            this.opEndOccur.Size = new System.Drawing.Size(106, 17);
            this.opEndOccur.TabIndex = 4;
            this.opEndOccur.Text = "End after:";
            // 
            // dtpEnd
            // 
            this.dtpEnd.CalendarDimensions = new System.Drawing.Size(4, 3);
            this.dtpEnd.Location = new System.Drawing.Point(316, 42);
            this.dtpEnd.MaxDate = new System.DateTime(2099, 12, 31, 0, 0, 0, 0);
            this.dtpEnd.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
            this.dtpEnd.Name = "dtpEnd";
            this.dtpEnd.Size = new System.Drawing.Size(95, 20);
            this.dtpEnd.TabIndex = 3;
            // 
            // dtpStart
            // 
            this.dtpStart.CalendarDimensions = new System.Drawing.Size(4, 3);
            this.dtpStart.Location = new System.Drawing.Point(90, 19);
            this.dtpStart.MaxDate = new System.DateTime(2099, 12, 31, 0, 0, 0, 0);
            this.dtpStart.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
            this.dtpStart.Name = "dtpStart";
            this.dtpStart.Size = new System.Drawing.Size(95, 20);
            this.dtpStart.TabIndex = 1;
            // 
            // lblStart
            // 
            this.lblStart.Location = new System.Drawing.Point(10, 19);
            this.lblStart.Name = "lblStart";
            this.lblStart.Size = new System.Drawing.Size(64, 16);
            this.lblStart.TabIndex = 0;
            this.lblStart.Text = "Start:";
            // 
            // frmRepeatBooking
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(483, 237);
            this.Controls.Add(this.cmdOK);
            this.Controls.Add(this.cmdCancel);
            this.Controls.Add(this.grpRecurrence);
            this.Controls.Add(this.grpRecurrencePeriod);
            this.Name = "frmRepeatBooking";
            this.Text = "Repetera";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpRecurrence.ResumeLayout(false);
            this.grpRecurrence.PerformLayout();
            this.grpRecurrencePeriod.ResumeLayout(false);
            this.grpRecurrencePeriod.PerformLayout();
            this.ResumeLayout(false);

        }

        #endregion
    }
}
