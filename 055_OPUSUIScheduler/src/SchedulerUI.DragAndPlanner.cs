/*
 * Handles dragging, dropping and resizing of bookings and working hours in the scheduler grid. It
 * also loads and applies planner settings, switches colour modes and handles keyboard shortcuts.
 * During a drag, DragOver checks each hovered column and BeforeDragDrop rejects copies or moves
 * that are not allowed. DragCompleted and DragOutsideCompleted then either commit the drop through
 * CompleteMovement or CompleteWorkingHourMovement, or abort it with CancelMovement. For planners,
 * IniCboPlanner fills the combo while _loadingData is set, Planner_Changed picks the planner ID,
 * and ShowPlanner runs IniPlannerSettings, which selects the matching menu items by invoking their
 * click handlers. The methods share state through _moveAll, _loadingData, _plannerRows,
 * _selectedTimeSlot and _appGrid.
 */
using System;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using System.Collections;
using System.Collections.Generic;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.Data.Scheduler;
using OPUS.Data.Main;
using Infragistics.Win;


namespace OPUS.UI.Scheduler
{
    /// <summary>
    /// frmSchedulerUI
    /// </summary>
    public partial class SchedulerUI : BaseUI
    {

        #region Private methods
        /// <summary>
        /// Converts a int to a eColorToDisplay.
        /// </summary>
        /// <param name="plannerColour">An integer corresponding to eColorToDisplay</param>
        /// <returns>The colour to display as eColorToDisplay</returns>
        private eColorToDisplay GetColourToDisplay(int plannerColour)
        {
            // Reads the colour from the current planner row (objUI.drPlanner) and casts it
            // straight to eColorToDisplay, except that a stored value of 5 is shown as ctdDefault.
            eColorToDisplay colorToDisplay = (eColorToDisplay)objUI.drPlanner.Colour;
            if (objUI.drPlanner.Colour == 5)
                colorToDisplay = eColorToDisplay.ctdDefault;
            return colorToDisplay;
        }




        /// <summary>
        /// Finder korrekt tid og vælg den
        /// </summary>
        private void SetMenuTimeChecked(object sender, EventArgs e)
        {
            // Default of 10 minutes, used when no planner row is passed in as sender.
            int timeUnit = 10;


            if (sender != null)
            {
                PlannerDS.PlannerRow plannerRow = (PlannerDS.PlannerRow)sender;
                timeUnit = plannerRow.TimePeriod;
            }
            // The menu tags hold eTimeUnit values equal to minutes divided by 5, so a TimePeriod
            // of 15 becomes 3 and the default 10 becomes 2.
            timeUnit = timeUnit / 5;

            // Searches the top-level context menu items for the first one whose Tag is an
            // eTimeUnit matching the planner, and selects it through its own click handler so the
            // grid updates the same way as a user click.
            foreach (ToolStripItem item in frmScheduler.cmnu.Items)
            {
                if (
                    item.GetType() == typeof(ToolStripMenuItem) &&
                    item.Tag.GetType() == typeof(eTimeUnit) &&
                    (eTimeUnit)item.Tag == (eTimeUnit)timeUnit
                )
                {
                    // Stops at the first match, so only one time unit item is applied.
                    mnuXmin_Click(item, e);
                    break;
                }
            }

        }

        #endregion Private methods


        #region Events





        /// <summary>
        /// IniCboPlanner
        /// </summary>
        private void IniCboPlanner()
        {
            // Nothing is rebuilt when no planner data set is loaded, so the combo keeps its
            // previous items.
            if (objUI.dsPlanner != null)
            {
                // Clearing and filling the combo can raise selection events; while _loadingData is
                // true, Planner_Changed only forwards to objUI and does not switch planner.
                _loadingData = true;
                this.frmScheduler.toolStripComboPlanner.Items.Clear();
                // Kept so that Planner_Changed can later check that the selected item's ID is
                // still a planner row.
                _plannerRows = objUI.dsPlanner.Planner.Rows;
                foreach (OPUS.Data.Scheduler.PlannerDS.PlannerRow dr in _plannerRows)
                {
                    // A planner is listed when it is shared (no user and no business), owned by
                    // the active user, or owned by the active business. Rows owned by anyone else
                    // are skipped.
                    if (dr["User_ID"] == DBNull.Value && dr["Business_ID"] == DBNull.Value)
                    {
                        this.frmScheduler.toolStripComboPlanner.Items.Add(new CboItemOpus((int)dr["PlannerID"], dr["PlannerName"].ToString()));
                    }
                    else if (dr["User_ID"] != DBNull.Value 
                        && (int)dr["User_ID"] == OpusGlobal.Instance().ActiveUser.UserID)
                    {
                        this.frmScheduler.toolStripComboPlanner.Items.Add(new CboItemOpus((int)dr["PlannerID"], dr["PlannerName"].ToString()));
                    } else if (dr["Business_ID"] != DBNull.Value 
                        && (int)dr["Business_ID"] == OpusGlobal.Instance().ActiveBusiness.ActorID)
                    {
                        this.frmScheduler.toolStripComboPlanner.Items.Add(new CboItemOpus((int)dr["PlannerID"], dr["PlannerName"].ToString()));
                    }
                }
                _loadingData = false;
            }

        }






