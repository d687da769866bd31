/*
 * Drives navigation and data loading for the appointment grid, and builds the booking context
 * menu. Toolbar and menu clicks move startingDate by days, weeks, months or a whole view, or show
 * a popup month calendar. A move then runs PopulateGrid, which calls IniPlannerDates to choose the
 * visible dates and PopulateBookings to load bookings, working hours, preblocks and grey areas
 * from objUI. Each move ends by reading the first column's date back into startingDate, so the
 * next move starts from what is actually shown. The shared state is startingDate, _appGrid,
 * objUI/_objUI, frmScheduler and the selected timeslot.
 */
using System;
using System.Data;
using System.Drawing;
using System.Drawing.Imaging;
using System.Drawing.Printing;
using System.Windows.Forms;
using Opus.Admin;
using Rallavik.BusinessLogic;
using Opus.DateTimeText;
using OPUS.Data.AppFramework;
using OPUS.Data.Main;
using Opus.DataLibrary;
using OPUS.Data.Main.Security;
using OPUS.Data.Medical;
using OPUS.Data.Misc;
using OPUS.Data.Patientfile;
using OPUS.Data.Scheduler;
using OPUS.Data.Treatment;
using OPUS.Data.UserDefinedList;
using Opus.DataLibrary.ClaimsHandling;
using OPUS.Global;
using OPUS.Main;
using OPUS.I18N.Tools;
using OPUS.UI;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Main.MasterForm;
using OPUS.UI.Main.ObjectMessaging;
using OPUS.UI.Main.Appointment;
using OPUS.UI.Main.Communication;
using OPUS.UI.Main.EDI;
using OPUS.UI.Medical;
using OPUS.UI.Patient;
using OPUS.UI.Scheduler.PreBlockHandling;
using SMSClaims;
using SMSClaims.ClaimResultSummary;
using SMSClaims.Extraction;
using SMSClaims.XMLDataExchangeFile;
using SMSClaims.ClaimRulesEvaluation;
using SMSClaims.Validation;
using Infragistics.Win.UltraWinGrid;
using OpusGlobal.ColorControl;
using OpusRoutineMessaging;
using OpusRoutineMessaging.Main;
using System.Linq;
using Infragistics.Win;
using Opus.Reporting;
using Opus.Reporting.ART;
using Infragistics.Win.Printing;
using System.Data.SqlClient;
using System.Data.Sql;
using log4net;
using Infragistics.Win.UltraWinEditors;

namespace OPUS.UI.Scheduler
{
    public partial class SchedulerUI : BaseUI
    {
        #region Event Methods: mnuTime
        /// <summary>
        /// Moves the check mark from the previously checked end-time item to the clicked one. It
        /// then sets the grid's MaxRow to a Time built from zero and the clicked item's Tag, so the
        /// Tag must hold a boxed Int32.
        /// </summary>
        private void mnuEnd_Click(object sender, EventArgs e)
        {
            try
            {
                // The old item is unchecked before the field is replaced, so only one end-time
                // item is checked at a time. _mnuTimeEndChecked must already refer to an item, or
                // this line throws into HandleError.
                _mnuTimeEndChecked.Checked = false;
                _mnuTimeEndChecked = (ToolStripMenuItem)sender;
                _mnuTimeEndChecked.Checked = true;
                _appGrid.MaxRow = new Time(0, (Int32)_mnuTimeEndChecked.Tag);
            }
            catch (Exception errExc) { HandleError(errExc); }
        }
        #endregion Event Methods: mnuTime
        #region Event Methods: tsbrButtons
        /// <summary>
        /// Toggles the popup calendar from the button's current Checked state: a checked button
        /// hides the calendar, an unchecked one positions and shows it.
        /// </summary>
        private void ShowCalendar(ToolStripButton tbButton)
        {
            if (tbButton.Checked)
            {
                frmScheduler.monthCalendar1.Visible = false;
                frmScheduler.toolStripButtonCalendar.Checked = false;
            }
            else
            {
                // With no grid columns there is no visible date to preselect, so the calendar
                // keeps its current selection.
                if (frmScheduler.opusAppGrid.Columns.Count > 0)
                {
                    frmScheduler.monthCalendar1.SetDate(frmScheduler.opusAppGrid.Columns[0].Date);
                }

                frmScheduler.toolStripButtonCalendar.Checked = true;
                // Adds the parent's location, the toolstrip's location and the button's content
                // offset to get the button's position in the parent's coordinates. The calendar is
                // then placed with its bottom edge at that top, so it opens upward above the
                // button.
                int top = frmScheduler.toolStripDays.Parent.Location.Y + frmScheduler.toolStripDays.Location.Y + frmScheduler.toolStripButtonCalendar.ContentRectangle.Location.Y;
                int left = frmScheduler.toolStripDays.Parent.Location.X + frmScheduler.toolStripDays.Location.X + frmScheduler.toolStripButtonCalendar.ContentRectangle.Location.X;
                // A 4 by 3 layout shows twelve months at once.
                frmScheduler.monthCalendar1.CalendarDimensions = new Size(4, 3);
                frmScheduler.monthCalendar1.Left = left;
                frmScheduler.monthCalendar1.Top = top - frmScheduler.monthCalendar1.Height;
                // MonthCalendar uses only the month and day of AnnuallyBoldedDates, so these three
                // fixed month-day pairs are bolded in every year shown.
                frmScheduler.monthCalendar1.AnnuallyBoldedDates = new DateTime[] {new DateTime(2012,1,1), 
                                                                                  new DateTime(2012,12,25),
                                                                                  new DateTime(2012,12,26)};
                // Copies the shared holiday list into an array for BoldedDates. Each entry is cast
                // to DateTime, so a non-DateTime entry throws InvalidCastException here.
                DateTime[] _colHolidays = new DateTime[OPUS.Data.Scheduler.Holidays._arrayHolidays.Count];
                for (int i = 0; i < OPUS.Data.Scheduler.Holidays._arrayHolidays.Count; i++)
                {
                    _colHolidays[i] = (DateTime)OPUS.Data.Scheduler.Holidays._arrayHolidays[i];
                }
                frmScheduler.monthCalendar1.BoldedDates = _colHolidays;
                frmScheduler.monthCalendar1.TrailingForeColor = Color.FromArgb(192, 192, 0);
                // The calendar is made visible only after its size, position and bolded dates are
                // final. BringToFront draws it above the grid, and Focus sends keyboard input to
                // it.
                frmScheduler.monthCalendar1.Visible = true;
                frmScheduler.monthCalendar1.BringToFront();
                frmScheduler.monthCalendar1.Focus();
            }
        }

