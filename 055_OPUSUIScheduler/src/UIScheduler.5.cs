using System;
using System.Collections;
using System.Data;
using OPUS.Global;
using OPUS.BusinessLogic.Helpers;
using OPUS.UI.General;
using OPUS.Data.Dental;
using OPUS.Data.Scheduler;
// stands nowhere: using OPUS.Data.WebService;
using OPUS.Main;
using OPUS.General;
using OPUS.Data.Main;
using OPUS.Data;

namespace OPUS.UI.Scheduler
{
    /// <summary>
    /// Summary description for UIScheduler.
    /// </summary>
    public partial class UIScheduler : BaseUI
    {


        /// <summary>
        /// Converts the working hour to data set.
        /// </summary>
        /// <param name="drWorkingHour">The dr working hour.</param>
        /// <param name="workingHour">The working hour.</param>
        /// <param name="dsWorkingHour">The ds working hour.</param>
        /// <returns>DataRow.</returns>
        private DataRow ConvertWorkingHourToDataSet(DataRow drWorkingHour, WorkingHour workingHour, DataSet dsWorkingHour)
        {
            drWorkingHour["Employee_ID"] = workingHour.RespEmployeeID;

            if (workingHour.BusinessID != 0)
            {
                drWorkingHour["Business_ID"] = workingHour.BusinessID;
            }
            else
            {
                drWorkingHour["Business_ID"] = System.DBNull.Value;
            }
            if (workingHour.Resource != null)
            {
                if (workingHour.Resource.ID != 0)
                {
                    drWorkingHour["Resource_ID"] = workingHour.Resource.ID;
                }
                else
                {
                    drWorkingHour["Resource_ID"] = System.DBNull.Value;
                }
            }
            else
            {
                drWorkingHour["Resource_ID"] = System.DBNull.Value;
            }
            // A working period that runs to hour 24 is stored as ending at 23:59:59 on the same
            // day, because a DateTime cannot take hour 24. Every other end time is stored with
            // seconds set to zero.
            if (workingHour.EndHour == 24)
            {
                drWorkingHour["PeriodStart"] = new DateTime(workingHour.Date.Year, workingHour.Date.Month, workingHour.Date.Day, workingHour.StartHour, workingHour.StartMinute, 0);
                drWorkingHour["PeriodEnd"] = new DateTime(workingHour.Date.Year, workingHour.Date.Month, workingHour.Date.Day, 23, 59, 59);
            }
            else
            {
                drWorkingHour["PeriodStart"] = new DateTime(workingHour.Date.Year, workingHour.Date.Month, workingHour.Date.Day, workingHour.StartHour, workingHour.StartMinute, 0);
                drWorkingHour["PeriodEnd"] = new DateTime(workingHour.Date.Year, workingHour.Date.Month, workingHour.Date.Day, workingHour.EndHour, workingHour.EndMinute, 0);
            }
            drWorkingHour["Duration"] = workingHour.Duration;
            drWorkingHour["AcceptRecall"] = workingHour.AcceptRecall;
            drWorkingHour["Locked"] = workingHour.Locked;
            // Generated_ID and Deleted_ID are set only when they are not zero. Otherwise the row
            // keeps the value it already had.
            if (workingHour.GeneratedID != 0)
            {
                drWorkingHour["Generated_ID"] = workingHour.GeneratedID;
            }

            if (workingHour.DeletedID != 0)
            {
                drWorkingHour["Deleted_ID"] = workingHour.DeletedID;
            }

            drWorkingHour["Status"] = workingHour.Status;
            return drWorkingHour;
        }	

   
        /// <summary>
        /// Gets the bookings working hours from DB employee day.
        /// </summary>
        /// <returns>System.Boolean.</returns>
        ///
        internal bool GetBookingsWorkingHoursFromDBEmployeeDay()
        {
            this.GetBookingPlannerNoteDynamic(DateTime.Today, DateTime.Today, ((Employee)OpusGlobal.Instance().ActiveEmployee).ActorID);
            this.GetEmployeeWorkingSchema(DateTime.Today, DateTime.Today, ((Employee)OpusGlobal.Instance().ActiveEmployee).ActorID.ToString(), 0);
            return true;
        }
        /// <summary>
        /// Gets the scheduler settings.
        /// </summary>
        internal void GetSchedulerSettings()
        {
            OpusSetting setting = new OpusSetting(false);
            _groupSettings = setting.GetSettingGroup(3000);
        }
        #region dynamic
        /// <summary>
        /// Gets the planner dynamic.
        /// </summary>
        protected internal virtual void GetPlannerDynamic()
        {
            _dsPlanner = OpusGlobal.Instance().SchedulerWebService.GetPlannerDynamic(PlannerDataSelection.BasicData);
        }
        /// <summary>
        /// Gets the booking category list.
        /// </summary>
        protected internal virtual void GetBookingCategoryList()
        {
            _dsBookingCategory = OpusGlobal.Instance().SchedulerWebService.GetBookingCategoryList();
        }
        /// <summary>
        /// Gets the non customer booking category list.
        /// </summary>
        protected internal virtual void GetNonCustomerBookingCategoryList()
        {
            _dsNonCustomerBookingCategory = OpusGlobal.Instance().SchedulerWebService.GetNonCustomerBookingCategoryList();
        }
        /// <summary>
        /// Gets the waitinglist category list.
        /// </summary>
        protected internal virtual void GetWaitinglistCategoryList()
        {
            _dsWaitinglistCategory = OpusGlobal.Instance().SchedulerWebService.GetWaitinglistCategoryList();
        }
        /// <summary>
        /// Gets the booking model dynamic.
        /// </summary>
        protected internal virtual void GetBookingModelDynamic()
        {
            _dsBookingModel = OpusGlobal.Instance().SchedulerWebService.GetBookingModelDynamic(BookingModelDataSelection.BasicData);
        }
        /// <summary>
        /// Gets the employee woorking days.
        /// </summary>
        /// <param name="getFromDate">Get from date.</param>
        /// <param name="employeeID">The employee ID.</param>
        /// <param name="noOfDays">The date span.</param>
        protected internal virtual void GetEmployeeWoorkingDays(DateTime getFromDate, int employeeID, int noOfDays)
        {
            // A from date of MinValue loads no work days. _dsWorkDay then keeps its earlier
            // content.
            if (getFromDate != DateTime.MinValue)
            {
                string resources = GetResourceConcatString();

                _dsWorkDay = OpusGlobal.Instance().SchedulerWebService.GetWorkDayList(getFromDate, employeeID, resources, noOfDays);
            }
            else
            {
                _dsWorkPeriod = null;
            }
        }
        /// <summary>
        /// Gets the employee working schema.
        /// </summary>
        /// <param name="getFromDate">Get from date.</param>
        /// <param name="getToDate">Get up to date.</param>
        /// <param name="employeeID">The employee ID.</param>
        /// <param name="noOfDays">The no of days.</param>
        protected internal virtual void GetEmployeeWorkingSchema(DateTime getFromDate, DateTime getToDate, string employeeID, int noOfDays)
        {
            // A missing date, MinValue or an open end of MaxValue, loads nothing and clears the
            // work periods.
            if (getFromDate != DateTime.MinValue && getToDate != DateTime.MinValue &&
                getToDate != DateTime.MaxValue)
            {
                string resources = GetResourceConcatString();

                _dsWorkPeriod = OpusGlobal.Instance().SchedulerWebService.GetWorkPeriodDynamic(WorkPeriodDataSelection.BasicData, getFromDate, getToDate,
                    employeeID, resources, noOfDays);
            }
            else
            {
                _dsWorkPeriod = null;
            }
        }
        /// <summary>
        /// Gets the employee working schema callcenter.
        /// </summary>
        /// <param name="getFromDate">Get from date.</param>
        /// <param name="getToDate">Get up to date.</param>
        /// <param name="noOfDays">The no of days.</param>
        protected internal virtual void GetEmployeeWorkingSchemaCallcenter(DateTime getFromDate, DateTime getToDate, int noOfDays)
        {
            if (getFromDate != DateTime.MinValue && getToDate != DateTime.MinValue &&
                getToDate != DateTime.MaxValue)
            {
                string resources = GetResourceConcatString();

                _dsWorkPeriod = OpusGlobal.Instance().SchedulerWebService.GetWorkPeriodDynamicCallcenter(WorkPeriodDataSelection.BasicData, getFromDate, getToDate, resources, noOfDays);
            }
            else
            {
                _dsWorkPeriod = null;
            }
        }
        /// <summary>
        /// Gets the preblock.
        /// </summary>
        /// <param name="getFromDate">Get from date.</param>
        /// <param name="getToDate">Get up to date.</param>
        /// <param name="employeeID">The employee ID.</param>
        protected internal virtual void GetPreblock(DateTime getFromDate, DateTime getToDate, int employeeID)
        {
            // When the date range is MinValue or MaxValue, no blocked times are requested and
            // _dsPreblock keeps its earlier content.
            if (getFromDate != DateTime.MinValue && getToDate != DateTime.MinValue &&
                getToDate != DateTime.MaxValue)
            {
                string resources = GetResourceConcatString();

                _dsPreblock = OpusGlobal.Instance().SchedulerWebService.GetPreblockDynamic(PreblockDataSelection.BasicData, getFromDate, getToDate,
                    employeeID, resources);
            }
            else
            {
                _dsWorkPeriod = null;
            }
        }
        /// <summary>
        /// Gets the preblock callcenter.
        /// </summary>
        /// <param name="getFromDate">Get from date.</param>
        /// <param name="getToDate">Get up to date.</param>
        protected internal virtual void GetPreblockCallcenter(DateTime getFromDate, DateTime getToDate)
        {
            if (getFromDate != DateTime.MinValue && getToDate != DateTime.MinValue &&
                getToDate != DateTime.MaxValue)
            {
                string resources = GetResourceConcatString();

                _dsPreblock = OpusGlobal.Instance().SchedulerWebService.GetPreblockDynamicCallcenter(PreblockDataSelection.BasicData, getFromDate, getToDate, resources);
            }
            else
            {
                _dsWorkPeriod = null;
            }
        }
        /// <summary>
        /// Gets the preblock model dynamic.
        /// </summary>
        protected internal virtual void GetPreblockModelDynamic()
        {
            _dsPreblockModel = OpusGlobal.Instance().SchedulerWebService.GetPreblockModelDynamic(PreblockModelDataSelection.BasicData);
        }
        /// <summary>
        /// Gets the booking planner note dynamic.
        /// </summary>
        /// <param name="getFromDate">Get from date.</param>
        /// <param name="getToDate">Get to date.</param>
        /// <param name="employeeID">The employee ID.</param>
        protected internal virtual void GetBookingPlannerNoteDynamic(DateTime getFromDate, DateTime getToDate, int employeeID)
        {
            // A missing start or end date is replaced by the current time, so the service always
            // gets a real range.
            if (getFromDate == DateTime.MinValue)
            {
                getFromDate = DateTime.Now;
            }
            if (getToDate == DateTime.MinValue || getToDate == DateTime.MaxValue)
            {
                getToDate = DateTime.Now;
            }
            string resources = GetResourceConcatString();
            DateTime Start = DateTime.Now;

            this._dsSchedulerBooking = OpusGlobal.Instance().SchedulerWebService.GetBookingDynamic(BookingDataSelection.All_, getFromDate, getToDate, employeeID.ToString(), resources, eBookingSearchCriteria.All);
            DateTime Stop = DateTime.Now;
            // The booking result must contain an SQLServerInfo table with at least one row. Its
            // Duration is logged next to the time measured on the client.
            int time = (int)this._dsSchedulerBooking.Tables["SQLServerInfo"].Rows[0]["Duration"];
            PerformanceLoggerHelper.AddSQLServerExecutionTime(Start, Stop, time, "GetBookingDynamic");
            _dsPlannerNote = OpusGlobal.Instance().SchedulerWebService.GetPlannerNoteList(getFromDate, getToDate, employeeID, resources);
        }
        /// <summary>
        /// Gets the booking planner note dynamic callcenter.
        /// </summary>
        /// <param name="getFromDate">Get from date.</param>
        /// <param name="getToDate">Get to date.</param>
        protected internal virtual void GetBookingPlannerNoteDynamicCallcenter(DateTime getFromDate, DateTime getToDate)
        {
            if (getFromDate == DateTime.MinValue)
            {
                getFromDate = DateTime.Now;
            }
            if (getToDate == DateTime.MinValue || getToDate == DateTime.MaxValue)
            {
                getToDate = DateTime.Now;
            }
            string resources = GetResourceConcatString();
            DateTime Start = DateTime.Now;
            this._dsSchedulerBooking = OpusGlobal.Instance().SchedulerWebService.GetBookingDynamicCallcenter(BookingDataSelection.All_, getFromDate, getToDate, resources, eBookingSearchCriteria.All);
            DateTime Stop = DateTime.Now;
            int time = (int)this._dsSchedulerBooking.Tables["SQLServerInfo"].Rows[0]["Duration"];
            PerformanceLoggerHelper.AddSQLServerExecutionTime(Start, Stop, time, "GetBookingDynamicCallcenter");

            _dsPlannerNote = OpusGlobal.Instance().SchedulerWebService.GetPlannerNoteListCallcenter(getFromDate, getToDate, resources);
        }
        /// <summary>
        /// Gets the resource list.
        /// </summary>
        protected internal virtual void GetResourceList()
        {
            _dsResourceList = OpusGlobal.Instance().SchedulerWebService.GetResourceList(true);
        }
        /// <summary>
        /// Saves the preblock dynamic.
        /// </summary>
        /// <param name="dsPreblock">The ds preblock.</param>
        internal void SavePreblockDynamic(DataSet dsPreblock)
        {

            // Only the changed rows are sent to the service. When nothing has changed, nothing is
            // sent and the set is only accepted.
            DataSet dsPreblockChanges = dsPreblock.GetChanges();
            if (dsPreblockChanges != null)
            {
                OpusGlobal.Instance().SchedulerWebService.SavePreblockDynamic(dsPreblockChanges);
            }
            if (dsPreblockChanges != null)
            {
                // Merging the sent changes back brings their values into the shown set. It is done
                // before AcceptChanges, which then clears all row states.
                dsPreblock.Merge(dsPreblockChanges, false);
            }
            dsPreblock.AcceptChanges();
        }
        /// <summary>
        /// Saves the working hour dynamic.
        /// </summary>
        /// <param name="dsWorkingHour">The ds working hour.</param>
        /// <param name="acceptChanges">if set to <c>true</c> [accept changes].</param>
        internal void SaveWorkingHourDynamic(DataSet dsWorkingHour, bool acceptChanges)
        {
            DataSet dsWorkingHourChanges = dsWorkingHour.GetChanges();
            if (dsWorkingHourChanges != null)
            {
                OpusGlobal.Instance().SchedulerWebService.SaveWorkPeriodDynamic(dsWorkingHourChanges);
                
                DataTable tableWorkingHour = dsWorkingHour.Tables["WorkPeriod"];
                // The added rows are removed before the merge, so that the rows sent back do not
                // appear beside their unsaved copies.
                foreach (DataRow dr in tableWorkingHour.Select("", "", DataViewRowState.Added))
                    tableWorkingHour.Rows.Remove(dr);

                if (dsWorkingHourChanges != null)
                {
                    dsWorkingHour.Merge(dsWorkingHourChanges, false);
                }
                // Row states are kept unless acceptChanges is true. When there are no changes,
                // nothing is sent and nothing is accepted.
                if (acceptChanges)
                {
                    dsWorkingHour.AcceptChanges();
                }
            }
        }
        /// <summary>
        /// Saves the scheduler settings.
        /// </summary>
        internal void SaveSchedulerSettings()
        {
            OpusGlobal.Instance().Setting.SaveSettingGroup(groupSettings);
            // The settings are read again after saving, so _groupSettings holds what was stored.
            GetSchedulerSettings();
        }
        #endregion dynamic