        /// <summary>
        /// DragOver
        /// </summary>
        private void DragOver(object sender, OpusAppDragEventArgs e)
        {
            // Bookings and working hours may not cross between employee columns and non-employee
            // columns, in either direction; the drag is cancelled as soon as it hovers over such a
            // column.
            if (e.TimeSlot is Booking || e.TimeSlot is WorkingHour)
            {
                TimeSlot timeSlot = e.TimeSlot;
                if (timeSlot != null && timeSlot.Column.IsEmployee)
                {
                    if (!e.Column.IsEmployee)
                        e.Cancel = true;
                }
                else if (e.Column.IsEmployee)
                {
                    e.Cancel = true;
                }
            }

            // In move-all mode a booking may also only go to a column with the same resource, or,
            // when resources match or are missing, to a column that holds its responsible
            // employee.
            if (!e.Cancel && _moveAll && e.TimeSlot is Booking)
            {
                var booking = (Booking)e.TimeSlot;

                var differentResource = (booking.Resource != null && e.Column.Resource != null && e.Column.Resource.ID != booking.Resource.ID);
                // Only checked when the resource test passed, and only for bookings with a
                // responsible employee (RespEmployeeID > 0).
                var differentUser = !differentResource && booking.RespEmployeeID > 0 && !ColumnHasEmployee(e.Column, booking.RespEmployeeID);

                var cancel = differentResource || differentUser;
                
                if (cancel)
                {
                    e.Cancel = true;
                }
                // The cursor is updated on every hover, so it returns to the default as soon as
                // the pointer reaches an allowed column.
                Cursor.Current = cancel ? Cursors.No : Cursors.Default;
            }
        }

        /// <summary>
        /// DragOverOutside
        /// </summary>
        private void DragOverOutside(object sender, OpusAppDropEventArgs e)
        {
        }




        /// <summary>
        /// Returns the highest OldBooking_ID recorded for the given original booking, or 0 when the
        /// history holds none. Example: entries (original 5, old 7), (original 5, old 12) and
        /// (original 6, old 20) with originalBookingId 5 give 12.
        /// </summary>
        private int GetLatestBookingIdForBooking(int originalBookingId, ArrayList bookingHistory)
        {
            int latestBookingId = 0;

            foreach (BookingHistory history in bookingHistory)
            {
                if (history.OriginalBooking_ID == originalBookingId && history.OldBooking_ID > latestBookingId)
                {
                    latestBookingId = (int)history.OldBooking_ID;
                }
            }

            return latestBookingId;
        }




 
        #endregion Events







        /// <summary>
        /// BeforeDragDrop
        /// </summary>
        private void BeforeDragDrop(object sender, OpusAppDragEventArgs e)
        {
            // e.Control marks a copy drag (Ctrl held) rather than a move.
            if (e.TimeSlot is WorkingHour)
            {
                // Working hours in non-employee columns may be copied; only personal ones are
                // refused.
                if (((WorkingHour)e.TimeSlot).Column.IsEmployee && e.Control)
                {
                    // It is not possible to copy Personal Working Hours
                    OPUS.UI.General.UserMessage.ShowWarning(this.frmScheduler, _resCopyPersonalWorkingHourError);
                    e.Cancel = true;
                }
            }
            else if (e.TimeSlot is Booking)
            {
                var booking = (Booking)e.TimeSlot;
                
                // Virtual bookings are refused for both copy and move, with a different warning
                // for each.
                if (booking.Virtual)
                {
                    // It is not possible to copy or move Personal Bookings
                    if (e.Control)
                    {
                        OPUS.UI.General.UserMessage.ShowWarning(this.frmScheduler, _resCopyBookingPersonalError);
                    }
                    else
                    {
                        OPUS.UI.General.UserMessage.ShowWarning(this.frmScheduler, _resMovePersonalBookingError);
                    }

                    e.Cancel = true;
                }

                // Bookings whose status is not normal may still be copied, but not moved. This
                // check runs separately from the virtual check above, so a virtual booking that is
                // not normal and is being moved shows both warnings.
                if (booking.Status != eBookingStatus.normal && !e.Control)
                {
                    // It is not possible to move bookings that are not normal
                    OPUS.UI.General.UserMessage.ShowWarning(this.frmScheduler, _resMoveDeletedBookingError);

                    e.Cancel = true;
                }
            }
        }

