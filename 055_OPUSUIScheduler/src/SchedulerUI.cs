/*
 * Handles the scheduler form's date navigation, grid population and right-click menus. Toolbar
 * buttons go through ChangeDate(ToolStripItem), which turns each button into a month, week, day or
 * explicit-date move. The numeric and DateTime overloads update startingDate, call PopulateGrid,
 * and then reset startingDate to the first column the grid actually shows. PopulateGrid carries
 * the grid's selected time slots into _selectedBookings, rebuilds the visible dates in
 * IniPlannerDates, and has PopulateBookings load working hours, bookings, pre-blocks and grey
 * areas through objUI. Right-clicks on the grid go to PopupTimeSlotMenu, which picks a context
 * menu by the slot's type and sets up the shared booking menu items on frmScheduler.
 */
using System;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.Data.Main;
using OPUS.Main;
using OPUS.Data.Scheduler;
using OPUS.BusinessLogic;
using OPUS.UI.General;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win;
using Infragistics.Win.UltraWinToolbars;
using System.Drawing;
using System.Data;
using System.Collections.Generic;
using OPUS.Data;
using OPUS.UI.Main.Communication;
using OPUS.UI.Main;
using OPUS.UI.Main.Properties;


namespace OPUS.UI.Scheduler
{

    public partial class SchedulerUI:BaseUI
    {
        #region MenuHandling
        /// <summary>
        /// Moves the check mark from the previously chosen end-time item to the clicked item, then
        /// sets the grid's MaxRow from that item's Tag, passed to Time with 0 as its first
        /// argument. Any failure, including a bad cast, goes to HandleError.
        /// </summary>
        private void mnuEnd_Click(object sender, EventArgs e)
        {
            try
            {
                // _mnuTimeEndChecked must already hold an item before the first click. The old
                // item is unchecked before the field is replaced, so only one end-time item stays
                // checked.
                _mnuTimeEndChecked.Checked = false;
                _mnuTimeEndChecked = (ToolStripMenuItem)sender;
                _mnuTimeEndChecked.Checked = true;
                // The Tag is unboxed directly to int. A Tag of any other type throws
                // InvalidCastException, which the catch below reports.
                _appGrid.MaxRow = new Time(0, (int)_mnuTimeEndChecked.Tag);
              
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        #endregion

        #region UI events
        /// <summary>
        /// Toggles the month-calendar popup. If the given button is already checked, the calendar
        /// is hidden and the calendar button is unchecked. Otherwise the calendar is sized to
        /// twelve months, placed directly above the button, given its bolded dates, and shown with
        /// focus.
        /// </summary>
        private void ShowCalendar(System.Windows.Forms.ToolStripButton tbButton)
        {
            if (tbButton.Checked == true)
            {
                frmScheduler.monthCalendar1.Visible = false;
                frmScheduler.toolStripButtonCalendar.Checked = false;
                return;
            }
            // The calendar opens on the first displayed column's date. With no columns, it keeps
            // whatever date it last had.
            if (frmScheduler.opusAppGrid.Columns.Count > 0)
            {
                frmScheduler.monthCalendar1.SetDate(frmScheduler.opusAppGrid.Columns[0].Date);
            }
            frmScheduler.toolStripButtonCalendar.Checked = true;
            // The button's position is the sum of three offsets: the toolstrip's parent, the
            // toolstrip within that parent, and the button's content within the strip. For
            // example, parent Y 500, strip Y 20 and content Y 3 give y = 523. Top then becomes 523
            // minus the calendar's height, so the popup sits just above the button.
            int y = (frmScheduler.toolStripDays.Parent.Location.Y + frmScheduler.toolStripDays.Location.Y + frmScheduler.toolStripButtonCalendar.ContentRectangle.Location.Y);
            int x = (frmScheduler.toolStripDays.Parent.Location.X + frmScheduler.toolStripDays.Location.X + frmScheduler.toolStripButtonCalendar.ContentRectangle.Location.X);

            // The 4 by 3 layout is set before Height is read below, so the upward offset uses the
            // height of the twelve-month layout.
            frmScheduler.monthCalendar1.CalendarDimensions = new Size(4, 3);
            frmScheduler.monthCalendar1.Left = x;
            frmScheduler.monthCalendar1.Top = y - frmScheduler.monthCalendar1.Height;

            // Annually bolded dates repeat in every displayed year, so only the month and day of
            // these entries matter.
            frmScheduler.monthCalendar1.AnnuallyBoldedDates = new DateTime[] {
            new DateTime(2012, 1, 1, 0, 0, 0, 0),new DateTime(2012, 12, 25, 0, 0, 0, 0),
            new DateTime(2012, 12, 26, 0, 0, 0, 0)};

            // BoldedDates needs a DateTime[], so the Holidays list is copied element by element.
            // Each element must be a boxed DateTime or the cast throws. An empty list gives an
            // empty array, which clears any one-off bolding.
            DateTime[] tempDates = new DateTime[Holidays._arrayHolidays.Count];
            for (int i = 0; i < Holidays._arrayHolidays.Count; i++)
            {
                tempDates[i] = (DateTime)Holidays._arrayHolidays[i];
            }
            frmScheduler.monthCalendar1.BoldedDates = tempDates;
            frmScheduler.monthCalendar1.TrailingForeColor = Color.FromArgb(192, 192, 0);

            // BringToFront keeps the popup drawn over the grid, and Focus lets it take keyboard
            // input straight away.
            frmScheduler.monthCalendar1.Visible = true;
            frmScheduler.monthCalendar1.BringToFront();
            frmScheduler.monthCalendar1.Focus();
        }

        /// <summary>
        /// Builds the list of dates the grid shows as columns. Work-week mode, or no planner row,
        /// snaps back to Monday and takes consecutive days. A planner with ShowWhenEmpWorks takes
        /// dates from the employee's work periods and pads with following days. Any other planner
        /// filters days by the ShowWeekDay mask. Every entry except the unmasked case is normalised
        /// to midnight. The result goes into _appGrid.Dates and into displayFromDate/displayToDate.
        /// </summary>
        private void IniPlannerDates(object sender, EventArgs e, bool movePrevious)
        {
            bool isToday = false;
            _appGrid.Dates.Clear();
            Dates dates = new Dates();
            DateTime date = startingDate;

            // Steps back one day at a time until Monday. For example, a Thursday start moves back
            // three days. A start that is already Monday is left unchanged.
            if (_workWeek || _objUI.drPlanner == null)
            {
                bool monday = false;
                while (!monday)
                {
                    if (date.DayOfWeek == DayOfWeek.Monday)
                    {
                        monday = true;
                    }
                    else
                    {
                        date = date.AddDays(-1);
                    }
                }
            }

            // startingDate is written back on every path, so the stored start always matches the
            // date the loops below begin from.
            startingDate = date;

            if (_workWeek || _objUI.drPlanner == null)
            {
                // Example: with _noOfDaysVisible 5 and a Monday start, this adds Monday through
                // Friday. A count of zero or less leaves the list empty.
                while (dates.Count < _noOfDaysVisible)
                {
                    dates.Add(new DateToDisplay(new DateTime(date.Year, date.Month, date.Day, 0, 0, 0)));
                    date = date.AddDays(1);
                }
            }
            else
            {
                if (_objUI.drPlanner != null)
                {
                    if (_objUI.drPlanner.ShowWhenEmpWorks)
                    {
                        // The loop below reads the work periods from objUI.dsWorkDay for the
                        // active employee, starting at the midnight of the current date.
                        _objUI.GetEmployeeWoorkingDays(new DateTime(date.Year, date.Month, date.Day, 0, 0, 0), OpusGlobal.Instance().ActiveEmployee.ActorID, _noOfDaysVisible);

                        if (objUI.dsWorkDay != null)
                        {
                            if (objUI.dsWorkDay.Tables.Contains("WorkPeriod"))
                            {
                                foreach (DataRow item in objUI.dsWorkDay.Tables["WorkPeriod"].Rows)
                                {
                                    // Rows whose PrePeriodStart is DBNull are skipped entirely.
                                    // They add no dates and do not set isToday.
                                    if (item["PrePeriodStart"].GetType().Name != "DBNull")
                                    {
                                        // Runs only when moving backwards, before any date has
                                        // been added, and when the current date lies before this
                                        // row's PeriodStart. In that case the previous period's
                                        // start is added first, so a backward move lands on the
                                        // earlier working day.
                                        if (dates.Count == 0 & movePrevious)
                                        {
                                            if (date.Date < ((DateTime)item["PeriodStart"]).Date)
                                            {
                                                date = (DateTime)item["PrePeriodStart"];
                                                // GetIndex returning -1 means the day is not yet in
                                                // the list, so the same day is never added twice.
                                                if (dates.GetIndex(new DateToDisplay(new DateTime(date.Year, date.Month, date.Day, 0, 0, 0))) == -1)
                                                    dates.Add(new DateToDisplay(new DateTime(date.Year, date.Month, date.Day, 0, 0, 0)));
                                            }
                                        }
                                        // Each row's PeriodStart is added while there is still
                                        // room. isToday then records that at least one usable row
                                        // was found.
                                        if (dates.Count < _noOfDaysVisible)
                                        {
                                            date = (DateTime)item["PeriodStart"];
                                            if (dates.GetIndex(new DateToDisplay(new DateTime(date.Year, date.Month, date.Day, 0, 0, 0))) == -1)
                                                dates.Add(new DateToDisplay(new DateTime(date.Year, date.Month, date.Day, 0, 0, 0)));
                                        }
                                        isToday = true;
                                    }

                                }
                            }
                        }
                        // Pads the list with consecutive days. If no usable row was found, the
                        // current date itself is added first. Padding continues from the last date
                        // taken from a row. Example: with 3 visible and a single row giving
                        // Wednesday, the list becomes Wednesday, Thursday, Friday.
                        while (dates.Count < _noOfDaysVisible)
                        {
                            if (isToday == false)
                            {
                                dates.Add(new DateToDisplay(new DateTime(date.Year, date.Month, date.Day, 0, 0, 0)));
                                isToday = true;
                            }
                            if (dates.Count < _noOfDaysVisible)
                            {
                                date = date.AddDays(1);
                                dates.Add(new DateToDisplay(new DateTime(date.Year, date.Month, date.Day, 0, 0, 0)));
                            }
                        }
                    }
                    else
                    {
                        // Walks forward one day at a time and adds each day whose OpusWeekDay flag
                        // is in the ShowWeekDay mask. Example: with a Monday-to-Friday mask, 5
                        // visible and a Saturday start, Saturday and Sunday are skipped and Monday
                        // to Friday are added.
                        while (dates.Count < _noOfDaysVisible)
                        {
                            if (objUI.drPlanner != null)
                            {
                                OpusWeekDay myVal = (OpusWeekDay)objUI.drPlanner.ShowWeekDay;
                                if (myVal != OpusWeekDay.None)
                                {
                                    OpusWeekDay weekDay = UIScheduler.GetWeekDay(date.DayOfWeek);
                                    if ((myVal & weekDay) == weekDay)
                                    {
                                        dates.Add(new DateToDisplay(new DateTime(date.Year, date.Month, date.Day, 0, 0, 0)));
                                    }
                                    else
                                    {
                                        // When moving backwards and the first day tried is masked
                                        // out, this walks back to the nearest allowed day and adds
                                        // it. The outer loop then carries on forward from the day
                                        // after it. Example: from Sunday with a Monday-to-Friday
                                        // mask, it goes back to Friday, then skips Saturday and
                                        // Sunday, then continues from Monday.
                                        if (dates.Count == 0 & movePrevious)
                                        {
                                            while (dates.Count < 1)
                                            {
                                                date = date.AddDays(-1);
                                                weekDay = UIScheduler.GetWeekDay(date.DayOfWeek);
                                                if ((myVal & weekDay) == weekDay)
                                                {
                                                    dates.Add(new DateToDisplay(new DateTime(date.Year, date.Month, date.Day, 0, 0, 0)));
                                                }
                                            }

                                        }
                                    }
                                }
                                else
                                {
                                    dates.Add(new DateToDisplay(date));
                                }
                            }
                            // The date advances on every pass, whether or not the day was added.
                            date = date.AddDays(1);
                        }
                    }
                }

            }
            _appGrid.Dates = dates;
            if (_objUI == null)
                _objUI = new UIScheduler(_rectangleClient);
            // The display range runs from the first column to the last. For example, Monday to
            // Friday columns give a range from Monday to Friday. With no columns, the range falls
            // back to startingDate through startingDate plus _noOfDaysVisible days.
            if (dates.Count > 0)
            {
                _objUI.displayFromDate = dates[0].Date;
                _objUI.displayToDate = dates[dates.Count - 1].Date;
            }
            else
            {
                _objUI.displayFromDate = startingDate;
                _objUI.displayToDate = startingDate.AddDays(_noOfDaysVisible);
            }
        }






        #endregion




        #region Popup menu events
        /// <summary>
        /// Opens the time context menu only on a right click. The mouse position is offset by the
        /// grid's Left and Top before showing. sender must be an OpusAppGrid, or the cast throws.
        /// </summary>
        private void PopupTimeMenu(object sender, MouseEventArgs e)
        {
            if (e.Button == System.Windows.Forms.MouseButtons.Right)
            {
                frmScheduler.cmnu.Show((OpusAppGrid)sender, new Point(e.X + _appGrid.Left, e.Y + _appGrid.Top));
            }
        }


        /// <summary>
        /// Applies one enabled state to the eight booking actions below. GetPopupBookingMenu passes
        /// false when the booking's patient is marked as deceased.
        /// </summary>
        private void SetEnabledControlsHasDeceased(bool enabled)
        {

            frmScheduler.mnuEmailReminder.Enabled = enabled;
            frmScheduler.mnuMovePatient.Enabled = enabled;
            frmScheduler.mnuMoveClinic.Enabled = enabled;
            frmScheduler.mnuMoveAllPatient.Enabled = enabled;
            frmScheduler.mnuMoveAllClinic.Enabled = enabled;
            frmScheduler.mnuMoveIncorrect.Enabled = enabled;
            frmScheduler.mnuPatientArrived.Enabled = enabled;
            frmScheduler.mnuRepeatBooking.Enabled = enabled;
        }

        #endregion

        #region CommunicationTemplate, events
        #endregion

        /// <summary>
        /// Setdate in scheduler by calend or next button.
        /// </summary>
        private DateTime SetStartDate(int moveNo, DateTime startDate)
        {
            // For zero or positive moveNo, startDate is returned unchanged. ChangeDate only calls
            // this with negative values. Each counted step goes back one day, and in weekday-mask
            // mode it also skips hidden days, so moveNo counts visible days rather than calendar
            // days. _appGrid.ObjUI.drPlanner must be set, because it is read on every step.
            if (moveNo < 0)
            {
                while (moveNo < 0)
                {
                    startDate = startDate.AddDays(-1);
                    if (_appGrid.ObjUI.drPlanner.ShowWhenEmpWorks == false && (OpusWeekDay)_appGrid.ObjUI.drPlanner.ShowWeekDay != OpusWeekDay.None)
                    {
                        // The test uses the day's OpusWeekDay flag, the same flag that
                        // IniPlannerDates tests against ShowWeekday: Monday is 1, Friday 16 and
                        // Sunday 64. Example: mask 31 starting from Monday with moveNo -1 steps to
                        // Sunday (64 & 31 = 0), then Saturday (32 & 31 = 0), then stops on Friday
                        // (16 & 31 = 16).
                        while ((((int)UIScheduler.GetWeekDay(startDate.DayOfWeek)) & _appGrid.ObjUI.drPlanner.ShowWeekDay) == 0)
                        {
                            // A Sunday that fails the test is still kept when ShowWeekday is
                            // above 64.
                            if (startDate.DayOfWeek == DayOfWeek.Sunday && _appGrid.ObjUI.drPlanner.ShowWeekDay > 64)
                                break;
                            startDate = startDate.AddDays(-1);
                        }
                    }
                    moveNo++;
                }
            }
            return startDate;
        }

        /// <summary>
        /// Builds a comma-separated ID list that always starts with the active employee's ActorID.
        /// When chkViewProviders is checked and the view is not Group, it appends the ID from every
        /// item in chkLstEmployee, giving for example "12, 34, 56". IDs are not de-duplicated. Each
        /// item's Tag must be a CboColourItemOpus. frmScheduler is created first if it does not
        /// exist yet.
        /// </summary>
        private string GetEmployeeList()
        {
            if (frmScheduler == null)
                frmScheduler = new frmScheduler(_objUI, mdiParentSize);

            string employeeIDs = OpusGlobal.Instance().ActiveEmployee.ActorID.ToString();
            if (frmScheduler.chkViewProviders.Checked && (frmScheduler.SchedulerView != eSchedulerView.Group))
            {
                foreach (ListViewItem item in frmScheduler.chkLstEmployee.Items)
                {
                    CboColourItemOpus tempCboColourItem = (CboColourItemOpus)item.Tag;
                    employeeIDs = employeeIDs + ", " + tempCboColourItem.ID.ToString();
                }
            }
            return employeeIDs;
        }

        /// <summary>
        /// Clears every column's time slots and working hours, then reloads them from the database
        /// through objUI. renewData is passed by ref, so any change the load makes to it reaches
        /// the conversion calls below. A true result from the load forces repopulateBookings for
        /// the rest of this method.
        /// </summary>
        private void PopulateBookings(bool renewData, bool repopulateBookings, bool movePrevious)
        {
            foreach (Column column in _appGrid.Columns)
            {
                column.Timeslots.Clear();
                column.WorkingHours.Clear();
            }
            _appGrid.SearchBooking = null;
            PerformanceLogger.Instance.LogPerformance("DB select working periods", "Start", "PopulateBookings");
            if (objUI.GetBookingsWorkingHoursFromDB(_appGrid.Columns, ref renewData, GetEmployeeList(), _noOfDaysVisible, _workWeek, movePrevious))
            {
                repopulateBookings = true;
            }
            PerformanceLogger.Instance.LogPerformance("DB select", "End", "PopulateBookings");
           
            _appGrid.WorkingHours = objUI.ConvertDataToWorkingHours(objUI.dsWorkPeriod, _appGrid.Columns, renewData, repopulateBookings, eWorkingHourStatus.Active, frmScheduler);
            // AcceptChanges marks every row in dsSchedulerBooking as unchanged, so later change
            // tracking on that set starts from this load.
            _appGrid.Bookings = objUI.ConvertDataToBookings(objUI.dsSchedulerBooking, _appGrid.Columns, renewData, repopulateBookings, true, true, frmScheduler);
            objUI.dsSchedulerBooking.AcceptChanges();
            _appGrid.PreBlocks = objUI.ConvertDataToPreblocks(objUI.dsPreblock, renewData, repopulateBookings, frmScheduler);
            // Grey areas are computed from the bookings converted just above, so this step must
            // stay after the bookings assignment.
            _appGrid.GreyAreas = objUI.CreateGreyAreas(_appGrid.Bookings, _appGrid.Columns, frmScheduler);

            // The view switch and the outside-view warning run last, once working hours, bookings,
            // pre-blocks and grey areas are all in place.
            _appGrid.SwitchTimeSlotView();
            _appGrid.ShowWarningIfBookingIsOutsideView();
        }

        /// <summary>
        /// Moves startingDate by months, weeks or days. AddMonths clamps the day, so January 31
        /// plus one month gives the last day of February. Negative day moves go through
        /// SetStartDate, so hidden weekdays are skipped. The grid is then rebuilt with movePrevious
        /// true for moves of zero or less.
        /// </summary>
        private void ChangeDate(int moveNo, bool moveNoIsMonth, bool moveNoIsWeek = false)
        {
            if (moveNoIsMonth)
            {
                startingDate = startingDate.AddMonths(moveNo);
            }
            else if (moveNoIsWeek)
            {
                startingDate = startingDate.AddDays(moveNo * 7);
            }
            else if (moveNo < 0)
            {
                startingDate = SetStartDate(moveNo, startingDate);
            }
            else
            {
                startingDate = startingDate.AddDays(moveNo);
            }
            this.PopulateGrid(true, false, moveNo <= 0);
            // IniPlannerDates can shift the start, for example by snapping to Monday, so
            // startingDate is reset to the date part of the first column actually shown.
            startingDate = _appGrid.Columns[0].Date.Date;
        }

        /// <summary>
        /// Rebuilds the whole grid for startingDate with a wait cursor. The finally block restores
        /// the previous cursor on every exit, including the early return when ValidateColumnCount
        /// fails and when an exception is passed to HandleError.
        /// </summary>
        private void PopulateGrid(bool renewData, bool repopulateBookings, bool movePrevious)
        {
            Cursor tempCursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                if (!ValidateColumnCount())
                    return;

                OpusGlobal opusGlobal = OpusGlobal.Instance();
                if (_appGrid == null)
                    _appGrid = new OpusAppGrid();
                // Carries the grid's current selection into _selectedBookings. For each selected
                // slot, an existing entry with the same ID is removed before the slot is added. A
                // slot already present is therefore replaced by the newer object, and a new one is
                // appended.
                foreach (TimeSlot item in _appGrid.SelectedTimeSlots)
                {
                    bool found = false;
                    for (int i = 0; !found && i < _selectedBookings.Count; i++)
                    {
                        TimeSlot booking = _selectedBookings[i];
                        if (booking.ID == item.ID)
                        {
                            // The booking was also found in the _selectedBookings collection
                            if (_selectedBookings.GetByID(booking.ID) != null)
                            {
                                found = true;
                                _selectedBookings.Remove(booking.ID);
                            }
                        }
                    }
                    _selectedBookings.Add(item);
                }
                foreach (Column column in _appGrid.Columns)
                {
                    column.WorkingHours.Clear();
                }
                // The dates must be rebuilt before bookings are loaded, because PopulateBookings
                // reads _appGrid.Columns and the display range set here.
                IniPlannerDates(null, null, movePrevious);
                _appGrid.Resources = objUI.resources;

                PerformanceLogger.Instance.LogPerformance("Populate bookings", "Start", "PopulateGrid");
                PopulateBookings(renewData, repopulateBookings, movePrevious);
                PerformanceLogger.Instance.LogPerformance("Populate planner notes", "Start", "PopulateGrid");
                PopulatePlannerNotes();
                // The active employee and business IDs are assigned after the data load, and only
                // when no exception occurred.
                _appGrid.EmployeeID = opusGlobal.ActiveEmployee.ActorID;
                _appGrid.BusinessID = opusGlobal.ActiveBusiness.ActorID;
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return;
            }
            finally
            {
                Cursor.Current = tempCursor;
            }
        }

        /// <summary>
        /// Translates a toolbar button into a move. Some buttons are matched by object identity and
        /// others by Name. Six and twelve months only move forward. PrevView and NextView move by a
        /// week in work-week mode. Otherwise PrevView goes back _noOfDaysVisible visible days, and
        /// NextView starts on the day after the last column with renewData false. Today uses
        /// DateTime.Now with renewData true. Any unmatched button moves one day forward.
        /// </summary>
        private void ChangeDate(ToolStripItem tbButton)
        {
            int moveNo = 1;
            if (tbButton.Equals(frmScheduler.toolStripButtonNext6Months) || tbButton.Equals(frmScheduler.toolStripButtonNext12Months))
            {
                if (tbButton.Equals(frmScheduler.toolStripButtonNext6Months))
                {
                    moveNo = 6;
                }
                else
                {
                    moveNo = 12;
                }
                this.ChangeDate(moveNo, true);
            }
            else if (tbButton.Equals(frmScheduler.toolStripButtonNextMonth) || tbButton.Equals(frmScheduler.toolStripButtonPrevMonth))
            {
                if (tbButton.Equals(frmScheduler.toolStripButtonPrevMonth))
                {
                    moveNo = -1;
                }
                else if (tbButton.Equals(frmScheduler.toolStripButtonNextMonth))
                {
                    moveNo = 1;
                }
                this.ChangeDate(moveNo, true);
            }
            else if (tbButton.Equals(frmScheduler.toolStripButtonNextWeek) || tbButton.Equals(frmScheduler.toolStripButtonPrevWeek))
            {
                if (tbButton.Equals(frmScheduler.toolStripButtonPrevWeek))
                {
                    moveNo = -1;
                }
                else if (tbButton.Equals(frmScheduler.toolStripButtonNextWeek))
                {
                    moveNo = 1;
                }
                this.ChangeDate(moveNo, false, true);
            }
            else if (tbButton.Name == "toolStripButtonPrevView")
            {
                if (_workWeek)
                {
                    this.ChangeDate(-1, false, true);
                    return;
                }

                moveNo = _noOfDaysVisible * -1;
                this.ChangeDate(moveNo, false);
            }
            else if (tbButton.Name == "toolStripButtonPrevDay")
            {
                moveNo = -1;
                this.ChangeDate(moveNo, false);
            }
            else if (tbButton.Name == "toolStripButtonToday")
            {
                this.ChangeDate(DateTime.Now, false, true);
            }
            else if (tbButton.Name == "toolStripButtonNextDay")
            {
                moveNo = 1;
                this.ChangeDate(moveNo, false);
            }
            else if (tbButton.Name == "toolStripButtonNextView")
            {
                if (_workWeek)
                {
                    this.ChangeDate(1, false, true);
                    return;
                }

                this.ChangeDate(_appGrid.Columns[_appGrid.Columns.Count - 1].Date.AddDays(1), false, false);
            }
            else
            {
                this.ChangeDate(moveNo, false);
            }
        }

        /// <summary>
        /// Jumps straight to the given date and rebuilds the grid. startingDate is then set to the
        /// date part of the first column shown. For example, a Wednesday in work-week mode leaves
        /// startingDate on that week's Monday.
        /// </summary>
        public void ChangeDate(DateTime date, bool movePrevious, bool renewData)
        {
            startingDate = date;
            this.PopulateGrid(renewData, false, movePrevious);
            startingDate = _appGrid.Columns[0].Date.Date;
        }

        /// <summary>
        /// Opens a standard communication template for the selected booking's patient.
        /// _selectedTimeSlot must be a Booking. If AddressProtectionLogin returns false, nothing
        /// happens. Otherwise a one-table DataSet named Patient, with a single ActorID row, is
        /// passed to the template dialog, which is shown modally.
        /// </summary>
        private void standardMI_Click(object sender, EventArgs e)
        {
            Booking booking = (Booking)_selectedTimeSlot;

            if (!_objUI.AddressProtectionLogin(booking.Patient.AddressProtection, booking.Patient.ActorID, AuditTable.Customer, AuditType.Update, AuditEvent.PrintJournal, string.Format("PatientID {0} communication template print with code 6/7", booking.Patient.ActorID)))
                return;

            DataSet ds = new DataSet();
            int actorID = booking.Patient.ActorID;
            ds.Tables.Add("Patient");
            ds.Tables[("Patient")].Columns.Add("ActorID", actorID.GetType());
            ds.Tables["Patient"].Rows.Add(actorID);


            // The clicked item's Tag is converted with new Guid(string). A Tag that is not in GUID
            // form throws FormatException.
            OPUS.UI.Main.Communication.frmCommunicationItem frm = new OPUS.UI.Main.Communication.frmCommunicationItem(new Guid(((MenuItem)sender).Tag.ToString()), ds, true);
            frm.ShowDialog();
        }

        /// <summary>
        /// Sets up the shared booking menu on frmScheduler for this booking and returns
        /// cmnuBooking. The same menu items are reused on every right click, so any Visible or
        /// Enabled value not assigned on a path keeps its state from the previous call. For
        /// example, mnuActivatePatient.Enabled is only assigned for Denmark.
        /// </summary>
        private OpusContextMenu GetPopupBookingMenu(Booking booking)
        {
            var _booking = booking;

            if (_booking.Patient != null && _booking.Patient.HasDeceased)
            {
                SetEnabledControlsHasDeceased(false);
            }
            else
            {
                SetEnabledControlsHasDeceased(true);
            }

            // With no patient, or a patient whose ActorID is 0, the SMS and email items are hidden
            // and Repeat booking is shown. For a real patient it is the other way round.
            if (booking.Patient == null || booking.Patient.ActorID == 0)
            {
                frmScheduler.mnuSMSDirect.Visible = false;
                frmScheduler.mnuSMSReminder.Visible = false;
                frmScheduler.mnuEmailReminder.Visible = false;
                frmScheduler.mnuRepeatBooking.Visible = true;
            }
            else
            {
                frmScheduler.mnuSMSDirect.Visible = true;
                frmScheduler.mnuSMSReminder.Visible = true;
                frmScheduler.mnuEmailReminder.Visible = true;
                frmScheduler.mnuRepeatBooking.Visible = false;
            }
            frmScheduler.mnuShowText.Visible = true;
            frmScheduler.mnuDelete.Visible = true;
            frmScheduler.mnuPrintAbsentee.Visible = false;


            if (booking.Patient == null || booking.Patient.ActorID == 0)
            {
                frmScheduler.mnuActivatePatient.Visible = false;
            }
            else
            {
                frmScheduler.mnuActivatePatient.Visible = true;
                if (OpusGlobal.Instance().App.Country == OpusCountry.Denmark)
                {
                    frmScheduler.mnuActivatePatient.Enabled = !OpusGlobal.Instance().ActiveUser.AnonymizedTimebook;
                }
            }
            // DateTime.MinValue serves as the not-arrived value, so any other arrival time shows
            // Arrived as checked.
            frmScheduler.mnuPatientArrived.Checked = booking.PatientHasArrived != DateTime.MinValue;
            frmScheduler.mnuPatientReadyThankYouForVisiting.Checked = booking.ThankYouForVisitingSms;
            // Absent is enabled only for a patient with a non-zero CustomerNumber. This reads
            // _selectedTimeSlot, which PopupTimeSlotMenu sets to the same booking before calling.
            if (((Booking)_selectedTimeSlot).Patient != null && ((Booking)_selectedTimeSlot).Patient.CustomerNumber != 0)
            {
                frmScheduler.mnuAbsent.Enabled = true;
            }
            else
            {
                frmScheduler.mnuAbsent.Enabled = false;
            }
            // Bookings that are not Confirmed lose the open, move and print items. Absent stays
            // visible only when the status is Deleted.
            if (booking.Status != eBookingStatus.Confirmed)
            {
                frmScheduler.mnuOpenBooking.Visible = false;
                frmScheduler.mnuSeparator5.Visible = false;
                frmScheduler.mnuMoveClinic.Visible = false;
                frmScheduler.mnuMoveAllPatient.Visible = false;
                frmScheduler.mnuMoveAllClinic.Visible = false;
                frmScheduler.mnuMoveDay.Visible = false;
                frmScheduler.mnuMoveIncorrect.Visible = false;
                frmScheduler.mnuMovePatient.Visible = false;
                frmScheduler.mnuPrint.Visible = false;
                if (booking.Status == eBookingStatus.Deleted)
                {
                    frmScheduler.mnuAbsent.Visible = true;
                }
                else
                {
                    frmScheduler.mnuAbsent.Visible = false;
                }
            }
            else
            {
                // Confirmed bookings on a virtual resource, or with a BookingID of 0 or less, lose
                // arrival, absence, move and print. With no saved ID, text, incorrect-move, delete
                // and open are hidden too.
                if (booking.Resource.Virtual || booking.BookingID <= 0)
                {
                    frmScheduler.mnuPatientArrived.Enabled = false;
                    frmScheduler.mnuAbsent.Visible = false;
                    frmScheduler.mnuSeparator5.Visible = false;
                    frmScheduler.mnuPatientArrived.Visible = false;
                    frmScheduler.mnuMoveDay.Visible = false;
                    frmScheduler.mnuMoveClinic.Visible = false;
                    frmScheduler.mnuMovePatient.Visible = false;
                    frmScheduler.mnuMoveAllPatient.Visible = false;
                    frmScheduler.mnuMoveAllClinic.Visible = false;
                    frmScheduler.mnuPrint.Visible = false;
                    if (booking.BookingID <= 0)
                    {
                        frmScheduler.mnuShowText.Visible = false;
                        frmScheduler.mnuMoveIncorrect.Visible = false;
                        frmScheduler.mnuDelete.Visible = false;
                        frmScheduler.mnuOpenBooking.Visible = false;
                    }
                }
                else
                {
                    // Compares date parts only. A booking today or later shows the move items, and
                    // one from yesterday or earlier hides them.
                    if (DateTime.Compare(booking.Date.Date, DateTime.Today.Date) >= 0)
                    {
                        frmScheduler.mnuMoveDay.Visible = true;
                        frmScheduler.mnuMoveClinic.Visible = true;
                        frmScheduler.mnuMovePatient.Visible = true;
                    }
                    else
                    {
                        frmScheduler.mnuMoveDay.Visible = false;
                        frmScheduler.mnuMoveClinic.Visible = false;
                        frmScheduler.mnuMovePatient.Visible = false;
                    }
                    if (booking.Patient == null || booking.Patient.ActorID == 0)
                    {
                        frmScheduler.mnuPatientArrived.Visible = false;
                        frmScheduler.mnuAbsent.Visible = false;
                        frmScheduler.mnuSeparator5.Visible = false;
                        frmScheduler.mnuPrint.Visible = false;
                        frmScheduler.mnuMoveClinic.Visible = false;
                        frmScheduler.mnuMovePatient.Visible = false;
                    }
                    else
                    {
                        frmScheduler.mnuPatientArrived.Visible = true;
                        frmScheduler.mnuSeparator5.Visible = true;
                        frmScheduler.mnuPrint.Visible = true;
                        // Arrived is enabled and Absent is shown only on the booking's own day.
                        if (DateTime.Compare(booking.Date.Date, DateTime.Today.Date) == 0)
                        {
                            frmScheduler.mnuPatientArrived.Enabled = true;
                            frmScheduler.mnuAbsent.Visible = true;
                        }
                        else
                        {
                            frmScheduler.mnuPatientArrived.Enabled = false;
                            frmScheduler.mnuAbsent.Visible = false;
                        }
                    }
                }
                // Open is shown for saved or virtual bookings. A virtual booking with no saved ID
                // therefore gets Open shown again after the branch above hid it. Incorrect-move
                // appears only for today or later.
                if (booking.BookingID > 0 || booking.Resource.Virtual)
                {
                    frmScheduler.mnuOpenBooking.Visible = true;
                    if (DateTime.Compare(booking.Date.Date, DateTime.Today.Date) >= 0)
                    {
                        frmScheduler.mnuMoveIncorrect.Visible = true;
                    }
                    else
                    {
                        frmScheduler.mnuMoveIncorrect.Visible = false;
                    }
                }
                // The move-all items end up hidden on every path through this method, both here
                // and in the non-confirmed branch.
                bool visible = false;
                frmScheduler.mnuMoveAllPatient.Visible = visible;
                frmScheduler.mnuMoveAllClinic.Visible = visible;
            }

            // Template submenus appear only for a real patient. The template manager is reused
            // unless the active employee or business has changed, in which case it is rebuilt. The
            // submenu is cleared and refilled on each call, with Standard items wired to
            // standardMI_Click and Booking items wired to bookingMI_Click.
            if (booking.Patient != null && booking.Patient.ActorID != 0)
            {
                frmScheduler.mnuCommunicationTemplates.Visible = true;
                frmScheduler.mnuCommunicationTemplates.MenuItems.Clear();
                if (_communicationTemplateManager != null)
                {
                    if (_communicationTemplateManager.EmployeeID != OpusGlobal.Instance().ActiveEmployee.ActorID ||
                        _communicationTemplateManager.BusinessID != OpusGlobal.Instance().ActiveBusiness.ActorID)
                    {
                        _communicationTemplateManager = new OPUS.UI.Main.Communication.ComTemplateMgr(OpusGlobal.Instance().ActiveBusiness.ActorID, OpusGlobal.Instance().ActiveEmployee.ActorID);
                    }
                }
                else
                {
                    _communicationTemplateManager = new OPUS.UI.Main.Communication.ComTemplateMgr(OpusGlobal.Instance().ActiveBusiness.ActorID, OpusGlobal.Instance().ActiveEmployee.ActorID);
                }
                
                // Menu item(s) for Standard
                MenuItem[] menu = _communicationTemplateManager.GetMenu(CommunicationTemplateType.Standard);
                foreach (MenuItem item in menu)
                {
                    item.Click += new EventHandler(standardMI_Click);
                }
                frmScheduler.mnuCommunicationTemplates.MenuItems.Add(OPUS.UI.General.Properties.Resources.ResLblCommunication_TmplTypeStd, menu);

                // Menu item(s) for Booking
                menu = _communicationTemplateManager.GetMenu(CommunicationTemplateType.Booking);
                foreach (MenuItem item in menu)
                {
                    item.Click += new EventHandler(bookingMI_Click);
                }
                frmScheduler.mnuCommunicationTemplates.MenuItems.Add(OPUS.UI.General.Properties.Resources.ResLblCommunication_TmplTypeBook, menu);
            }
            else
            {
                frmScheduler.mnuCommunicationTemplates.Visible = false;
            }

            return frmScheduler.cmnuBooking;

        }

        /// <summary>
        /// _selectedTimeSlot is updated on every mouse button, so a left click also changes what
        /// the menu handlers act on. On a right click, the menu is chosen by the slot's runtime
        /// type. A slot of any other type, or null, shows no menu. sender must be a Control for the
        /// cast to succeed.
        /// </summary>
        private void PopupTimeSlotMenu(object sender, OpusAppMouseEventArgs e)
        {
            _selectedTimeSlot = e.TimeSlot;
            if (e.Button == System.Windows.Forms.MouseButtons.Right)
            {
                OpusContextMenu popupMnu = null;
                if (e.TimeSlot is Booking)
                {
                    _selectedTimeSlot = e.TimeSlot;
                    popupMnu = GetPopupBookingMenu((Booking)e.TimeSlot);
                }
                else if (e.TimeSlot is WorkingHour)
                {
                    _selectedTimeSlot = e.TimeSlot;
                    popupMnu = GetPopupWorkPeriodMenu((WorkingHour)e.TimeSlot);
                }
                else if (e.TimeSlot is PreBlock)
                {
                    _selectedTimeSlot = e.TimeSlot;
                    popupMnu = GetPopupPreBlockMenu((PreBlock)e.TimeSlot);
                }
                if (popupMnu != null)
                {
                    popupMnu.Show((Control)sender, new Point(e.X + _appGrid.Left, e.Y + _appGrid.Top));
                }
            }
        }
    }
}