        /// <summary>
        /// Builds the list of visible days from startingDate and stores it in _appGrid.Dates, then
        /// sets the display range on _objUI. The rule used depends on the mode: work week, no
        /// planner row, planner with employee working periods, or planner with a weekday mask.
        /// </summary>
        private void IniPlannerDates(object sender, EventArgs e, bool movePrevious)
        {
            bool foundWorkingDay = false;
            // The grid's dates are cleared before the new list is built, so the grid never mixes
            // old and new days.
            _appGrid.Dates.Clear();
            Dates dates = new Dates();
            DateTime date = startingDate;

            #region GetPreviousMondayIfWorkWeek

            // In work-week mode, or when there is no planner row, steps back one day at a time
            // until Monday. A Thursday goes back three days; a Monday stops at once. The flag
            // notFound becomes true when Monday is reached.
            if ((_workWeek || _objUI.drPlanner == null))
            {
                bool notFound = false;
                while (!notFound)
                {
                    if (date.DayOfWeek == DayOfWeek.Monday)
                    {
                        notFound = true;
                    }
                    else
                    {
                        date = date.AddDays(-1);
                    }
                }
            }

            #endregion

            #region SetMondayAtDate

            // startingDate snaps to that Monday. In the planner branches date has not moved yet,
            // so startingDate keeps its value.
            startingDate = date;

            #endregion

            #region CreateDatesFirstMondayAndFillWithRemainingDates

            // Both of these branches fill _noOfDaysVisible consecutive days starting at date, with
            // the time set to midnight. For example, a Monday with 5 visible days gives Monday
            // through Friday.
            if (_workWeek)
            {
                while (dates.Count < _noOfDaysVisible)
                {
                    dates.Add(new DateToDisplay(
                        new DateTime(date.Year, date.Month, date.Day, 0, 0, 0)));
                    date = date.AddDays(1);
                }
            }
            else if (_objUI.drPlanner == null)
            {
                while (dates.Count < _noOfDaysVisible)
                {
                    dates.Add(new DateToDisplay(
                        new DateTime(date.Year, date.Month, date.Day, 0, 0, 0)));
                    date = date.AddDays(1);
                }
            }
            else if (_objUI.drPlanner != null)
            {
                // In employee-working-day mode, objUI loads the active employee's working periods
                // from date onward into dsWorkDay. The visible dates are then taken from the
                // WorkPeriod rows.
                if (_objUI.drPlanner.ShowWhenEmpWorks)
                {
                    _objUI.GetEmployeeWoorkingDays(
                       new DateTime(date.Year, date.Month, date.Day, 0, 0, 0),
                        OpusGlobal.Instance().ActiveEmployee.ActorID,
                        _noOfDaysVisible);
                    foundWorkingDay = false;
                    // If the dataset is null or has no WorkPeriod table, no dates are added here,
                    // and the fill loop below produces consecutive days from date.
                    if (objUI.dsWorkDay != null && objUI.dsWorkDay.Tables.Contains("WorkPeriod"))
                    {
                        foreach (DataRow dr in objUI.dsWorkDay.Tables["WorkPeriod"].Rows)
                        {
                            // Compares type names to skip rows whose PrePeriodStart is DBNull.
                            // Only rows that have a PrePeriodStart add dates or set
                            // foundWorkingDay.
                            if (dr["PrePeriodStart"].GetType().Name != DBNull.Value.GetType().Name)
                            {
                                // This applies only when moving backward and nothing has been
                                // added yet. If the current date is before this row's PeriodStart,
                                // the row's PrePeriodStart day is added first, so the view begins
                                // on the earlier working day.
                                if (dates.Count == 0 & movePrevious)
                                {
                                    if (date.Date < ((DateTime)dr["PeriodStart"]).Date)
                                    {
                                        date = (DateTime)dr["PrePeriodStart"];
                                        // GetIndex returns -1 when the day is not in the list,
                                        // which keeps duplicates out when several periods fall on
                                        // the same day.
                                        if (dates.GetIndex(new DateToDisplay(new DateTime(date.Year, date.Month, date.Day, 0, 0, 0))) == -1)
                                            dates.Add(new DateToDisplay(new DateTime(date.Year, date.Month, date.Day, 0, 0, 0)));
                                    }
                                }
                                // Each row's PeriodStart day is added until the count reaches
                                // _noOfDaysVisible. Later rows add nothing but still set
                                // foundWorkingDay, and date is left at the last PeriodStart that
                                // was read.
                                if (dates.Count < _noOfDaysVisible)
                                {
                                    date = (DateTime)dr["PeriodStart"];
                                    if (dates.GetIndex(new DateToDisplay(new DateTime(date.Year, date.Month, date.Day, 0, 0, 0))) == -1)
                                        dates.Add(new DateToDisplay(new DateTime(date.Year, date.Month, date.Day, 0, 0, 0)));
                                }
                                foundWorkingDay = true;
                            }
                        }
                    }
                    // Pads the list with consecutive days when the periods gave too few. If no
                    // period was found, date itself is added first: with no periods and 3 visible
                    // days the result is date, date+1 and date+2. Otherwise padding starts the day
                    // after date.
                    while (dates.Count < _noOfDaysVisible)
                    {
                        if (!foundWorkingDay)
                        {
                            dates.Add(new DateToDisplay(
                                new DateTime(date.Year, date.Month, date.Day, 0, 0, 0)));
                            foundWorkingDay = true;
                        }
                        if (dates.Count < _noOfDaysVisible)
                        {
                            date = date.AddDays(1);
                            dates.Add(new DateToDisplay(
                                new DateTime(date.Year, date.Month, date.Day, 0, 0, 0)));
                        }
                    }
                }
                else
                {
                    // In weekday-mask mode, walks forward one day at a time and adds only the days
                    // whose OpusWeekDay flag is set in ShowWeekday.
                    while (dates.Count < _noOfDaysVisible)
                    {
                        if (objUI.drPlanner != null)
                        {
                            OpusWeekDay showWeekday = (OpusWeekDay)objUI.drPlanner.ShowWeekday;
                            if (showWeekday != 0)
                            {
                                OpusWeekDay weekday = UIScheduler.GetWeekDay(date.DayOfWeek);
                                // The test (mask & day) == day holds exactly when that day's bit
                                // is set in the mask.
                                if ((showWeekday & weekday) == weekday)
                                {
                                    dates.Add(new DateToDisplay(
                                        new DateTime(date.Year, date.Month, date.Day, 0, 0, 0)));
                                }
                                else if (dates.Count == 0 & movePrevious)
                                {
                                    // Moving backward with the first candidate day hidden: search
                                    // back for the nearest shown day and add it, so the view
                                    // starts at or before where the user was. The outer loop then
                                    // continues forward from that day.
                                    while (dates.Count < 1)
                                    {
                                        date = date.AddDays(-1);
                                        weekday = UIScheduler.GetWeekDay(date.DayOfWeek);
                                        if ((showWeekday & weekday) == weekday)
                                        {
                                            dates.Add(new DateToDisplay(
                                                new DateTime(date.Year, date.Month, date.Day, 0, 0, 0)));
                                        }
                                    }
                                }
                            }
                            else // Show all week days
                            {
                                // A zero mask means no filtering, so every day is added.
                                dates.Add(new DateToDisplay(date));
                            }
                        }
                        // The date advances whether or not a day was added, which is how hidden
                        // days are skipped. The loop ends only once enough days have matched the
                        // mask.
                        date = date.AddDays(1);
                    }
                }
            }

            #endregion

            // The grid takes the new list before the display range is worked out from it.
            _appGrid.Dates = dates;
            if (_objUI == null)
            {
                _objUI = new UIScheduler(_rectangleClient);

            }
            // The display range runs from the first to the last visible date. With an empty list
            // it falls back to startingDate plus _noOfDaysVisible days; for example, 5 days from a
            // Monday ends on the following Saturday.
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

        /// <summary>
        /// Turns a toolbar button into a date move. The 6- and 12-month and next/previous month
        /// buttons move by months, the week buttons move by seven days per step, and the remaining
        /// buttons are matched by Name.
        /// </summary>
        private void ChangeDate(ToolStripItem tbButton)
        {
            int moveNo = 1;
            if (tbButton.Equals(frmScheduler.toolStripButtonNext6Months)
                      || tbButton.Equals(frmScheduler.toolStripButtonNext12Months))
            {
                if (tbButton.Equals(frmScheduler.toolStripButtonNext6Months))
                {
                    moveNo = 6;
                }
                else
                {
                    moveNo = 12;
                }
                // A month move always has a positive count here, so the overload calls
                // PopulateGrid with movePrevious false.
                ChangeDate(moveNo, true);

            }
            else if (tbButton.Equals(frmScheduler.toolStripButtonNextMonth)
                    || tbButton.Equals(frmScheduler.toolStripButtonPrevMonth))
            {
                if (tbButton.Equals(frmScheduler.toolStripButtonPrevMonth))
                {
                    moveNo = -1;
                }
                else if (tbButton.Equals(frmScheduler.toolStripButtonNextMonth))
                {
                    moveNo = 1;
                }
                ChangeDate(moveNo, true);
            }
            else if (
                    tbButton.Equals(frmScheduler.toolStripButtonNextWeek)
                    || tbButton.Equals(frmScheduler.toolStripButtonPrevWeek))
            {
                if (tbButton.Equals(frmScheduler.toolStripButtonPrevWeek))
                {
                    moveNo = -1;
                }
                else if (tbButton.Equals(frmScheduler.toolStripButtonNextWeek))
                {
                    moveNo = 1;
                }
                ChangeDate(moveNo, false, true);
            }
            else
            {
                switch (tbButton.Name)
                {
                    // In work-week mode, the previous-view button moves one week back. Otherwise
                    // it moves back by the number of visible days; for example, 5 visible days
                    // gives moveNo -5, which SetStartDate applies one day at a time.
                    case "toolStripButtonPrevView":
                        if (_workWeek)
                        {
                            moveNo = -1;
                            ChangeDate(moveNo, false, true);
                            return;
                        }
                        moveNo = _noOfDaysVisible * -1;
                        ChangeDate(moveNo, false);
                        return;
                    case "toolStripButtonPrevDay":
                        moveNo = -1;
                        break;
                    // Jumps straight to the current date with renewData true and movePrevious
                    // false.
                    case "toolStripButtonToday":
                        ChangeDate(DateTime.Now, false, true);
                        return;
                    case "toolStripButtonNextDay":
                        moveNo = 1;
                        break;
                    // Outside work-week mode, the next view starts the day after the last visible
                    // column, so it follows on even when the shown columns skip days. This needs
                    // at least one column.
                    case "toolStripButtonNextView":
                        if (_workWeek)
                        {
                            moveNo = 1;
                            ChangeDate(moveNo, false, true);
                            return;
                        }
                        ChangeDate(_appGrid.Columns[_appGrid.Columns.Count - 1].Date.AddDays(1),
                                    false);
                        return;

                }
                // The previous-day and next-day buttons reach here with -1 or 1. Any name not
                // matched above also reaches here, with the default of 1.
                ChangeDate(moveNo, false);
            }
        }

        /// <summary>
        /// Sets startingDate, rebuilds the grid, then reads back the first column's date without
        /// its time. startingDate therefore follows the date actually shown, which Monday snapping
        /// or weekday filtering may have changed. At least one column must exist after
        /// PopulateGrid.
        /// </summary>
        public void ChangeDate(DateTime date, bool movePrevious, bool renewData)
        {
            startingDate = date;
            PopulateGrid(renewData, false, movePrevious);
            startingDate = _appGrid.Columns[0].Date.Date;
        }

        /// <summary>
        /// Shifts startingDate by months, weeks or days. Backward day moves go through SetStartDate
        /// so hidden weekdays are skipped. Forward day moves add plain days and leave the skipping
        /// to IniPlannerDates.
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
            else
            {
                if (moveNo < 0)
                {
                    startingDate = SetStartDate(moveNo, startingDate);
                }
                else
                {
                    startingDate = startingDate.AddDays(moveNo);
                }
            }
            {
                // The sign of moveNo chooses movePrevious: a positive move passes false, while
                // zero or a negative move passes true. Data is always renewed.
                if (moveNo > 0)
                {
                    PopulateGrid(true, false, false);
                }
                else
                {
                    PopulateGrid(true, false, true);
                }
            }
            // Reads back the first shown date, as the public overload does.
            startingDate = _appGrid.Columns[0].Date.Date;
        }