        /// <summary>
        /// DragCompleted
        /// </summary>
        private void DragCompleted(object sender, OpusAppDropEventArgs e)
        {
            // A booking drag is refused when either the source or the target date is before today;
            // in that case the drag is undone and nothing is saved.
            if (e.DragType == DragType.dtBooking)
            {
                // check for bookings in the past from original
                if (e.OriginalTimeSlot != null && e.OriginalTimeSlot.Date.Date < DateTime.Today.Date)
                {
                    UserMessage.ShowInformation(Properties.Resources.frmScheduler_ChangeBookingPassedDate);
                    CancelMovement();
                    return;
                }

                // check for bookings in the past to new date
                if (e.DroppedTimeSlot != null && e.DroppedTimeSlot.Date.Date < DateTime.Today.Date)
                {
                    UserMessage.ShowInformation(Properties.Resources.frmScheduler_ChangeBookingPassedDate);
                    CancelMovement();
                    return;
                }

                // Repeats the move-all check from DragOver against the column the booking was
                // finally dropped on, because the drop cell can differ from the last hovered
                // column.
                if (_moveAll && e.OriginalTimeSlot is Booking)
                {
                    var booking = (Booking)e.OriginalTimeSlot;

                    var differentResource = (booking.Resource != null && e.DroppedOnCell.Resource != null && e.DroppedOnCell.Resource.ID != booking.Resource.ID);
                    var differentUser = !differentResource && booking.RespEmployeeID > 0 && !ColumnHasEmployee(_appGrid.Columns[e.DroppedOnCell.Col], booking.RespEmployeeID);

                    if (differentResource || differentUser)
                    {
                        CancelMovement();
                        return;
                    }
                }

                // A booking is committed when there is an original booking, or when there is no
                // original and the dropped slot is a booking.
                if ((e.OriginalTimeSlot == null && e.DroppedTimeSlot is Booking)
                    || (e.OriginalTimeSlot != null && e.OriginalTimeSlot is Booking))
                {
                    // When the scheduler itself created the dropped slot and there is no original,
                    // the dropped slot also serves as the original, so CompleteMovement has one to
                    // work from.
                    if (e.DroppedTimeSlot.ChangeOrigin == TimeSlot.ChangeRequester.Scheduler
                        && e.OriginalTimeSlot == null)
                    {

                        e.OriginalTimeSlot = e.DroppedTimeSlot;
                    }
                    this.CompleteMovement(sender, e);
                }
                else if (e.OriginalTimeSlot is WorkingHour)
                {
                    this.CompleteWorkingHourMovement(sender, e);
                }
            }
            else if (e.DragType == DragType.dtSizeN || e.DragType == DragType.dtSizeS) //size-strech
            {
                // Resizing through the top or bottom edge (dtSizeN or dtSizeS) changes only the
                // length of a slot, so it is saved directly without any movement logic.
                if (e.OriginalTimeSlot is Booking)
                {
                    ArrayList timeSlotList = new ArrayList();
                    var droppedBooking = (Booking)e.DroppedTimeSlot;
                    timeSlotList.Add(e.DroppedTimeSlot);

                    // Saves only the resized booking against the scheduler booking data set.
                    objUI.SaveBooking(this.frmScheduler, timeSlotList, null, false, false, false, _objUI.dsSchedulerBooking, true, true, false, false);

                    // Reloads the bookings so the booking table reflects what the save wrote.
                    PopulateBookings(true, true, false);

                    // Starts from the dropped booking's own ID. Any booking row whose current
                    // BookingID differs from its original version replaces it, so the last such
                    // row in the table wins.
                    long bookingID = droppedBooking.BookingID;
                    
                    //getting last bookingId
                    foreach (DataRow row in _objUI.dsSchedulerBooking.Tables["Booking"].Rows)
                    {
                        if ((int)row["BookingID"] != (int)row["BookingID", DataRowVersion.Original])
                        {
                            bookingID = (int)row["BookingID"];
                        }
                    }
                    // SMS reminders are only carried over when the SMS service reports itself
                    // online; otherwise the resize is saved without touching reminders.
                    OPUS.UI.Main.SMS objectSMS = new OPUS.UI.Main.SMS();
                    var newTimeSlots = new ArrayList();

                    if (objectSMS.TestSMS() == SMS_State.SMSonline)
                    {
                        // Loads the reminders stored for the booking ID from before the save, so
                        // their SMS IDs can be reused for the rebuilt reminders.
                        var originalToken = objectSMS.GetSMSByBookingID(droppedBooking.BookingID);

                        // Builds the reminder set for the booking ID found above, using the
                        // dropped booking's patient, employee, business and new start and end.
                        newTimeSlots = objectSMS.SetupSMSBooking(bookingID, droppedBooking.Patient.ActorID, droppedBooking.RespEmployeeID, droppedBooking.BusinessID, droppedBooking.Date, droppedBooking.EndDate, 0, null);

                        if (newTimeSlots.Count != 0)
                        {
                            foreach (DataSMS newDataSMS in newTimeSlots)
                            {
                                // Only reminders that SetupSMSBooking marked as dirty are written.
                                if (newDataSMS.SMSDirty)
                                {
                                    int intTempSMSID = 0;

                                    foreach (DataRow row in originalToken.Tables["SMS"].Rows)
                                    {
                                        // Matches by SMS type. When several stored rows share a
                                        // type, each match triggers its own update, and the ID
                                        // from the last one stays on the new reminder.
                                        if ((SMS_Type)row["Type"] == newDataSMS.SMSType)
                                        {
                                            int.TryParse(row["SMSID"].ToString(), out intTempSMSID);
                                            newDataSMS.SMSID = intTempSMSID;
                                            if(intTempSMSID > 0)
                                                objectSMS.UpdateSMS(originalToken.Clone(), newDataSMS);
                                        }
                                    }
                                    // When the old booking had no saved reminder of this type, the
                                    // new reminder is written with ID 0 and marked clean afterwards.
                                    if (intTempSMSID == 0)
                                    {
                                        newDataSMS.SMSID = intTempSMSID;
                                        objectSMS.UpdateSMS(originalToken.Clone(), newDataSMS);
                                        newDataSMS.SMSDirty = false;
                                    }
                                }
                            }
                        }
                    }
                }
                else if (e.OriginalTimeSlot is WorkingHour)
                {
                    // A resized working hour is saved as a one-item list and the grid is reloaded.
                    ArrayList timeSlotList = new ArrayList();
                    timeSlotList.Add(e.DroppedTimeSlot);

                    objUI.SaveWorkingHour(this.frmScheduler, timeSlotList, _objUI.dsWorkPeriod);

                    PopulateBookings(true, true, false);
                }
            }
        }

        /// <summary>
        /// DragOutsideCompleted
        /// </summary>
        private void DragOutsideCompleted(object sender, OpusAppDropEventArgs e)
        {
            // An uninitialized drop cell means the drop did not land on a usable grid cell, so the
            // move is abandoned.
            if (e.DroppedOnCell.Initialized)
            {
                if (e.OriginalTimeSlot is Booking)
                {
                    // Same move-all resource and employee check as in DragCompleted, using the
                    // grid column of the drop cell.
                    if (_moveAll)
                    {
                        var booking = (Booking)e.OriginalTimeSlot;

                        var differentResource = (booking.Resource != null && e.DroppedOnCell.Resource != null && e.DroppedOnCell.Resource.ID != booking.Resource.ID);
                        var differentUser = !differentResource && booking.RespEmployeeID > 0 && !ColumnHasEmployee(_appGrid.Columns[e.DroppedOnCell.Col], booking.RespEmployeeID);

                        if (differentResource || differentUser)
                        {
                            this.CancelMovement();
                            return;
                        }
                    }

                    // The new start combines the cell's day with the cell's hour and minute, with
                    // seconds set to zero. For example, a cell on the 3rd at 14:30 gives the 3rd
                    // at 14:30:00.
                    e.DroppedTimeSlot.Date = new DateTime(
                                                            e.DroppedOnCell.Date.Year,
                                                            e.DroppedOnCell.Date.Month,
                                                            e.DroppedOnCell.Date.Day,
                                                            e.DroppedOnCell.Time.Hours,
                                                            e.DroppedOnCell.Time.Minutes,
                                                            0
                                                        );
                    // Column and resource must be set together with the date, because
                    // CompleteMovement reads the dropped slot as the booking's new position.
                    e.DroppedTimeSlot.Col = e.DroppedOnCell.Col;
                    e.DroppedTimeSlot.Resource = e.DroppedOnCell.Resource;
                    this.CompleteMovement(sender, e);
                    // CancelMovement is called after a successful CompleteMovement too, so the
                    // drag is ended on every path through this method.
                    this.CancelMovement();
                }
                else if (e.OriginalTimeSlot is WorkingHour)
                {
                    this.CompleteWorkingHourMovement(sender, e);
                    this.CancelMovement();
                }
            }
            else
            {
                this.CancelMovement();
            }

            // Repaints on every path, whether the drop was committed or abandoned.
            _appGrid.Refresh();
        }

