using System;
using System.Windows.Forms;
using OPUS.Global;
using OPUS.Data.Main;
using OPUS.Main;
using OPUS.Data.Scheduler;
// stands nowhere: using OPUS.HelpClasses;
using OPUS.BusinessLogic;
using OPUS.UI.General;
// stands nowhere: using OPUS.UI.General.DataSources;
using Infragistics.Win.UltraWinGrid;
using Infragistics.Win;
using Infragistics.Win.UltraWinToolbars;
using System.Drawing;
using System.Data;
using System.Collections.Generic;
using OPUS.Data;
using OPUS.UI.Main.Communication;
// stands nowhere: using OPUS.Data.Reporting;
// stands nowhere: using OPUS.Reporting;
using OPUS.UI.Main;
using OPUS.UI.Main.Properties;


namespace OPUS.UI.Scheduler
{
    // stands nowhere: using OPUS.ExtensionMethods;

    public partial class SchedulerUI:BaseUI
    {
        #region MenuHandling
        private void mnuEnd_Click(object sender, EventArgs e)
        {
            try
            {
                // The end-time items behave like radio buttons, so _mnuTimeEndChecked must already
                // refer to an item.
                _mnuTimeEndChecked.Checked = false;
                _mnuTimeEndChecked = (ToolStripMenuItem)sender;
                _mnuTimeEndChecked.Checked = true;
                // Tag must hold a boxed int, or the cast throws and HandleError reports it.
                _appGrid.MaxRow = new Time(0, (int)_mnuTimeEndChecked.Tag);
              
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        #endregion

        #region UI events
        private void ShowCalendar(System.Windows.Forms.ToolStripButton tbButton)
        {
            // A second click on a checked button only hides the calendar.
            if (tbButton.Checked == true)
            {
                frmScheduler.monthCalendar1.Visible = false;
                frmScheduler.toolStripButtonCalendar.Checked = false;
                return;
            }
            if (frmScheduler.opusAppGrid.Columns.Count > 0)
            {
                frmScheduler.monthCalendar1.SetDate(frmScheduler.opusAppGrid.Columns[0].Date);
            }
            frmScheduler.toolStripButtonCalendar.Checked = true;
            int y = (frmScheduler.toolStripDays.Parent.Location.Y + frmScheduler.toolStripDays.Location.Y + frmScheduler.toolStripButtonCalendar.ContentRectangle.Location.Y);
            int x = (frmScheduler.toolStripDays.Parent.Location.X + frmScheduler.toolStripDays.Location.X + frmScheduler.toolStripButtonCalendar.ContentRectangle.Location.X);

            // The dimensions are set before Height is read below, since the 4×3 layout changes the
            // control's height.
            frmScheduler.monthCalendar1.CalendarDimensions = new Size(4, 3);
            frmScheduler.monthCalendar1.Left = x;
            // The calendar's bottom edge sits at the button's top, so it opens upward from the
            // toolbar.
            frmScheduler.monthCalendar1.Top = y - frmScheduler.monthCalendar1.Height;

            // Annually bolded dates repeat by month and day, so the year given here has no effect.
            frmScheduler.monthCalendar1.AnnuallyBoldedDates = new DateTime[] {
            new DateTime(2012, 1, 1, 0, 0, 0, 0),new DateTime(2012, 12, 25, 0, 0, 0, 0),
            new DateTime(2012, 12, 26, 0, 0, 0, 0)};

            // BoldedDates needs a DateTime[]. Each holiday entry must be a boxed DateTime for the
            // cast to succeed.
            DateTime[] tempDates = new DateTime[Holidays._arrayHolidays.Count];
            for (int i = 0; i < Holidays._arrayHolidays.Count; i++)
            {
                tempDates[i] = (DateTime)Holidays._arrayHolidays[i];
            }
            frmScheduler.monthCalendar1.BoldedDates = tempDates;
            frmScheduler.monthCalendar1.TrailingForeColor = Color.FromArgb(192, 192, 0);

            frmScheduler.monthCalendar1.Visible = true;
            frmScheduler.monthCalendar1.BringToFront();
            frmScheduler.monthCalendar1.Focus();
        }

        private void IniPlannerDates(object sender, EventArgs e, bool movePrevious)
        {
            bool isToday = false;
            _appGrid.Dates.Clear();
            Dates dates = new Dates();
            DateTime date = startingDate;

            // In work-week mode, or without a planner row, the view always starts on a Monday.
            // Example: a Thursday steps back 3 days. The loop ends within 6 steps.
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

            // startingDate is written back so that later relative moves start from the adjusted
            // day.
            startingDate = date;

            if (_workWeek || _objUI.drPlanner == null)
            {
                // This fills _noOfDaysVisible consecutive days from Monday, weekends included. For
                // example, 5 days gives Mon–Fri.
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
                        _objUI.GetEmployeeWoorkingDays(new DateTime(date.Year, date.Month, date.Day, 0, 0, 0), OpusGlobal.Instance().ActiveEmployee.ActorID, _noOfDaysVisible);

                        if (objUI.dsWorkDay != null)
                        {
                            if (objUI.dsWorkDay.Tables.Contains("WorkPeriod"))
                            {
                                foreach (DataRow item in objUI.dsWorkDay.Tables["WorkPeriod"].Rows)
                                {
                                    // Rows whose PrePeriodStart is DBNull are skipped entirely,
                                    // and they do not set isToday.
                                    if (item["PrePeriodStart"].GetType().Name != "DBNull")
                                    {
                                        // This applies only when stepping backward and before the
                                        // first date is taken. If the current date is earlier than
                                        // this period's start, the PrePeriodStart day is shown
                                        // first, so the view reaches back to the earlier period.
                                        if (dates.Count == 0 & movePrevious)
                                        {
                                            if (date.Date < ((DateTime)item["PeriodStart"]).Date)
                                            {
                                                date = (DateTime)item["PrePeriodStart"];
                                                // Several periods can fall on one day. The GetIndex
                                                // check keeps each day in the list only once.
                                                if (dates.GetIndex(new DateToDisplay(new DateTime(date.Year, date.Month, date.Day, 0, 0, 0))) == -1)
                                                    dates.Add(new DateToDisplay(new DateTime(date.Year, date.Month, date.Day, 0, 0, 0)));
                                            }
                                        }
                                        if (dates.Count < _noOfDaysVisible)
                                        {
                                            date = (DateTime)item["PeriodStart"];
                                            if (dates.GetIndex(new DateToDisplay(new DateTime(date.Year, date.Month, date.Day, 0, 0, 0))) == -1)
                                                dates.Add(new DateToDisplay(new DateTime(date.Year, date.Month, date.Day, 0, 0, 0)));
                                        }
                                        // Once any period row has been used, the padding loop
                                        // below no longer adds the starting date itself. It only
                                        // appends the days after the last period date taken.
                                        isToday = true;
                                    }

                                }
                            }
                        }
                        // Padding uses plain consecutive days after the last assigned date,
                        // whether or not the employee works then. Example: periods on Mon and Wed
                        // with 4 visible days give Mon, Wed, Thu, Fri.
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
                                        // When stepping backward and the first candidate day is
                                        // hidden, this walks back to the nearest shown day and
                                        // starts the view there. Example: a Mon–Fri mask starting
                                        // on Sunday starts on Friday, then skips to Monday.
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
                                    // With no weekday mask set, every calendar day is shown.
                                    dates.Add(new DateToDisplay(date));
                                }
                            }
                            date = date.AddDays(1);
                        }
                    }
                }

            }
            _appGrid.Dates = dates;
            if (_objUI == null)
                _objUI = new UIScheduler(_rectangleClient);
            // With no dates at all, the range falls back to startingDate through startingDate plus
            // _noOfDaysVisible days.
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
        private void PopupTimeMenu(object sender, MouseEventArgs e)
        {
            if (e.Button == System.Windows.Forms.MouseButtons.Right)
            {
                frmScheduler.cmnu.Show((OpusAppGrid)sender, new Point(e.X + _appGrid.Left, e.Y + _appGrid.Top));
            }
        }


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
    }
}