        /// <summary>
        /// Steps back one day for each unit of a negative moveNo. In weekday-mask mode
        /// (ShowWhenEmpWorks off and a nonzero mask), it also keeps stepping back past days whose
        /// flag is not in the mask. With only Monday to Friday set, one step back from Monday lands
        /// on Friday, unless the Sunday break fires first.
        /// </summary>
        private DateTime SetStartDate(int moveNo, DateTime startDate)
        {
            if (moveNo < 0)
            {
                for (; moveNo < 0; moveNo++)
                {
                    startDate = startDate.AddDays(-1);
                    // _appGrid.ObjUI.drPlanner must be non-null here, since its flags are read on
                    // every step.
                    if (!_appGrid.ObjUI.drPlanner.ShowWhenEmpWorks)
                    {
                        if (_appGrid.ObjUI.drPlanner.ShowWeekday != 0)
                        {
                            // The flag for a day is its OpusWeekDay value, the same flag that
                            // IniPlannerDates tests against the mask, Sunday included.
                            for (; ((int)UIScheduler.GetWeekDay(startDate.DayOfWeek) & _appGrid.ObjUI.drPlanner.ShowWeekday) == 0; startDate = startDate.AddDays(-1))
                            {
                                // When the skip reaches a Sunday and the mask value is above 64,
                                // the skip stops and startDate stays on that Sunday.
                                if (startDate.DayOfWeek == DayOfWeek.Sunday)
                                {
                                    if (_appGrid.ObjUI.drPlanner.ShowWeekday > 64)
                                        break;
                                }
                            }
                        }

                    }
                }
            }
            // When moveNo is zero or positive, the date comes back unchanged.
            return startDate;
        }
        #endregion Event Methods: tsbrButtons
        #region Event Methods: tsbrDayStatus