        /// <summary>
        /// Saves a dragged working hour at the drop cell's date and time, then refreshes the form.
        /// e.IsAllDay selects between moving the single dragged slot and moving all of the
        /// employee's stored working hours for the original day.
        /// </summary>
        private void CompleteWorkingHourMovement(object sender, OpusAppDropEventArgs e)
        {
            
            var workingHourOrginal = (WorkingHour)e.OriginalTimeSlot;

            // The dragged slot takes the drop cell's day, hour and minute, with seconds set to
            // zero.
            e.DroppedTimeSlot.Date = new DateTime(
                                                        e.DroppedOnCell.Date.Year,
                                                        e.DroppedOnCell.Date.Month,
                                                        e.DroppedOnCell.Date.Day,
                                                        e.DroppedOnCell.Time.Hours,
                                                        e.DroppedOnCell.Time.Minutes,
                                                        0
                                                    );
            var workingHourDropped = (WorkingHour)e.DroppedTimeSlot;

            if (!e.IsAllDay)
            {
                ArrayList timeSlotList = new ArrayList();
                timeSlotList.Add(workingHourDropped);

                // Not all-day: only the dragged working hour is saved.
                objUI.SaveWorkingHour(this.frmScheduler, timeSlotList, _objUI.dsWorkPeriod);
            }
            else
            {
                // **** All day only applies for personal schedule

                var workperiods = OpusGlobal.Instance().SchedulerWebService.GetWorkPeriodDynamic(
                                        WorkPeriodDataSelection.Normal,
                                        e.OriginalColumn.Date,
                                        e.OriginalColumn.Date,
                                        OpusGlobal.Instance().ActiveEmployee.ActorID.ToString(),
                                        e.OriginalColumn.Resource.ID.ToString(),
                                        0
                                    );

                // Converts the freshly loaded work periods of the original day, for the active
                // employee and the original column's resource, into working hour slots for the
                // current grid columns.
                var validTimeSlotsFromUX = objUI.ConvertDataToWorkingHours(workperiods, this.frmScheduler.opusAppGrid.Columns, true, true, eWorkingHourStatus.ExistingWorkingHour, this.frmScheduler);
                // Merging and then calling AcceptChanges marks the loaded rows as unchanged, so
                // that only the edits made below show up as changes when saving.
                objUI.dsWorkPeriod.Merge(workperiods);
                objUI.dsWorkPeriod.AcceptChanges();

                var workingHoursToPersist = new ArrayList();

                // Only working hours with a positive ID are moved. Slots of any other type, or
                // working hours that are not stored, are left out of the save.
                foreach (TimeSlot ts in validTimeSlotsFromUX)
                {
                    if (ts is WorkingHour)
                    {
                        var wh = (WorkingHour)ts;
                        // Only working hours with a positive ID, meaning stored ones, are moved.
                        // Each one gets the day and resource of the selection start cell and
                        // keeps its own hour and minute.
                        if (wh.ID > 0)
                        {
                            // The target day comes from the column of the grid's selection start
                            // cell, not from the drop cell.
                            var destinationDate = _appGrid.Columns[_appGrid.SelStartCell.Col].Date;

                            // Keeps each working hour's own time of day and changes only its day.
                            // For example, 08:30 on Monday moved to a Wednesday column becomes
                            // 08:30 on Wednesday.
                            wh.Date = new DateTime(destinationDate.Year, destinationDate.Month, destinationDate.Day, wh.Date.Hour, wh.Date.Minute, 0);
                            wh.Resource = _appGrid.Columns[_appGrid.SelStartCell.Col].Resource;
                            workingHoursToPersist.Add(wh);
                        }
                    }
                }

                // All moved working hours are saved in one call; an empty list is passed on
                // unchanged when none qualified.
                objUI.SaveWorkingHour(this.frmScheduler, workingHoursToPersist, _objUI.dsWorkPeriod);
            }

            // Runs after either branch so the grid shows the saved state.
            this.RefreshForm(sender, e);
        }

        /// <summary>
        /// Lists, as integers, the five SMS types that are recreated for a booking built from an
        /// old one. A new list is returned on each call, so callers may change it without side
        /// effects.
        /// </summary>
        private static List<int> GetSmsTypesInNewBookings()
        {
            return new List<int>
            {
                (int) SMS_Type.FirstReminder, (int) SMS_Type.SecondReminder, (int) SMS_Type.ThirdReminder,
                (int) SMS_Type.NewAppointment, (int) SMS_Type.VoucherReminder
            };
        }

