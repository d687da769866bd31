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
// stands nowhere: using OPUS.BusinessLogic.Scheduler;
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
            eColorToDisplay colorToDisplay = (eColorToDisplay)objUI.drPlanner.Colour;
            // Stored colour value 5 has no colour mode of its own and is shown as the default
            // colouring; any other value is cast straight to eColorToDisplay.
            if (objUI.drPlanner.Colour == 5)
                colorToDisplay = eColorToDisplay.ctdDefault;
            return colorToDisplay;
        }




        /// <summary>
        /// Finder korrekt tid og vælg den
        /// </summary>
        private void SetMenuTimeChecked(object sender, EventArgs e)
        {
            int timeUnit = 10;


            if (sender != null)
            {
                PlannerDS.PlannerRow plannerRow = (PlannerDS.PlannerRow)sender;
                timeUnit = plannerRow.TimePeriod;
            }
            // TimePeriod is stored in minutes and eTimeUnit counts 5-minute steps, so 10 minutes
            // becomes unit 2 and 15 minutes becomes unit 3.
            timeUnit = timeUnit / 5;

            foreach (ToolStripItem item in frmScheduler.cmnu.Items)
            {
                if (
                    item.GetType() == typeof(ToolStripMenuItem) &&
                    item.Tag.GetType() == typeof(eTimeUnit) &&
                    (eTimeUnit)item.Tag == (eTimeUnit)timeUnit
                )
                {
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
            if (objUI.dsPlanner != null)
            {
                // Guard flag so the Clear and Add calls below do not trigger a planner reload
                // through Planner_Changed.
                _loadingData = true;
                this.frmScheduler.toolStripComboPlanner.Items.Clear();
                _plannerRows = objUI.dsPlanner.Planner.Rows;
                foreach (OPUS.Data.Scheduler.PlannerDS.PlannerRow dr in _plannerRows)
                {
                    // A planner is listed if it has no user and no business (shared by all), if it
                    // belongs to the active user, or if it belongs to the active business.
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
            if (e.TimeSlot is Booking || e.TimeSlot is WorkingHour)
            {
                TimeSlot timeSlot = e.TimeSlot;
                // Slots from employee columns may only be dropped on employee columns, and slots
                // from other columns only on non-employee columns.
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

            if (!e.Cancel && _moveAll && e.TimeSlot is Booking)
            {
                var booking = (Booking)e.TimeSlot;

                // In move-all mode a booking must stay on its own resource. The employee check
                // runs only when the resource did not already differ and the booking has a
                // responsible employee (ID above 0).
                var differentResource = (booking.Resource != null && e.Column.Resource != null && e.Column.Resource.ID != booking.Resource.ID);
                var differentUser = !differentResource && booking.RespEmployeeID > 0 && !ColumnHasEmployee(e.Column, booking.RespEmployeeID);

                var cancel = differentResource || differentUser;
                
                if (cancel)
                {
                    e.Cancel = true;
                }
                // The cursor shows whether the current target would be refused.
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
        /// history has no entry for it.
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
            if (e.TimeSlot is WorkingHour)
            {
                // With Ctrl held the drag is a copy. Working hours in employee columns may be
                // moved but not copied.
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
                
                // Virtual bookings can be neither copied nor moved. The message shown depends only
                // on whether Ctrl is held.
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

                // A booking whose status is not normal cannot be moved but can still be copied
                // with Ctrl. Both checks can cancel the same drag.
                if (booking.Status != eBookingStatus.normal && !e.Control)
                {
                    // It is not possible to move bookings that are not normal
                    OPUS.UI.General.UserMessage.ShowWarning(this.frmScheduler, _resMoveDeletedBookingError);

                    e.Cancel = true;
                }
            }
        }
    }
}