        /// <summary>
        /// Clears each column's timeslots and working hours, loads bookings and working periods
        /// from the database for the columns and employee list, then converts the datasets into
        /// grid objects.
        /// </summary>
        private void PopulateBookings(bool renewData, bool repopulateBookings, bool movePrevious)
        {
            // Eliminate existing bookings and working hours
            foreach (Column column in _appGrid.Columns)
            {
                column.Timeslots.Clear();
                column.WorkingHours.Clear();
            }
            // Clears the grid's search booking so it does not point at a booking from the previous
            // load.
            _appGrid.SearchBooking = null;
            PerformanceLogger.Instance.LogPerformance("DB select working periods", "Start", "PopulateBookings");
            // renewData is passed by ref, so the database call can change it, and the new value is
            // used by the conversions below. A true return forces repopulateBookings.
            if (objUI.GetBookingsWorkingHoursFromDB(_appGrid.Columns, ref renewData, GetEmployeeList(), _noOfDaysVisible, _workWeek, movePrevious))
            {
                repopulateBookings = true;
            }
            PerformanceLogger.Instance.LogPerformance("DB select", "End", "PopulateBookings");
            // Working hours, bookings and preblocks are converted first. Grey areas come last
            // because CreateGreyAreas reads the bookings just assigned to the grid.
            _appGrid.WorkingHours = objUI.ConvertDataToWorkingHours(objUI.dsWorkPeriod, _appGrid.Columns, renewData, repopulateBookings, eWorkingHourStatus.Ok, frmScheduler);
            _appGrid.Bookings = objUI.ConvertDataToBookings(objUI.dsSchedulerBooking, _appGrid.Columns, renewData, repopulateBookings, true, true, frmScheduler);
            // AcceptChanges marks every booking row as unchanged after conversion, so later change
            // tracking starts from this loaded state.
            objUI.dsSchedulerBooking.AcceptChanges();
            _appGrid.PreBlocks = objUI.ConvertDataToPreblocks(objUI.dsPreblock, renewData, repopulateBookings, frmScheduler);
            _appGrid.GreyAreas = objUI.CreateGreyAreas(_appGrid.Bookings, _appGrid.Columns, frmScheduler);
            // The view switch and the outside-view warning run only after all collections are in
            // place.
            _appGrid.SwitchTimeSlotView();
            _appGrid.ShowWarningIfBookingIsOutsideView();
        }