        /// <summary>
        /// Moves a booking's notification batch links to a new booking ID. The original booking's
        /// links are marked as delivered for each channel set in the delivery type, and then every
        /// link is copied under the new booking ID.
        /// </summary>
        private static void UpdateMovedBookingsBatchHistory(Booking originalBooking, long _newBookingID, DeliveryMessageType originalDeliveryMessageType)
        {
            // Loads the notification links of the original booking from the scheduler web service.
            var tempLnkBookingNotification = OpusGlobal.Instance().SchedulerWebService.GetLnkBookingNotificationRecallCard(originalBooking.BookingID); 

            if (tempLnkBookingNotification.Tables["lnkBookingNotification"].Rows.Count > 0)
            {
                // originalDeliveryMessageType is a bit mask; each flag is tested separately. For
                // example, SMS combined with Email sets both the SMS and the email flag but not
                // the calling card flag.
                var callingCard = ((int)originalDeliveryMessageType & (int)DeliveryMessageType.CallingCard) > 0;
                var txtString = ((int)originalDeliveryMessageType & (int)DeliveryMessageType.Email) > 0;
                var SMSString = ((int)originalDeliveryMessageType & (int)DeliveryMessageType.SMS) > 0;
                
                // Only the first link row is marked, and the update is sent only when at least one
                // channel flag is set.
                if (callingCard || txtString || SMSString)
                {
                    if (callingCard)
                    {
                        tempLnkBookingNotification.Tables["lnkBookingNotification"].Rows[0]["CallingCardError"] = "OK";
                    }
                    if (txtString)
                    {
                        tempLnkBookingNotification.Tables["lnkBookingNotification"].Rows[0]["EmailError"] = "OK";
                    }
                    if (SMSString)
                    {
                        tempLnkBookingNotification.Tables["lnkBookingNotification"].Rows[0]["SMSError"] = "OK";
                    }
                    OpusGlobal.Instance().SchedulerWebService.UpdateLnkBookingNotification(tempLnkBookingNotification);
                }
            }

            // DataSet.Clone copies the schema without any rows, so the new data set holds only the
            // rows added below.
            var newLnkBookingNotification = tempLnkBookingNotification.Clone();
            // Stays -1 when there are no links; the loop overwrites it for each row.
            int curAppointmentNotificationBatch_ID = -1;

            foreach (DataRow dr in tempLnkBookingNotification.Tables["lnkBookingNotification"].Rows)
            {
                curAppointmentNotificationBatch_ID = int.Parse(dr["AppointmentNotificationBatch_ID"].ToString());
                // One new link per existing link: the new booking ID, the same batch ID, three
                // empty columns and 0.
                newLnkBookingNotification.Tables["lnkBookingNotification"].Rows.Add(new object[] { _newBookingID, curAppointmentNotificationBatch_ID, null, null, null, 0 });
            }
            // Called even when no links were found, in which case the cloned data set has no rows.
            OpusGlobal.Instance().SchedulerWebService.UpdateLnkBookingNotification(newLnkBookingNotification);
        }

        /// <summary>
        /// Finder korrekt rækkehøjde og vælg den
        /// </summary>
        private void SetMenuRowHeightChecked(object sender, EventArgs e)
        {
            // Row height 1 is used when no planner row is passed in as sender.
            bool foundIt = false;
            int intRowHeight = 1;


            // opdater rowheights-menuen unchecked rowheight items
            foreach (ToolStripItem ts in frmScheduler.cmnu.Items)
            {
                // The row height submenu is found by its "Rowheight" tag; its items carry
                // eRowHeight values in their tags.
                if (ts is ToolStripMenuItem)
                    if (((ToolStripMenuItem)ts).Tag == (object)"Rowheight" &&
                        (!(ts is ToolStripSeparator)))
                        foreach (ToolStripItem sts in ((ToolStripMenuItem)ts).DropDownItems)
                        {
                            if (sts is ToolStripMenuItem)
                            {
                                if (sender != null)
                                    intRowHeight = ((PlannerDS.PlannerRow)sender).RowHeight;
                                // The first submenu item whose eRowHeight equals the planner's
                                // RowHeight is applied through its click handler, and the search
                                // then stops.
                                if ((eRowHeight)sts.Tag == (eRowHeight)intRowHeight)
                                {
                                    mnuXheight_Click(sts, e);
                                    foundIt = true;
                                    break;
                                }
                            }
                        }
                // Ends the outer loop once the row height submenu has produced a match; otherwise
                // the remaining top-level items are still searched.
                if (foundIt)
                    return;
            }
        }

        /// <summary>
        /// Builds new SMS reminders for a booking that replaces an old one, using only the SMS
        /// types the old booking had that also appear in GetSmsTypesInNewBookings. Returns an empty
        /// list when there is no old booking or no matching type.
        /// </summary>
        private static ArrayList CreateSmsFromOldBooking(long newBookingID, Booking droppedBooking, OPUS.UI.Main.SMS objectSMS)
        {
            var newSmsList = new ArrayList();

            if (droppedBooking.OldBookingID == null)
                return newSmsList;

            // The old booking's stored SMS rows decide which reminder types the new booking gets.
            var originalToken = objectSMS.GetSMSByBookingID(droppedBooking.OldBookingID.Value);

            var smsTypesInBatch = new List<int>();
            var smsTypesInNewBookings = GetSmsTypesInNewBookings();

            // Collects each qualifying type once. For example, old rows of type FirstReminder,
            // FirstReminder and a type outside the list give [FirstReminder].
            foreach (DataRow row in originalToken.Tables["SMS"].Rows)
            {
                int smsType = (int)row["Type"];

                if (!smsTypesInBatch.Contains(smsType) && smsTypesInNewBookings.Contains(smsType))
                {
                    smsTypesInBatch.Add(smsType);
                }
            }

            if (smsTypesInBatch.Count > 0)
            {
                // The reminders are created for newBookingID, with patient, employee, business and
                // times taken from the dropped booking.
                newSmsList = objectSMS.SetupSMSBooking(newBookingID, droppedBooking.Patient.ActorID,
                    droppedBooking.RespEmployeeID, droppedBooking.BusinessID, droppedBooking.Date,
                    droppedBooking.EndDate, 0, smsTypesInBatch);
            }

            return newSmsList;
        }