        /// <summary>
        /// Gets the bookings working hours from DB.
        /// </summary>
        /// <param name="columns">The columns.</param>
        /// <param name="renewData">if set to <c>true</c> [renew data].</param>
        /// <param name="employeeList">The employee list.</param>
        /// <param name="noOfDays">The no of days.</param>
        /// <param name="workWeek">if set to <c>true</c> [work week].</param>
        /// <param name="movePrevious">if set to <c>true</c> [move previous].</param>
        /// <returns>System.Boolean.</returns>
        ///
        internal bool GetBookingsWorkingHoursFromDB(Columns columns, ref bool renewData, string employeeList, int noOfDays, bool workWeek, bool movePrevious)
        {
            int employeeID = ((Employee)OpusGlobal.Instance().ActiveEmployee).ActorID;
            bool dataLoaded = false;
            bool reload = false;
            DateTime endDate = displayToDate;
            int iDaysToFetch = 0;

            // The cache keeps one FetchedDataItem per active employee and records the date range
            // already loaded. It is rebuilt empty on first use or when renewData asks for fresh
            // data, and any later range then counts as not yet loaded.
            if (arrBookingsHash == null || renewData)
            {
                arrBookingsHash = new Hashtable();
            }
            FetchedDataItem fetchedData = null;
            if (this.arrBookingsHash.Contains(employeeID) == true)
            {
                fetchedData = (FetchedDataItem)arrBookingsHash[employeeID];
                dataLoaded = true;
                // When the view starts before the cached range, the cached start moves back. If
                // the view also ends inside the cached range, displayToDate is widened to the
                // cached end, so one reload covers both parts.
                if (displayFromDate < fetchedData.StartDate)
                {
                    reload = true;

                    fetchedData.StartDate = displayFromDate;
                    if (displayToDate >= fetchedData.EndDate)
                    {
                        fetchedData.EndDate = displayToDate;
                        fetchedData.Fetched = DateTime.Now;
                    }
                    else
                    {
                        displayToDate = fetchedData.EndDate;
                    }
                }
                else if (displayToDate > fetchedData.EndDate)
                {
                    reload = true;
                    fetchedData.EndDate = displayToDate;
                    if (displayFromDate <= fetchedData.StartDate)
                    {
                        fetchedData.StartDate = displayFromDate;
                        fetchedData.Fetched = DateTime.Now;
                    }
                    else
                    {
                        DateTime startDate = displayToDate.AddDays(-30);
                        displayFromDate = new DateTime(Math.Max(fetchedData.StartDate.Ticks, startDate.Ticks));
                    }
                }
            }
            if (dataLoaded == false || reload == true)
            {
                // This sets how many days to list after the current view. A work week lists 7 days
                // when 6 or 7 are shown, and 5 otherwise. The day views list 4 days when 1 or 2
                // are shown. Any count above 7 gives 0, so no days are listed and endDate stays at
                // displayToDate.
                if (workWeek)
                {
                    if (noOfDays == 6 || noOfDays == 7)
                    {
                        iDaysToFetch = 7;
                    }
                    else
                    {
                        iDaysToFetch = 5;
                    }
                }
                else
                {
                    iDaysToFetch = noOfDays;
                    switch (noOfDays)
                    {
                        case 1:
                            iDaysToFetch = 4;
                            break;
                        case 2:
                            iDaysToFetch = 4;
                            break;
                        case 3:
                            iDaysToFetch = 3;
                            break;
                        case 4:
                            iDaysToFetch = 4;
                            break;
                        case 5:
                            iDaysToFetch = 5;
                            break;
                        case 6:
                            iDaysToFetch = 6;
                            break;
                        case 7:
                            iDaysToFetch = 7;
                            break;
                        default:
                            iDaysToFetch = 0;
                            break;
                    }
                }
                // The listed days start on the day after the shown range. Moving backwards lists
                // nothing here, so the load ends at the current displayToDate.
                DateTime getFromDate = displayToDate.AddDays(1);
                if (movePrevious)
                {
                    iDaysToFetch = 0;
                }
                // A work week always starts its list on a Monday. This steps back day by day to
                // the Monday on or before getFromDate, so at most 6 steps are taken.
                if (workWeek)
                {
                    bool monday = false;
                    while (monday == false)
                    {
                        if (getFromDate.DayOfWeek == DayOfWeek.Monday)
                        {
                            monday = true;
                        }
                        else
                        {
                            getFromDate = getFromDate.AddDays(-1);
                        }
                    }
                }
                Dates vecDays = new Dates();
                bool workdayFound = false;

                if (workWeek && iDaysToFetch > 0)
                {
                    while (vecDays.Count < iDaysToFetch)
                    {
                        vecDays.Add(new DateToDisplay(new DateTime(getFromDate.Year, getFromDate.Month, getFromDate.Day, 0, 0, 0)));
                        getFromDate = getFromDate.AddDays(1);
                    }
                }
                else if (iDaysToFetch > 0 && drPlanner != null) // != null after update from CallCenter UI
                {
                    // With ShowWhenEmpWorks set, the days come from the work periods returned for
                    // the active employee and the shown resources. A day with several periods is
                    // listed only once, and listing stops when iDaysToFetch is reached.
                    if (drPlanner.ShowWhenEmpWorks)
                    {
                        GetEmployeeWoorkingDays(new DateTime(getFromDate.Year, getFromDate.Month, getFromDate.Day, 0, 0, 0), ((Employee)OpusGlobal.Instance().ActiveEmployee).ActorID, iDaysToFetch);
                        if (dsWorkDay != null)
                        {
                            if (dsWorkDay.Tables.Contains("WorkPeriod"))
                            {
                                foreach (DataRow drWorkPeriod in dsWorkDay.Tables["WorkPeriod"].Rows)
                                {
                                    if (vecDays.Count == 0 & movePrevious)
                                    {
                                        if (getFromDate.Date < ((DateTime) drWorkPeriod["PeriodStart"]).Date)
                                        {
                                            getFromDate = (DateTime)drWorkPeriod["PrePeriodStart"]; 
                                            if (vecDays.GetIndex(new DateToDisplay(new DateTime(getFromDate.Year, getFromDate.Month, getFromDate.Day, 0, 0, 0))) == -1)
                                            {
                                                vecDays.Add(new DateToDisplay(new DateTime(getFromDate.Year, getFromDate.Month, getFromDate.Day, 0, 0, 0)));
                                            }
                                        }
                                    }
                                    if (vecDays.Count < iDaysToFetch)
                                    {
                                        getFromDate = (DateTime) drWorkPeriod["PeriodStart"];
                                        if (vecDays.GetIndex(new DateToDisplay(new DateTime(getFromDate.Year, getFromDate.Month, getFromDate.Day, 0, 0, 0))) == -1)
                                        {
                                            vecDays.Add(new DateToDisplay(new DateTime(getFromDate.Year, getFromDate.Month, getFromDate.Day, 0, 0, 0)));
                                        }
                                    }
                                    workdayFound = true;
                                }
                            }
                        }


                        // This fills any shortfall with days in a row. If no work period was
                        // found, it starts at getFromDate itself. Otherwise it continues from the
                        // last period day that was taken.
                        while (vecDays.Count < iDaysToFetch)
                        {
                            if(!workdayFound)
                            {
                                vecDays.Add(new DateToDisplay(new DateTime(getFromDate.Year, getFromDate.Month, getFromDate.Day, 0, 0, 0)));
                                workdayFound = true;
                            }

                            if(vecDays.Count < iDaysToFetch)
                            {
                                getFromDate = getFromDate.AddDays(1);
                                vecDays.Add(new DateToDisplay(new DateTime(getFromDate.Year, getFromDate.Month, getFromDate.Day, 0, 0, 0)));
                            }
                        }
                    }
                    else
                    {
                        while (vecDays.Count < iDaysToFetch)
                        {
                            if (drPlanner != null)
                            {
                                OpusWeekDay showWeekDay = (OpusWeekDay)drPlanner.ShowWeekDay;

                                // ShowWeekday is a set of weekday flags. A day is listed only when
                                // its flag is set, and None lists every day. The loop moves
                                // forward one day each pass, so it ends only if at least one
                                // weekday flag matches.
                                if (showWeekDay != OpusWeekDay.None)
                                {
                                    OpusWeekDay currentWeekDay = GetWeekDay(getFromDate.DayOfWeek);

                                    if ((showWeekDay & currentWeekDay) == currentWeekDay)
                                    {
                                        vecDays.Add(new DateToDisplay(new DateTime(getFromDate.Year, getFromDate.Month, getFromDate.Day, 0, 0, 0)));
                                    }
                                    else if (vecDays.Count == 0 & movePrevious)
                                    {
                                        while (vecDays.Count < 1)
                                        {
                                            getFromDate = getFromDate.AddDays(-1);
                                            currentWeekDay = GetWeekDay(getFromDate.DayOfWeek);

                                            if ((showWeekDay & currentWeekDay) == currentWeekDay)
                                            {
                                                vecDays.Add(new DateToDisplay(new DateTime(getFromDate.Year, getFromDate.Month, getFromDate.Day, 0, 0, 0)));
                                            }
                                        }
                                    }
                                }
                                else
                                {
                                    vecDays.Add(new DateToDisplay(getFromDate));
                                }
                            }
                            getFromDate = getFromDate.AddDays(1);
                        }
                    }
                }
                // The load range ends at the last listed day. The cache entry takes the same end,
                // so the next call knows these days are already present.
                if (vecDays.Count > 0)
                {
                    endDate = vecDays[vecDays.Count - 1].Date;
                }
                if (fetchedData != null)
                {
                    fetchedData.EndDate = endDate;
                }
            }
            // The first call for an employee registers the range it covers and always counts as a
            // reload.
            if (dataLoaded == false)
            {
                reload = true;
                arrBookingsHash.Add(employeeID, new FetchedDataItem(employeeID, DateTime.Now, displayFromDate, endDate));
            }
            if (reload == true)
            {
                // With the call centre setting CallCenter_AllOrNothing on, bookings, notes, work
                // periods and blocked times are loaded for the resources without an employee
                // filter. Otherwise they are loaded for the active employee and employeeList.
                if (groupSettings[PlannerSettings.CallCenter_AllOrNothing].ValueToBool())
                {
                    #region DynamicDB_CallCenter
                    GetBookingPlannerNoteDynamicCallcenter(displayFromDate, endDate);
                    GetEmployeeWorkingSchemaCallcenter(displayFromDate, endDate, 0);
                    GetPreblockCallcenter(displayFromDate, endDate);
                    #endregion DynamicDB_CallCenter
                }
                else
                {
                    #region DynamicDB
                    GetBookingPlannerNoteDynamic(displayFromDate, endDate, employeeID);
                    GetEmployeeWorkingSchema(displayFromDate, endDate, employeeList, 0);
                    int NotUsed = ((Employee)OpusGlobal.Instance().ActiveEmployee).ActorID;
                    GetPreblock(displayFromDate, endDate, NotUsed);
                    #endregion DynamicDB
                }
            }
            // The return value is true only when data was fetched again. A false result means the
            // cached range already covered the view.
            return reload;
        }
    }
}