        /// <summary>
        /// Builds a comma-separated list of actor IDs. The active employee always comes first,
        /// followed by each item in chkLstEmployee when providers are shown and the view is not
        /// Clinic. For example, active 12 with listed 5 and 7 gives "12, 5, 7".
        /// </summary>
        private String GetEmployeeList()
        {
            if (frmScheduler == null)
            {
                // Creates the form if it does not exist yet, because the checkbox and list below
                // are read from it.
                frmScheduler = new frmScheduler(_objUI, mdiParentSize);
            }
            String clinicWorkPeriodIDList = OpusGlobal.Instance().ActiveEmployee.ActorID.ToString();
            if (this.frmScheduler.chkViewProviders.Checked && this.frmScheduler.SchedulerView != OPUS.Main.eSchedulerView.Clinic)
            {
                foreach (ListViewItem employee in frmScheduler.chkLstEmployee.Items)
                {
                    // Every list item's Tag must be a CboColourItemOpus, or the cast throws.
                    CboColourItemOpus item = (CboColourItemOpus)employee.Tag;
                    clinicWorkPeriodIDList += ", " + item.ID.ToString();
                }
            }

            return clinicWorkPeriodIDList;
        }

        /// <summary>
        /// Shows a wait cursor and restores the previous cursor in finally, even if loading fails.
        /// Errors go to HandleError and are not rethrown. Nothing happens unless
        /// ValidateColumnCount returns true.
        /// </summary>
        private void PopulateGrid(bool renewData, bool repopulateBookings, bool movePrevious)
        {
            var cursor = Cursor.Current;
            Cursor.Current = Cursors.WaitCursor;
            try
            {
                if (ValidateColumnCount())
                {
                    OPUS.Global.OpusGlobal opusGlob = OPUS.Global.OpusGlobal.Instance();

                    if (_appGrid == null)
                    {
                        _appGrid = new OpusAppGrid();
                    }
                    // Merges the grid's selected timeslots into _selectedBookings. An existing
                    // entry with the same ID is removed before the new one is added, so each ID
                    // appears once and holds the latest object.
                    foreach (TimeSlot timeSlot in _appGrid.SelectedTimeSlots)
                    {
                        Boolean timeslotFound = false;
                        for (int i = 0; (!timeslotFound && i < _selectedBookings.Count); i++)
                        {
                            TimeSlot tempTimeSlot = _selectedBookings[i];
                            if (tempTimeSlot.ID == timeSlot.ID && _selectedBookings.GetByID(tempTimeSlot.ID) != null)
                            {
                                timeslotFound = true;
                                _selectedBookings.Remove(tempTimeSlot.ID);
                            }
                        }
                        _selectedBookings.Add(timeSlot);
                    }

                    // Clears working hours before the dates are rebuilt, so no column keeps hours
                    // from the previous range.
                    foreach (Column column in _appGrid.Columns)
                    {
                        column.WorkingHours.Clear();
                    }

                    // Dates must be set before PopulateBookings, because the load queries the
                    // grid's columns.
                    IniPlannerDates(null, null, movePrevious);

                    _appGrid.Resources = objUI.resources;
                    PerformanceLogger.Instance.LogPerformance("Populate bookings", "Start", "PopulateGrid");
                    PopulateBookings(renewData, repopulateBookings, movePrevious);
                    PerformanceLogger.Instance.LogPerformance("Populate planner notes", "Start", "PopulateGrid");
                    PopulatePlannerNotes();
                    // The grid's employee and business IDs are taken from the global instance
                    // after loading.
                    _appGrid.EmployeeID = opusGlob.ActiveEmployee.ActorID;
                    _appGrid.BusinessID = opusGlob.ActiveBusiness.ActorID;
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                Cursor.Current = cursor;
            }
        }

        /// <summary>
        /// A right click on the grid background shows the time menu at the click point, offset by
        /// the grid's Left and Top.
        /// </summary>
        private void PopupTimeMenu(object sender, MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Right)
            {
                frmScheduler.cmnu.Show((OpusAppGrid)sender, new Point(e.X + _appGrid.Left, e.Y + _appGrid.Top));
            }
        }