        /// <summary>
        /// Same as the Booking overload, but takes the old ID as an int and reads the new booking's
        /// details from a booking data row. An old ID of zero or less yields an empty list.
        /// </summary>
        private static ArrayList CreateSmsFromOldBooking(int oldBookingId, DataRow bookingRow, OPUS.UI.Main.SMS objectSMS)
        {
            var newSmsList = new ArrayList();

            if (oldBookingId <= 0)

                return newSmsList;
            
            var originalToken = objectSMS.GetSMSByBookingID(oldBookingId);

            var smsTypesInBatch = new List<int>();
            var smsTypesInNewBookings = GetSmsTypesInNewBookings();

            // Each SMS type the old booking had is collected once, and only if it is one of the
            // types carried over to new bookings.
            foreach (DataRow row in originalToken.Tables["SMS"].Rows)
            {
                int smsType = (int)row["Type"];

                if (!smsTypesInBatch.Contains(smsType) && smsTypesInNewBookings.Contains(smsType))
                {
                    smsTypesInBatch.Add(smsType);
                }
            }

            if (smsTypesInBatch.Count > 0)
            {
                // The booking ID and all other details come from the row's BookingID, Actor_ID,
                // RespEmployee_ID, Business_ID, Start and End columns, and the row's values are
                // cast directly.
                newSmsList = objectSMS.SetupSMSBooking(
                                                        (int)bookingRow["BookingID"],
                                                        (int)bookingRow["Actor_ID"], 
                                                        (int)bookingRow["RespEmployee_ID"], 
                                                        (int)bookingRow["Business_ID"], 
                                                        (DateTime)bookingRow["Start"], 
                                                        (DateTime)bookingRow["End"],
                                                        0, 
                                                        smsTypesInBatch
                                                );
            }

            return newSmsList;
        }

        /// <summary>
        /// ShowPlanner
        /// </summary>
        public void ShowPlanner(object sender, EventArgs e)
        {
            // Looks up the current planner by ID with a DataTable.Select filter; nothing happens
            // when no row matches.
            DataRow[] rows = objUI.dsPlanner.Planner.Select("PlannerID = " + _objUI.plannerID.ToString());
            if (rows.Length > 0)
            {
                PlannerDS.PlannerRow drPlanner = (OPUS.Data.Scheduler.PlannerDS.PlannerRow)rows[0];
                int TimePeriod = 10;
                // Converts the stored minutes to an eTimeUnit value by dividing by 5, the same
                // rule SetMenuTimeChecked uses; the preceding 10 is always overwritten.
                TimePeriod = drPlanner.TimePeriod / 5;
                _objUI.timeUnit = (eTimeUnit)TimePeriod;
                // The settings are applied before the grid is populated, so the rows are built
                // with the new time unit, times and appearance.
                IniPlannerSettings(sender, e);
                PopulateGrid(true, true, false);
            }
        }

        /// <summary>
        /// Finder korrekt start- og sluttid og vælg den
        /// </summary>
        private void SetMenuStartEndTimes(object sender, EventArgs e)
        {
            // Without a planner row the defaults are 07:00 and 17:00, stored as minutes after
            // midnight (420 and 1020).
            int startTime = 7 * 60;
            int endTime = 17 * 60;

            if (sender != null)
            {
                PlannerDS.PlannerRow plannerRow = (PlannerDS.PlannerRow)sender;
                startTime = plannerRow.StartTime;
                endTime = plannerRow.EndTime;
            }

            // A stored value of -1 leaves that menu untouched.
            if (startTime != -1)
            {
                bool foundIt = false;
                //find start time and set it
                foreach (ToolStripItem item in frmScheduler.cmnu.Items)
                {
                    // The "Start time" submenu items hold minute values in their tags; the first
                    // one equal to startTime is applied through mnuStart_Click.
                    if (item is ToolStripMenuItem)
                        if (((ToolStripMenuItem)item).Tag == (object)"Start time" &&
                            (!(item is ToolStripSeparator)))
                            foreach (ToolStripItem subItem in ((ToolStripMenuItem)item).DropDownItems)
                            {
                                if (subItem is ToolStripMenuItem && (int)((ToolStripMenuItem)subItem).Tag == startTime)
                                {
                                    mnuStart_Click(subItem, e);
                                    foundIt = true;
                                    break;
                                }
                            }
                    if (foundIt)
                        break;
                }
            }

            // The same search is made in the "End time" submenu, using endTime and mnuEnd_Click.
            if (endTime != -1)
            {
                //find end time and set it
                bool foundIt = false;
                foreach (ToolStripItem item in frmScheduler.cmnu.Items)
                {
                    if (item is ToolStripMenuItem)
                    {
                        if (item.Tag == (object)"End time" &&
                            (!(item is ToolStripSeparator)))
                            foreach (ToolStripItem subItem in ((ToolStripMenuItem)item).DropDownItems)
                            {
                                if (subItem is ToolStripMenuItem && (int)((ToolStripMenuItem)subItem).Tag == endTime)
                                {
                                    mnuEnd_Click(subItem, e);
                                    foundIt = true;
                                    break;
                                }
                            }
                        if (foundIt)
                            break;
                    }
                }
            }

        }

        /// <summary>
        /// Planner_Changed
        /// </summary>
        public void Planner_Changed(object sender, EventArgs e)
        {
            // While the combo is being filled by IniCboPlanner, selection changes are only
            // forwarded to objUI and no planner is shown.
            if (_loadingData == false)
            {
                // The planner in use before this change is kept in _lastPlannerID.
                _lastPlannerID = _objUI.plannerID;

                if (this.frmScheduler.toolStripComboPlanner.SelectedIndex != -1)
                {
                    CboItemOpus plannerItem = (CboItemOpus)this.frmScheduler.toolStripComboPlanner.SelectedItem;

                    // DataRowCollection.Contains looks up a primary key, so the selected item's ID
                    // must still exist in the planner rows that filled the combo.
                    if (_plannerRows.Contains(plannerItem.ID))
                    {
                        _objUI.plannerID = plannerItem.ID;
                    }
                    else
                    {
                        // When the selected ID is no longer among the loaded planner rows,
                        // SetPlanner is used instead of the selected item.
                        this.SetPlanner();
                    }

                }
                else
                    _objUI.plannerID = 0;
                // With no selection, plannerID is 0 when this is called.
                objUI.Planner_Changed();

                // ShowPlanner applies the newly chosen planner's settings and repopulates the
                // grid.
                this.ShowPlanner(sender, e);
            }
            else
                _objUI.Planner_Changed();
        }

