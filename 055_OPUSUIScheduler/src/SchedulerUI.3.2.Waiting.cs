// Left out: members that wait for what stands nowhere in the build; the project file names the reason.
// Moved unchanged from SchedulerUI.3.2.cs; each member with its first error:
//   private void ToolBar_ButtonClick(object sender, ToolStripItemClickedEventArgs e)  --  CS0103: The name 'DisplaySearch' does not exist in the current context (SchedulerUI.6.Waiting.cs: SearchFreeBlock reads another version's byte Cell.Hour/Minute); then GetWaitingList
//   private void cmdProviderSetting_Click(object sender, EventArgs e)  --  CS1061: 'UIScheduler' does not contain a definition for 'OpenPlannerEmployee' and no accessible extension method 'OpenPlannerEmployee' accepting a first argument of type 'UIScheduler' could be found
using System;
using System.Data;
using System.Drawing;
using System.Globalization;
using System.Linq;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Main.Communication;
// stands nowhere: using OPUS.UI.Main.Journal;
using OPUS.UI.Scheduler.Properties;

namespace OPUS.UI.Scheduler
{
    public partial class SchedulerUI
    {
        /// <summary>
        /// Handle Toolbarbuttons click
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void ToolBar_ButtonClick(object sender, ToolStripItemClickedEventArgs e)
        {
            // The button is identified by its designer Name, so renaming a toolbar item silently
            // removes its action.
            if (e.ClickedItem != null)
            {
                string name = e.ClickedItem.Name.ToString();
                switch (name)
                {
                    // Change date
                    case "toolStripButtonNextMonth":
                    case "toolStripButtonNext12Months":
                    case "toolStripButtonNext6Months":
                    case "toolStripButtonNextWeek":
                    case "toolStripButtonNextView":
                    case "toolStripButtonNextDay":
                    case "toolStripButtonToday":
                    case "toolStripButtonPrevDay":
                    case "toolStripButtonPrevView":
                    case "toolStripButtonPrevWeek":
                    case "toolStripButtonPrevMonth":
                        ChangeDate(e.ClickedItem);
                        break;
                    // Open setting window and view
                    case "toolStripButtonSetting":
                        {
                            if (objUI.OpenSchedulerSetting() == DialogResult.OK)
                            {
                                // Settings are reapplied to the grid only in the bookings view.
                                // Other views pick them up when they are next built.
                                if (frmScheduler.SchedulerView == eSchedulerView.SchedulerBookings)
                                {
                                    _appGrid.ShowPersonalBookingsInResources = (bool)objUI.groupSettings[PlannerSettings.Diary_ShowPersBookInResource].Value;
                                    _appGrid.GreyMark = (bool)objUI.groupSettings[PlannerSettings.Diary_GreyMark].Value;
                                    _appGrid.DisplayIconsOnBooking = (bool)objUI.groupSettings[PlannerSettings.Diary_Icons].Value;
                                    this.frmScheduler.toolStripButtonWeek.Visible = (bool)objUI.groupSettings[PlannerSettings.UseClassicWorkHoursView].Value;
                                    this.frmScheduler.TranslateButtonWeekToolTip();
                                    _appGrid.RebindDataToColumns();
                                }
                            }
                        }
                        break;
                    case "toolStripButtonCalendar":
                        ShowCalendar((ToolStripButton)e.ClickedItem);
                        break;
                    case "toolStripButtonHideBookings":
                        _appGrid.HideBooking = !_appGrid.HideBooking;
                        break;
                    case "toolStripButtonPrivacy":
                        _appGrid.Privacy = !_appGrid.Privacy;
                        break;

                    case "toolStripButtonPrint":
                        {
                            // The print target, fromGrid and employee are fixed locals here. As a
                            // result, only the Employee branch that reads the range from the grid
                            // is taken, and the filter is always the active employee.
                            PrintTarget printTarget = PrintTarget.Employee;
                            bool fromGrid = true;
                            bool employee = false;
                            bool personalBookings = _appGrid.ShowPersonalAppBook;


                            string filterID = "";
                            if (!employee)
                                filterID = OpusGlobal.Instance().ActiveEmployee.ActorID.ToString();
                            DateTime fromTime = DateTime.Now;
                            DateTime toTime = DateTime.Now;
                            if (printTarget == PrintTarget.Employee)
                            {
                                if (fromGrid)
                                {
                                    // The print range runs from the first grid column's date to
                                    // the last. This assumes the grid has at least one column.
                                    fromTime = _appGrid.Columns[0].Date;
                                    toTime = _appGrid.Columns[_appGrid.Columns.Count - 1].Date;
                                }
                                else if (employee)
                                {
                                    personalBookings = false;
                                }
                            }

                            string resID = objUI.GetResourceConcatString();

                            DataSet dsResult = OpusGlobal.Instance().SchedulerWebService.GetBookingForPrint(
                                BookingDataSelection.All,
                                fromTime,
                                toTime, filterID,
                                resID, personalBookings);

                            foreach (DataRow drp in dsResult.Tables["Period"].Rows)
                            {
                                // Looks up the parent through the relation named "Period". This
                                // assumes the returned data set defines that relation and that
                                // every period row has a parent.
                                DataRow drb = drp.GetParentRow("Period");

                                string pridechar = "";
                                if (drb["Pride"] != DBNull.Value)
                                    pridechar = " ";

                                switch ((ePride)Convert.ToInt32(drp["Pride"]))
                                {
                                    case ePride.Dentist: // has showed a provider who has pride: Dentist
                                        pridechar += "/"; break;
                                    case ePride.Free1: // has showed a provider who has pride: Free1
                                        pridechar += "•"; break;
                                    case ePride.Free2: // has showed a provider who has pride: Free2
                                        pridechar += "+"; break;
                                    case ePride.Provider1: // has showed a provider who has pride: Provider1
                                        pridechar += "*"; break;
                                    case ePride.Provider2: // has showed a provider who has pride: Provider2
                                        pridechar += "?"; break;
                                }
                                pridechar += drp["PeriodDuration"].ToString();

                                // The parent row is changed in place, so several periods build up
                                // one string on the same parent in the order they are enumerated.
                                drb["Pride"] = (drb["Pride"]?.ToString() ?? "") + pridechar;

                            }
                            // Commits the edits made above so the data set has no pending changes.
                            // The result is not used after this point in this handler.
                            dsResult.AcceptChanges();
                        }
                        break;

                    case "toolStripButtonSchema":
                        if ((this.frmScheduler.SchedulerView == eSchedulerView.SchedulerTimeschema) ||
                            (this.frmScheduler.SchedulerView == eSchedulerView.SchedulerWorkingHours))
                        {
                            this.frmScheduler.SchedulerView = eSchedulerView.SchedulerBookings;
                        }
                        else
                        {
                            // Bookings are unchecked before switching to the time-schema view.
                            // Schema or working-hours views switch back to bookings.
                            this.frmScheduler.chkScheduleBookings.Checked = false;
                            this.frmScheduler.SchedulerView = eSchedulerView.SchedulerTimeschema;
                        }
                        break;

                    case "toolStripButtonPersonal":
                        _appGrid.ShowPersonalAppBook = !_appGrid.ShowPersonalAppBook;
                        PopulateGrid(false, true, false);
                        break;

                    case "toolStripButtonClock":
                        _appGrid.DisplayTimeLine = !_appGrid.DisplayTimeLine;
                        _appGrid.Refresh();
                        break;


                    case "toolStripButtonWeek":
                    case "toolStripButton1day": // day view
                    case "toolStripButton2day":
                    case "toolStripButton3day":
                    case "toolStripButton4day":
                    case "toolStripButton5day":
                    case "toolStripButton6day":
                    case "toolStripButton7day":
                    case "toolStripButton8day":
                    case "toolStripButton9day":
                    case "toolStripButton10day":
                    case "toolStripButton20day":
                    case "toolStripButton30day":
                        // The day count must be changed before the grid is repopulated so that the
                        // new range is loaded.
                        ChangeNoOfDays((ToolStripButton)e.ClickedItem);
                        // Populate the grid
                        PopulateGrid(false, false, false);
                        break;

                    case "toolStripButtonSearch":
                        DisplaySearch();
                        break;
                    case "toolStripButtonCancelMovement":
                        CancelMovement();
                        break;

                    case "toolStripButtonWaitingList":
                        // Checked here is the state before this click, so an unchecked button
                        // opens the waiting list.
                        if (!((ToolStripButton)e.ClickedItem).Checked)
                        {
                            frmScheduler.splitMain.Panel2Collapsed = false;
                            // The main pane takes four fifths of the form height. For example, a
                            // height of 500 gives a splitter at 400.
                            int workSpaceHeight = (frmScheduler.Height / 5) * 4;
                            frmScheduler.splitMain.SplitterDistance = workSpaceHeight;
                            GetWaitingList();

                        }
                        else
                        {
                            frmScheduler.splitMain.Panel2Collapsed = true;
                        }
                        break;


                }
            }
        }

        /// <summary>
        /// Changes view to "plannersetting"
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void cmdProviderSetting_Click(object sender, EventArgs e)
        {
            objUI.OpenPlannerEmployee(this.frmScheduler, OpusGlobal.Instance().ActiveEmployee.ActorID);
        }

    }
}