        /// <summary>
        /// Records the clicked timeslot for any button. On a right click, the menu is chosen by the
        /// slot's runtime type (Booking, WorkingHour or PreBlock); any other type shows no menu.
        /// </summary>
        private void PopupTimeSlotMenu(object sender, OpusAppMouseEventArgs e)
        {
            _selectedTimeSlot = e.TimeSlot;
            if (e.Button == MouseButtons.Right)
            {
                OpusContextMenu popupMenu = null;
                if (e.TimeSlot is Booking)
                {
                    _selectedTimeSlot = e.TimeSlot;
                    popupMenu = GetPopupBookingMenu((Booking)e.TimeSlot);
                }
                else if (e.TimeSlot is WorkingHour)
                {
                    _selectedTimeSlot = e.TimeSlot;
                    popupMenu = GetPopupWorkPeriodMenu((WorkingHour)e.TimeSlot);
                }
                else if (e.TimeSlot is PreBlock)
                {
                    _selectedTimeSlot = e.TimeSlot;
                    popupMenu = GetPopupPreBlockMenu((PreBlock)e.TimeSlot);
                }



                if (popupMenu != null)
                {
                    // Uses the same offset by the grid's position as PopupTimeMenu.
                    popupMenu.Show((Control)sender, new Point(e.X + _appGrid.Left, e.Y + _appGrid.Top));
                }
            }
        }