        /// <summary>
        /// Indsætter tiderne i menuerne + det gemte udseende på selve planlæggeren
        /// </summary>
        private void IniPlannerSettings(object sender, EventArgs e)
        {
            //Find korrekt rækkehøjde og vælg den
            SetMenuRowHeightChecked(objUI.drPlanner, new EventArgs());

            //Find tidsenhed og vælg denne
            SetMenuTimeChecked(objUI.drPlanner, new EventArgs());

            //Find start- og slut-tider og vælg disse
            SetMenuStartEndTimes(objUI.drPlanner, new EventArgs());

            // The three menu helpers above always run in this order, passing the current planner
            // row as sender, and each one falls back to its own default when that row is null. The
            // font defaults to Arial 8 regular when there is no planner row.
            string familyFont = "Arial";
            short sizeFont = 8;
            FontStyle styleFont = FontStyle.Regular;

            //Planlæggeren
            if (objUI.drPlanner != null)
            {
                // The personal hours toolbar button is kept in step with the grid setting.
                _appGrid.ShowPersonalAppBook = objUI.drPlanner.ShowEmpHours;
                this.frmScheduler.toolStripButtonPersonal.Checked = objUI.drPlanner.ShowEmpHours;
                _appGrid.ColorToDisplay = GetColourToDisplay(objUI.drPlanner.Colour);
                _appGrid.DisplayPride = objUI.drPlanner.PrideBar;
                _appGrid.ColumnBackgroundColour = (OPUSColours.BGColour)objUI.drPlanner.BGColour;

                //Gem skrifttypen i en string
                familyFont = objUI.drPlanner.FontName;
                sizeFont = objUI.drPlanner.FontSize;
                styleFont = FontStyle.Regular;
                // Bold and italic combine as flags, so a planner with both set gets Bold | Italic.
                if (objUI.drPlanner.FontBold)
                    styleFont = FontStyle.Bold;
                if (objUI.drPlanner.FontItalic)
                    styleFont |= FontStyle.Italic;

                // find det korrekte menupunkt og vælg det 
                this.frmScheduler.mnuColourEmployee.Checked = false;
                // All colour menu items are cleared first so that exactly one of them ends up
                // checked by the switch below.
                this.frmScheduler.mnuColourPride.Checked = false;
                this.frmScheduler.mnuColourMoney.Checked = false;
                this.frmScheduler.mnuColourPatient.Checked = false;
                this.frmScheduler.mnuColourDefault.Checked = false;
                this.frmScheduler.mnuColourDisplayPridebar.Checked = objUI.drPlanner.PrideBar;
                // The column footer is off unless the colour mode is Money.
                _appGrid.DisplayColumnFooter = false;
                switch ((eColorToDisplay)objUI.drPlanner.Colour)
                {
                    // Money markerer også en fods søjle i planlæggeren
                    case eColorToDisplay.ctdMoney:
                        _appGrid.DisplayColumnFooter = true;
                        this.frmScheduler.mnuColourMoney.Checked = true;
                        break;
                    case eColorToDisplay.ctdOwner:
                        this.frmScheduler.mnuColourEmployee.Checked = true;
                        break;
                    case eColorToDisplay.ctdPatient:
                        this.frmScheduler.mnuColourPatient.Checked = true;
                        break;
                    case eColorToDisplay.ctdPride:
                        this.frmScheduler.mnuColourPride.Checked = true;
                        break;
                    //Standard
                    default:
                        this.frmScheduler.mnuColourDefault.Checked = true;
                        break;
                }
            }

            // Applied on every call, using either the defaults or the planner's font.
            _appGrid.FontBooking = new Font(familyFont, sizeFont, styleFont);

        }

        /// <summary>
        /// Form_KeyUp
        /// </summary>
        /// <param name="sender">Sender</param>
        /// <param name="e">EventArgs</param>
        private void Form_KeyUp(object sender, KeyEventArgs e)
        {
            //**** Filter
            if (e.Modifiers.Equals(Keys.Shift))
            {
                //**** Default
                if ((e.KeyData ^ Keys.Shift) == Keys.F1)
                {
                    // Shift was the only modifier, so XOR with Shift strips it from KeyData. For
                    // example, Shift+F1 leaves F1. Shift+F1 to F4 pick colour modes and Shift+F12
                    // toggles the pride bar.
                    Colour_Click(frmScheduler.mnuColourDefault, new EventArgs());
                    e.Handled = true;
                }
                else
                    //**** Employee
                    if ((e.KeyData ^ Keys.Shift) == Keys.F2)
                    {
                        Colour_Click(frmScheduler.mnuColourEmployee, new EventArgs());
                        e.Handled = true;
                    }
                    else
                        //**** Money
                        if ((e.KeyData ^ Keys.Shift) == Keys.F3)
                        {
                            // Shift+F3 switches to Money colours only for users with Money
                            // permission on the scheduler; the key is marked handled either way.
                            if(OpusGlobal.Instance().Permission.HasAccess(Entity.Scheduler, Permission.Money))
                                Colour_Click(frmScheduler.mnuColourMoney, new EventArgs());
                            e.Handled = true;
                        }
                        else
                            //**** Patient
                            if ((e.KeyData ^ Keys.Shift) == Keys.F4)
                            {
                                Colour_Click(frmScheduler.mnuColourPatient, new EventArgs());
                                e.Handled = true;
                            }
                            else
                                //**** Display pride bar
                                if ((e.KeyData ^ Keys.Shift) == Keys.F12)
                                {
                                    Colour_Click(frmScheduler.mnuColourDisplayPridebar, new EventArgs());
                                    e.Handled = true;
                                }

            }
            else
                //**** Show calendar
                if (e.KeyData == Keys.F2)
            {
                // F2 without modifiers opens the calendar from the day toolbar.
                ShowCalendar((ToolStripButton)frmScheduler.toolStripDays.Items["toolStripButtonCalendar"]);
                e.Handled = true;
            }
            else
                    //**** Vidat Idag
                    if (e.KeyData == Keys.E) //E = idag
                    {
                        //**** Optimering. Naar der er markeret tid og man vil flytte dage vhj.a. knappen idag
                        //**** haenger systemet sig tildes i et loop.
                        if (_selectedTimeSlot != null)
                        {
                            // Jumping to today is skipped while the selected slot is being edited.
                            if (!_selectedTimeSlot.IsInEditMode)
                                ChangeDate(DateTime.Now, false, true);
                        }
                        else
                            ChangeDate(DateTime.Now, false, true);
                    }
                    else
                        //**** Delete (when selected)
                        if (e.KeyData == Keys.Delete)
                        {
                            // Delete acts only on a selected slot that is not being edited: a
                            // booking is deleted on its own, while for a working hour every
                            // selected time slot is passed to DeleteWorkingHour.
                            if (_selectedTimeSlot != null && !_selectedTimeSlot.IsInEditMode)
                            {
                                if (_selectedTimeSlot is Booking)
                                    objUI.DeleteBooking(frmScheduler, (Booking)_selectedTimeSlot, objUI.dsSchedulerBooking, false);
                                else if (_selectedTimeSlot is WorkingHour)
                                    objUI.DeleteWorkingHour(frmScheduler, _appGrid.SelectedTimeSlots, objUI.dsWorkPeriod, true);
                                // Clears the selection after deleting.
                                _selectedTimeSlot = null;
                                _appGrid.UnSelectBooking();
                                _appGrid.ResetBlocking();
                                e.Handled = true;
                            }
                        }
            #region Shortcuts
            // This shortcut block runs after the chain above, independently of it.
            if (e.Modifiers.Equals(Keys.Control))
            {
                if ((e.KeyData ^ Keys.Control) == Keys.M) //ctrl+M
                {
                    // Ctrl+M only writes a marker to the console and marks the key handled; Ctrl+L
                    // writes a marker and leaves the key unhandled.
                    Console.WriteLine("APPM");
                    e.Handled = true;
                }
                else if ((e.KeyData ^ Keys.Control) == Keys.L) //ctrl+L
                {
                    Console.WriteLine("APPL");
                }
            } 
            #endregion Shortcuts

        }

        /// <summary>
        /// Colour_Click
        /// </summary>
        private void Colour_Click(object sender, EventArgs e)
        {
            // The column footer is cleared first, so only the Money choice turns it back on.
            _appGrid.DisplayColumnFooter = false;
            if (sender == this.frmScheduler.mnuColourDisplayPridebar)
            {
                // The pride bar is toggled on its own and leaves the chosen colour mode and its
                // menu check marks untouched.
                _appGrid.DisplayPride = !_appGrid.DisplayPride;
                if (_appGrid.DisplayPride)
                    this.frmScheduler.mnuColourDisplayPridebar.Checked = true;
                else
                    this.frmScheduler.mnuColourDisplayPridebar.Checked = false;
            }
            else
            {
                // For a colour mode, every mode item is unchecked and then only the clicked one is
                // checked. A sender that matches none of them leaves all five unchecked.
                this.frmScheduler.mnuColourEmployee.Checked = false;
                this.frmScheduler.mnuColourPride.Checked = false;
                this.frmScheduler.mnuColourMoney.Checked = false;
                this.frmScheduler.mnuColourPatient.Checked = false;
                this.frmScheduler.mnuColourDefault.Checked = false;
                if (sender == this.frmScheduler.mnuColourDefault)
                {
                    _appGrid.ColorToDisplay = eColorToDisplay.ctdDefault;
                    this.frmScheduler.mnuColourDefault.Checked = true;
                }
                else if (sender == this.frmScheduler.mnuColourEmployee)
                {
                    _appGrid.ColorToDisplay = eColorToDisplay.ctdOwner;
                    this.frmScheduler.mnuColourEmployee.Checked = true;
                }
                else if (sender == this.frmScheduler.mnuColourPride)
                {
                    _appGrid.ColorToDisplay = eColorToDisplay.ctdPride;
                    this.frmScheduler.mnuColourPride.Checked = true;
                }
                else if (sender == this.frmScheduler.mnuColourPatient)
                {
                    _appGrid.ColorToDisplay = eColorToDisplay.ctdPatient;
                    this.frmScheduler.mnuColourPatient.Checked = true;
                }
                else if (sender == this.frmScheduler.mnuColourMoney)
                {
                    _appGrid.DisplayColumnFooter = true;
                    _appGrid.ColorToDisplay = eColorToDisplay.ctdMoney;
                    this.frmScheduler.mnuColourMoney.Checked = true;
                }
            }
        }

        /// <summary>
        /// ActivatePatient
        /// </summary>
        private void ActivatePatient(object sender, EventArgs e)
        {
            // Passes the selected slot to objUI as a Booking, then clears the selection and
            // blocking in the grid.
            objUI.ActivatePatient(sender, (Booking)_selectedTimeSlot);
            // de-select the booking
            _appGrid.UnSelectBooking();
            _appGrid.ResetBlocking();
        }

        /// <summary>
        /// Opens the planner dialog and reloads the planners
        /// </summary>
        public void ButtonPlanner_Click(object sender, EventArgs e)
        {
            // The planner list is reloaded after the dialog closes, so planners changed in the
            // dialog appear in the combo.
            this._objUI.OpenPlannerDialog();
            IniPlanners();
        }
    }
}