        /// <summary>
        /// Enables or disables the move, reminder, arrival and repeat items together.
        /// GetPopupBookingMenu passes false for a deceased patient.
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


        /// <summary>
        /// Configures the shared cmnuBooking items for this booking and returns that menu. The same
        /// menu instance is reused, so an item that is not set on a given path keeps the state it
        /// had for the previous booking.
        /// </summary>
        private OpusContextMenu GetPopupBookingMenu(OPUS.Data.Scheduler.Booking booking)
        {
            Booking menuBooking = booking;

            if (menuBooking.Patient.HasDeceased)
            {
                SetEnabledControlsHasDeceased(false);
            }
            else
            {
                SetEnabledControlsHasDeceased(true);
            }

            // A booking with no patient (null or ActorID 0) hides SMS and email and shows repeat
            // booking; a booking with a patient does the reverse.
            if (menuBooking.Patient == null || menuBooking.Patient.ActorID == 0)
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

            if (menuBooking.Patient == null || menuBooking.Patient.ActorID == 0)
            {
                frmScheduler.mnuActivatePatient.Visible = false;
            }
            else
            {
                frmScheduler.mnuActivatePatient.Visible = true;
                // In Denmark, the activate-patient item is disabled when the active user has an
                // anonymized timebook.
                if (OpusGlobal.Instance().App.Country == OpusCountry.Denmark)
                {
                    frmScheduler.mnuActivatePatient.Enabled = !OpusGlobal.Instance().ActiveUser.AnonymizedTimebook;
                }
            }
            // DateTime.MinValue marks a patient who has not arrived, so any other value checks the
            // arrived item.
            frmScheduler.mnuPatientArrived.Checked = menuBooking.PatientHasArrived != DateTime.MinValue;
            frmScheduler.mnuPatientReadyThankYouForVisiting.Checked = menuBooking.ThankYouForVisitingSms;

            frmScheduler.mnuSalesOfferSms.Visible = booking.Patient.AcceptsSMSSalesOffers;

            // Absent is enabled only for a nonzero customer number. It is read through
            // _selectedTimeSlot, which PopupTimeSlotMenu set to this same booking.
            if (((Booking)_selectedTimeSlot).Patient.CustomerNumber != 0)
            {
                frmScheduler.mnuAbsent.Enabled = true;
            }
            else
            {
                frmScheduler.mnuAbsent.Enabled = false;
            }

            // Any status other than Ok hides open, move and print. Absent stays visible only for
            // NoShow.
            if (menuBooking.Status != eBookingStatus.Ok)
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

                if (menuBooking.Status == eBookingStatus.NoShow)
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
                // A virtual resource or an unsaved booking (ID of zero or less) hides arrival,
                // absent, move and print. An unsaved booking also hides show text, incorrect move,
                // delete and open.
                if (menuBooking.Resource.Virtual || menuBooking.BookingID <= 0)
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

                    if (menuBooking.BookingID <= 0)
                    {
                        frmScheduler.mnuShowText.Visible = false;
                        frmScheduler.mnuMoveIncorrect.Visible = false;
                        frmScheduler.mnuDelete.Visible = false;
                        frmScheduler.mnuOpenBooking.Visible = false;
                    }
                }
                else
                {
                    // A Compare result of zero or more means today or later, so only current and
                    // future bookings can be moved.
                    if (DateTime.Compare(menuBooking.Date.Date, DateTime.Today.Date) >= 0)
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

                    if (menuBooking.Patient == null || menuBooking.Patient.ActorID == 0)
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
                        // Arrival and absent are offered only on the booking's own day.
                        if (DateTime.Compare(menuBooking.Date.Date, DateTime.Today.Date) == 0)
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

                // Open is shown for saved or virtual bookings. Incorrect move is shown only when
                // the booking is today or later.
                if (menuBooking.BookingID > 0 || menuBooking.Resource.Virtual)
                {
                    frmScheduler.mnuOpenBooking.Visible = true;
                    if (DateTime.Compare(menuBooking.Date.Date, DateTime.Today.Date) >= 0)
                    {
                        frmScheduler.mnuMoveIncorrect.Visible = true;
                    }
                    else
                    {
                        frmScheduler.mnuMoveIncorrect.Visible = false;
                    }
                }
                // The move-all items are hidden on every Ok-status path.
                frmScheduler.mnuMoveAllPatient.Visible = false;
                frmScheduler.mnuMoveAllClinic.Visible = false;

            }

            if (menuBooking.Patient != null && menuBooking.Patient.ActorID != 0)
            {
                frmScheduler.mnuCommunicationTemplates.Visible = true;
                frmScheduler.mnuCommunicationTemplates.MenuItems.Clear();

                // The template manager is cached and rebuilt when the active employee or business
                // has changed since it was created, so the template menus match the current
                // context.
                if (_communicationTemplateManager != null)
                {
                    if (_communicationTemplateManager.EmployeeID != OpusGlobal.Instance().ActiveEmployee.ActorID
                        || _communicationTemplateManager.BusinessID != OpusGlobal.Instance().ActiveBusiness.ActorID)
                    {
                        _communicationTemplateManager = new OPUS.UI.Main.Communication.ComTemplateMgr(OpusGlobal.Instance().ActiveBusiness.ActorID, OpusGlobal.Instance().ActiveEmployee.ActorID);
                    }
                }
                else
                {
                    _communicationTemplateManager = new OPUS.UI.Main.Communication.ComTemplateMgr(OpusGlobal.Instance().ActiveBusiness.ActorID, OpusGlobal.Instance().ActiveEmployee.ActorID);
                }

                MenuItem[] miArr = _communicationTemplateManager.GetMenu(CommunicationTemplateType.Standard);

                foreach (MenuItem mi in miArr)
                {
                    // New menu items come back from GetMenu each time and get their handlers here:
                    // standard templates go to standardMI_Click and booking templates to
                    // bookingMI_Click.
                    mi.Click += new System.EventHandler(this.standardMI_Click);
                }

                // The submenu was cleared above before these groups are added, so opening the menu
                // again does not add duplicates.
                frmScheduler.mnuCommunicationTemplates.MenuItems.Add(OPUS.UI.General.Properties.Resources.ResLblCommunication_TmplTypeStd
                    , miArr);

                miArr = _communicationTemplateManager.GetMenu(CommunicationTemplateType.Booking);
                foreach (MenuItem mi in miArr)
                {
                    mi.Click += new System.EventHandler(this.bookingMI_Click);
                }

                frmScheduler.mnuCommunicationTemplates.MenuItems.Add(OPUS.UI.General.Properties.Resources.ResLblCommunication_TmplTypeBook
                    , miArr);
            }
            else
            {
                frmScheduler.mnuCommunicationTemplates.Visible = false;
            }

            return frmScheduler.cmnuBooking;
        }

        /// <summary>
        /// Opens a standard communication template for the selected booking's patient.
        /// AddressProtectionLogin runs first with audit details, and a false result ends the method
        /// without opening anything.
        /// </summary>
        private void standardMI_Click(object sender, EventArgs e)
        {

            Booking booking = (Booking)_selectedTimeSlot;
            if (!objUI.AddressProtectionLogin((AddressProtectionEnum)booking.Patient.AddressProtection,
                                              booking.Patient.ActorID,
                                              AuditTable.DbTablePatient,
                                              AuditType.Download,
                                              AuditEvent.PrintLetter
                                              , "PatientID " + booking.Patient.ActorID + " communication template print with code 6/7"))
                return;

            System.Data.DataSet dataSet = new System.Data.DataSet();
            int actorID = booking.Patient.ActorID;
            // Builds a one-row Patient table with an ActorID column whose type is taken from the
            // int actorID; the dialog receives this dataset.
            dataSet.Tables.Add("Patient");
            dataSet.Tables["Patient"].Columns.Add("ActorID", actorID.GetType());
            dataSet.Tables["Patient"].Rows.Add(actorID);
            // The clicked item's Tag text must parse as a Guid, or the constructor throws
            // FormatException. The dialog is shown modally.
            OPUS.UI.Main.Communication.frmCommunicationItem formStd = new OPUS.UI.Main.Communication.frmCommunicationItem(new Guid(((MenuItem)sender).Tag.ToString()), dataSet, true);
            formStd.ShowDialog();
        }

        #endregion
    }
}
