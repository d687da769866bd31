/*
 * Finds free appointment times for recalls and checks whether a given time slot can be booked.
 * SearchFreeBlockWithConditions wraps SearchFreeBlock with a per-day recall cap (CheckMaxRecalls
 * over the shared recalls collection), optional weekday time windows, and a minimum gap to recalls
 * already placed. IsTimeSlotFreeForBooking first loads a dataset through
 * GetDataForSearchFreeBooking, which also stores the search parameters on the instance. It then
 * runs the scheduled-period, booking and preblock checks in that order, each taking and returning
 * the same TimeSlotIsFreeItem. AssignBookingModel caches a booking model and encodes its periods
 * as a string with one symbol per 5 minutes, and RefreshFromDB drops the cached datasets before
 * reloading settings.
 */
using System;
using System.Data;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.Data.Scheduler;
using System.Windows.Forms;
using System.Linq;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler : BaseUI
    {

        /// <summary>
        /// Returns the first acceptable free Booking between searchFromDate and searchToDate, or
        /// null. A returned booking has ID set to minus the number of entries in recalls.
        /// Exceptions from SearchFreeBlock are swallowed and treated as finding no slot.
        /// </summary>
        private Booking SearchFreeBlockWithConditions(Form parentForm, DateTime searchFromDate, DateTime searchToDate, int _duration, string _employee, string _resource, string _strPride, DataSet dsDataForSearchFreeBooking, int _minimumMinutes, int _maxRecalls, int _overrideMaxRecalls, int _countRecalls, DateTime _lastRecallDateSet, TimeSlots _patientRecallDesires, string businesses, string _recallGUID, string _bookingCategoryGUID, bool recallOtherEmployee = false)
        {
            Booking _btsFree = null;
            // A non-zero override replaces the per-day cap, but only the start day is checked
            // here, so at most one day is skipped.
            if (_overrideMaxRecalls != 0)
            {
                if (_lastRecallDateSet > new DateTime(searchFromDate.Year, searchFromDate.Month, searchFromDate.Day))
                {
                    searchFromDate = searchFromDate.Date.AddDays(1);
                }
                else if (_lastRecallDateSet == new DateTime(searchFromDate.Year, searchFromDate.Month, searchFromDate.Day) && _countRecalls >= _overrideMaxRecalls)
                {
                    searchFromDate = searchFromDate.Date.AddDays(1);
                }
            }
            else
            {
                // Without an override, days that already hold _maxRecalls recalls are skipped,
                // stopping at searchToDate.
                while (!CheckMaxRecalls(_maxRecalls, searchFromDate) && DateTime.Compare(searchFromDate, searchToDate) < 0)
                {
                    searchFromDate = searchFromDate.Date.AddDays(1);
                }
            }

            // With desired slots, only those weekday windows are searched, day by day. The
            // wide-range search below is not used.
            if (_patientRecallDesires != null)
            {
                while (DateTime.Compare(searchFromDate, searchToDate) < 0)
                {
                    foreach (TimeSlot ts in _patientRecallDesires)
                    {
                        // The desired slot stores a weekday number in its Day component, compared
                        // with DayOfWeek where Sunday is 0, so a slot whose Date has Day 2 matches
                        // Tuesdays.
                        if ((int)searchFromDate.Date.DayOfWeek == ts.Date.Day)
                        {
                            bool loop = true;
                            // The window uses the current day's date with the desired slot's time
                            // of day. For example, with 08:00 and Duration 120 it runs from 08:00
                            // to 10:00 on that day.
                            DateTime runDate = new DateTime(searchFromDate.Year, searchFromDate.Month, searchFromDate.Day, ts.Date.Hour, ts.Date.Minute, ts.Date.Second);
                            DateTime windowEnd = runDate.AddMinutes(ts.Duration);
                            while (loop)
                            {
                                loop = false;
                                try
                                {
                                    // loop is set again only when a spacing conflict moves
                                    // runDate, so each retry searches from the new start up to the
                                    // same windowEnd.
                                    _btsFree = SearchFreeBlock(parentForm, 1, runDate, windowEnd, _duration, _employee, _resource, 0, true, _strPride, dsDataForSearchFreeBooking, true, businesses, _recallGUID, _bookingCategoryGUID, recallOtherEmployee);
                                }
                                catch
                                {
                                    _btsFree = null;
                                }

                                if (_btsFree != null)
                                {
                                    // Spacing is enforced only when recalls exist and
                                    // _minimumMinutes is positive.
                                    if (recalls.Count > 0 && _minimumMinutes > 0)
                                    {
                                        foreach (TimeSlot recall in recalls)
                                        {
                                            // A candidate is rejected if its start or end falls
                                            // strictly inside an existing recall widened by
                                            // _minimumMinutes on both sides. With a 10:00 recall
                                            // ending 10:30 and a 15-minute margin, the zone runs
                                            // from 9:45 to 10:45, so 9:50 is rejected and 10:45
                                            // passes.
                                            if ((recall.Date.AddMinutes(-1 * _minimumMinutes).Ticks < _btsFree.Date.Ticks && _btsFree.Date.Ticks < recall.EndDate.AddMinutes(_minimumMinutes).Ticks) || (recall.Date.AddMinutes(-1 * _minimumMinutes).Ticks < _btsFree.EndDate.Ticks && _btsFree.EndDate.Ticks < recall.EndDate.AddMinutes(_minimumMinutes).Ticks))
                                            {
                                                // The next try starts at the recall start plus its
                                                // Duration plus the margin, so 10:00 + 30 + 15 gives
                                                // 10:45.
                                                runDate = recall.Date.AddMinutes(recall.Duration + _minimumMinutes);
                                                _btsFree = null;
                                                // If that start is at or past the end time of the
                                                // desired slot, this window is abandoned and
                                                // _btsFree stays null.
                                                if(runDate.TimeOfDay >= ts.EndDate.TimeOfDay)
                                                    break;
                                                loop = true;
                                                break;
                                            }
                                        }
                                    }

                                    if (_btsFree != null)
                                    {
                                        // The negative count of recalls is placed in ID, marking
                                        // the result as an unsaved recall booking.
                                        _btsFree.ID = (-1) * recalls.Count;
                                        return _btsFree;
                                    }
                                }
                            }
                        }
                    }

                    // All desired slots for this day failed, so the search moves to the start of
                    // the next day before the cap rules are applied again.
                    searchFromDate = searchFromDate.Date.AddDays(1);
                    // With an override, a day before the last recall date, or the same day once
                    // _countRecalls reaches the override, skips one more day. continue then
                    // re-checks the loop bound.
                    if (_overrideMaxRecalls != 0)
                    {
                        if (_lastRecallDateSet > new DateTime(searchFromDate.Year, searchFromDate.Month, searchFromDate.Day))
                        {
                            searchFromDate = searchFromDate.Date.AddDays(1);                            
                            continue;
                        }
                        else if (_lastRecallDateSet == new DateTime(searchFromDate.Year, searchFromDate.Month, searchFromDate.Day) && _countRecalls >= _overrideMaxRecalls)
                        {
                            searchFromDate = searchFromDate.Date.AddDays(1);
                            continue;
                        }
                    }
                    else
                    {
                        // This steps from the current time instead of midnight, but searchFromDate
                        // was already set to Date.AddDays(1) above, so it stays at midnight.
                        while(!CheckMaxRecalls(_maxRecalls, searchFromDate) && DateTime.Compare(searchFromDate, searchToDate) < 0)
                        {
                            searchFromDate = searchFromDate.AddDays(1);
                        }
                    }
                }
                // Every path that found an acceptable slot has already returned, so this point is
                // reached with null.
                return _btsFree;
            }
            // Without desired slots, each pass searches the whole remaining range. The loop ends
            // by setting searchFromDate to searchToDate.
            while (DateTime.Compare(searchFromDate, searchToDate) < 0)
            {
                try
                {
                    _btsFree = SearchFreeBlock(parentForm, 1, searchFromDate, searchToDate, _duration, _employee, _resource, 0, true, _strPride, dsDataForSearchFreeBooking, true, businesses, _recallGUID, _bookingCategoryGUID, recallOtherEmployee);
                }
                catch
                {
                    _btsFree = null;
                }

                if (_btsFree == null)
                {
                    // Nothing free in the remaining range, so the loop is forced to end and null
                    // is returned.
                    searchFromDate = searchToDate;
                }

                // The cap is checked only when _maxRecalls is positive.
                if (_btsFree != null && _maxRecalls > 0)
                {
                    if (_overrideMaxRecalls != 0)
                    {
                        if (_lastRecallDateSet > new DateTime(searchFromDate.Year, searchFromDate.Month, searchFromDate.Day))
                        {
                            searchFromDate = searchFromDate.Date.AddDays(1);
                        }
                        else if (_lastRecallDateSet == new DateTime(searchFromDate.Year, searchFromDate.Month, searchFromDate.Day) && _countRecalls >= _overrideMaxRecalls)
                        {
                            searchFromDate = searchFromDate.Date.AddDays(1);
                        }
                    }
                    else
                    {
                        // The cap is checked on the day of the found slot. If that day is full,
                        // the slot is dropped and the search restarts the day after the current
                        // search start, skipping further full days.
                        if (!CheckMaxRecalls(_maxRecalls, _btsFree.Date))
                        {
                            _btsFree = null;
                            searchFromDate = searchFromDate.Date.AddDays(1);
                            while (!CheckMaxRecalls(_maxRecalls, searchFromDate) && DateTime.Compare(searchFromDate, searchToDate) < 0)
                            {
                                searchFromDate = searchFromDate.AddDays(1);
                            }
                        }
                    }
                }

                // Same spacing rule as in the desired-slot branch. On a conflict, the next pass
                // searches from the recall start plus its duration plus the margin.
                if (_btsFree != null && recalls.Count > 0 && _minimumMinutes > 0)
                {
                    foreach (TimeSlot recall in recalls)
                    {
                        if ((recall.Date.AddMinutes(-1 * _minimumMinutes).Ticks < _btsFree.Date.Ticks && _btsFree.Date.Ticks < recall.EndDate.AddMinutes(_minimumMinutes).Ticks) || (recall.Date.AddMinutes(-1 * _minimumMinutes).Ticks < _btsFree.EndDate.Ticks && _btsFree.EndDate.Ticks < recall.EndDate.AddMinutes(_minimumMinutes).Ticks))
                        {
                            searchFromDate = recall.Date.AddMinutes(recall.Duration + _minimumMinutes);
                            _btsFree = null;
                            break;
                        }
                    }
                }

                if (_btsFree != null)
                {
                    // An accepted slot ends the loop, and the override adjustments made above have
                    // no effect in that case.
                    searchFromDate = searchToDate;
                    _btsFree.ID = (-1) * recalls.Count;
                }
            }
            return _btsFree;
        }
        /// <summary>
        /// Returns false once the recalls list holds _maxRecalls or more entries on the same
        /// calendar day as the given date. With a cap of 2 and two recalls that day, it returns
        /// false.
        /// </summary>
        private bool CheckMaxRecalls(int _maxRecalls, DateTime searchFromDate)
        {
            // A cap of zero means no limit, so the recalls list is not read.
            if (_maxRecalls == 0) return true;

            int recalledForTheDay = 0;
            if(recalls != null) foreach(TimeSlot ts in recalls)
            {
                // Only the date part is compared, so the time of searchFromDate does not matter.
                if (ts.Date.Date == searchFromDate.Date)
                {
                    recalledForTheDay++;
                    if (recalledForTheDay >= _maxRecalls)
                        return false;
                }
            }
            return true;
        }

        /// <summary>
        /// Nulls every cached dataset and fetched list so later access must reload them, then
        /// reloads the scheduler settings.
        /// </summary>
        private void RefreshFromDB()
        {
            _dsBookingCategory = null;
            _dsResourceList = null;
            _dsBookingModel = null;
            _dsPreblockModel = null;
            _dsWorkPeriod = null;
            _dsPreblock = null;
            _dsSchedulerBooking = null;
            _dsWorkDay = null;
            _dsWorkPeriod = null;
            _dsPlanner = null;
            _dsSearchAppmt = null;
            _dsPlannerNote = null;
            _fetchedBookings = null;
            _fetchedWorkingHours = null;
            _fetchedPreblocks = null;

            GetSchedulerSettings();
        }

        /// <summary>
        /// Records the range, employee list and resource list on the instance, then loads the
        /// search dataset from the scheduler web service. excludeBookingID is passed through so
        /// that booking can be left out of the data.
        /// </summary>
        public DataSet GetDataForSearchFreeBooking(DateTime from, DateTime to, Int64 excludeBookingID, string EmployeeIDs, string ResourceIDs)
        {
            this.SearchStartDate = from;
            this.SearchEndDate = to;
            this.SearchEmployees = EmployeeIDs;
            this.SearchResources = ResourceIDs;
            // The fetched dataset is also kept in SearchDS, so the last search data stays
            // available on the instance.
            this.SearchDS = OPUS.Global.OpusGlobal.Instance().SchedulerWebService.GetDataForSearchFreeBooking(from, to, excludeBookingID, EmployeeIDs, ResourceIDs);
            return SearchDS;
        }

        /// <summary>
        /// Loads data covering the slot's own time range and runs the full check. For bookings with
        /// several periods, each period that has an employee is also checked against that
        /// employee's own bookings.
        /// </summary>
        public TimeSlotIsFreeItem IsTimeSlotFreeForBooking(TimeSlotIsFreeItem timeslotIsFreeItem, bool searchForward, TimeSlot timeslot, int noEmployee, int noResource, bool fullValidation, bool recall)
        {

            DataSet ds;
            string EmployeeIDs = "";
            if (timeslot is Booking)
            {
                // With several periods, the employee filter is a comma-separated list of every
                // period employee with an ID above zero, for example "12,15".
                if (((Booking)timeslot).Periods.Count > 1)
                {
                    foreach (Period p in ((Booking)timeslot).Periods)
                    {
                        if (p.EmployeeID > 0)
                        {
                            if (EmployeeIDs == "")
                            {
                                EmployeeIDs = p.EmployeeID.ToString();
                            }
                            else
                            {
                                EmployeeIDs = EmployeeIDs + "," + p.EmployeeID.ToString();
                            }
                        }
                    }
                }
                // If no period employee was collected, the responsible employee is used. A slot
                // that is not a Booking keeps an empty employee filter.
                if (EmployeeIDs == "")
                {
                    EmployeeIDs = timeslot.RespEmployeeID.ToString();
                }
            }

            // A resource ID of zero sends an empty resource filter.
            if (timeslot.Resource.ID == 0)
            {
                ds = GetDataForSearchFreeBooking(timeslot.Date, timeslot.EndDate, timeslot.ID, EmployeeIDs, "");
            }
            else
            {
                ds = GetDataForSearchFreeBooking(timeslot.Date, timeslot.EndDate, timeslot.ID, EmployeeIDs, timeslot.Resource.ID.ToString());
            }

            // timeslot.ID is used as the excluded booking, so a booking that is being moved does
            // not collide with itself.
            timeslotIsFreeItem = IsTimeSlotFreeForBooking(timeslotIsFreeItem, searchForward, ds, timeslot, noEmployee, noResource, fullValidation, recall);

            // After the combined check, the employee flags and BookingOK are reset. For
            // multi-period bookings whose resource is not fully booked, these fields therefore
            // reflect only the per-period checks below.
            if (timeslotIsFreeItem.ResourceFullyBooked == false & timeslot is Booking && ((Booking)timeslot).Periods.Count > 1)
            {
                timeslotIsFreeItem.EmployeeFullyBooked = false;
                timeslotIsFreeItem.EmployeeOccupied = false;
                timeslotIsFreeItem.BookingOK = true;
                TimeSlotIsFreeItem tempTimeslotIsFreeItem = new TimeSlotIsFreeItem();
                foreach (Period p in ((Booking)timeslot).Periods)
                {
                    if (p.EmployeeID > 0)
                    {
                        // Each period is given its own start, offset from the parent start by the
                        // RowStart difference in minutes, plus the parent's resource and its own
                        // employee as responsible. This changes the caller's Period objects.
                        p.Date = p.Parent.Date.AddMinutes(p.RowStart - p.Parent.RowStart);
                        p.Resource = timeslot.Resource;
                        p.RespEmployeeID = p.EmployeeID;
                        // Period checks always run forward. The same temporary item is passed
                        // through, so its flags accumulate across periods.
                        tempTimeslotIsFreeItem = IsTimeSlotFreeForBookingBookingCheck(true, tempTimeslotIsFreeItem, p, ds, noEmployee, noResource, recall);
                    }
                    // The first period found fully booked decides the result. The later of the two
                    // suggested search dates is kept as the retry point.
                    if (tempTimeslotIsFreeItem.EmployeeFullyBooked == true)
                    {
                        timeslotIsFreeItem.EmployeeFullyBooked = true;
                        timeslotIsFreeItem.EmployeeOccupied = tempTimeslotIsFreeItem.EmployeeOccupied;
                        timeslotIsFreeItem.BookingOK = tempTimeslotIsFreeItem.BookingOK;
                        if (timeslotIsFreeItem.BookingSearchDate < tempTimeslotIsFreeItem.BookingSearchDate) timeslotIsFreeItem.BookingSearchDate = tempTimeslotIsFreeItem.BookingSearchDate;
                        break;
                    }
                }
            }

            return timeslotIsFreeItem;
        }
        /// <summary>
        /// Runs the three checks in a fixed order on the same item: inside a scheduled work period,
        /// booking capacity, then preblocks. Each check can change the flags set by the earlier
        /// ones.
        /// </summary>
        public UIScheduler.TimeSlotIsFreeItem IsTimeSlotFreeForBooking(UIScheduler.TimeSlotIsFreeItem timeslotIsFreeItem, bool searchForward, DataSet ds, TimeSlot timeslot, int noEmployee, int noResource, bool fullValidation, bool recall)
        {
            timeslotIsFreeItem = IsTimeSlotWithInAScheduledPeriod(searchForward, timeslotIsFreeItem, timeslot, ds);
            timeslotIsFreeItem = IsTimeSlotFreeForBookingBookingCheck(searchForward, timeslotIsFreeItem, timeslot, ds, noEmployee, noResource, recall);
            timeslotIsFreeItem = IsTimeSlotFreeForBookingPreblockCheck(searchForward, timeslotIsFreeItem, timeslot, ds, fullValidation);
            return timeslotIsFreeItem;
        }
        /// <summary>
        /// Counts, for each minute of the day, the load on the responsible employee and on the
        /// slot's resource from overlapping bookings. It compares that load with the capacities
        /// noEmployee and noResource, and sets BookingOK, BookingSearchDate and the occupied or
        /// fully-booked flags.
        /// </summary>
        private UIScheduler.TimeSlotIsFreeItem IsTimeSlotFreeForBookingBookingCheck(bool searchForward, UIScheduler.TimeSlotIsFreeItem tsIsFreeItem, TimeSlot timeslot, DataSet ds, int noEmployee, int noResource, bool recall)
        {
            // A recall check always uses a capacity of one for both the employee and the resource.
            if (recall)
            {
                noResource = 1;
                noEmployee = 1;
            }
            // A backward search reads the inverted period columns instead of the normal ones.
            string tsPeriodStart = "PeriodStart";
            string tsPeriodEnd = "PeriodEnd";
            if (!searchForward)
            {
                tsPeriodStart = "PStartInverted";
                tsPeriodEnd = "PEndInverted";
            }

            tsIsFreeItem.BookingChecked = true;
            // There is one row per minute from 0 to 1440. Column 0 holds the employee load and
            // column 1 holds the resource load.
            short[,] minutes = new short[24 * 60 + 1, 2];

            // An empty or missing Booking table means the slot is free from its own start.
            if (!ds.Tables.Contains("Booking") || ds.Tables["Booking"].Rows.Count == 0)
            {
                tsIsFreeItem.BookingSearchDate = timeslot.Date;
                tsIsFreeItem.BookingOK = true;
                return tsIsFreeItem;
            }
            foreach (DataRow drBooking in ds.Tables["Booking"].Rows)
            {
                // The four cases cover a booking that encloses the slot, lies inside it, overlaps
                // its start, or overlaps its end.
                if ((((DateTime)drBooking[tsPeriodStart] <= timeslot.Date && (DateTime)drBooking[tsPeriodEnd] >= timeslot.EndDate) | ((DateTime)drBooking[tsPeriodStart] >= timeslot.Date && (DateTime)drBooking[tsPeriodEnd] <= timeslot.EndDate) | ((DateTime)drBooking[tsPeriodStart] <= timeslot.Date && (DateTime)drBooking[tsPeriodEnd] > timeslot.Date) | ((DateTime)drBooking[tsPeriodStart] < timeslot.EndDate && (DateTime)drBooking[tsPeriodEnd] >= timeslot.EndDate)))
                {
                    // Only the hour and minute are used, so each booking becomes a minute-of-day
                    // range, such as 09:15 becoming 555.
                    int minFromTime = ((DateTime)drBooking[tsPeriodStart]).Hour * 60 + ((DateTime)drBooking[tsPeriodStart]).Minute;
                    int minToTime = ((DateTime)drBooking[tsPeriodEnd]).Hour * 60 + ((DateTime)drBooking[tsPeriodEnd]).Minute;
                    short setEmployee = 1;
                    short setResource = 1;
                    // An unavailable booking adds a whole capacity per minute instead of 1, so it
                    // fills the employee or the resource on its own. A missing ValidFor counts
                    // against the employee.
                    if (drBooking["IsAvailable"] is DBNull == false && (bool)drBooking["IsAvailable"] == false)
                    {
                        if (drBooking["ValidFor"] is DBNull == false)
                        {

                            // ValidFor values other than resource or employee leave both weights
                            // at 1.
                            primOption valid = (primOption)short.Parse(drBooking["ValidFor"].ToString());
                            switch (valid)
                            {
                                case primOption.resource:
                                    tsIsFreeItem.ResourceOccupied = true;
                                    setResource = (short)noResource;
                                    break;
                                case primOption.employee:
                                    tsIsFreeItem.EmployeeOccupied = true;
                                    setEmployee = (short)noEmployee;
                                    break;
                            }
                        }
                        else
                        {
                            tsIsFreeItem.EmployeeOccupied = true;
                            setEmployee = (short)noEmployee;
                        }
                    }
                    // A booking adds its load only for the slot's responsible employee and the
                    // slot's resource. Rows for other employees or resources add nothing.
                    for (int i = minFromTime; i < minToTime; i++)
                    {
                        if (drBooking["Employee_ID"] is DBNull == false && (int)drBooking["Employee_ID"] == timeslot.RespEmployeeID)
                        {
                            minutes[i, 0] += setEmployee;
                        }
                        if (drBooking["Resource_ID"] is DBNull == false && (int)drBooking["Resource_ID"] == timeslot.Resource.ID)
                        {
                            minutes[i, 1] += setResource;
                        }
                    }
                }
            }

            if (tsIsFreeItem.EmployeeOccupied) tsIsFreeItem.BookingOK = false; // Employee occupied is for ex if intutching booking on emp, emp cant book another booking anyway, but the booking will not be occupied


            // RowStart and RowEnd index the minute array, so they are taken as minute-of-day
            // positions of the slot.
            for (int minRun = timeslot.RowStart; minRun < timeslot.RowEnd; minRun++)
            {
                // A minute is full when its load reaches the capacity. With noEmployee 1, a load
                // of 1 counts as full, and a capacity of 0 makes every minute full.
                if (minutes[minRun, 0] > noEmployee - 1 | minutes[minRun, 1] > noResource - 1)
                {
                    if (minutes[minRun, 0] > noEmployee - 1)
                    {
                        tsIsFreeItem.EmployeeFullyBooked = true;
                    }
                    if (minutes[minRun, 1] > noResource - 1)
                    {
                        tsIsFreeItem.ResourceFullyBooked = true;
                    }


                    // From the first full minute, the scan looks ahead for the first minute where
                    // both the employee and the resource are below capacity.
                    for (int searchRun = minRun; searchRun < timeslot.RowEnd; searchRun++)
                    {
                        if (minutes[searchRun, 0] < noEmployee & minutes[searchRun, 1] < noResource)
                        {
                            // The suggested retry time is offset from the slot start by the same
                            // number of minutes. With RowStart 540 and the first free minute 570,
                            // it is the slot Date plus 30 minutes.
                            tsIsFreeItem.BookingSearchDate = timeslot.Date.AddMinutes(searchRun - timeslot.RowStart);
                            tsIsFreeItem.BookingOK = false;
                            return tsIsFreeItem;
                        }
                    }
                    // If no free minute exists before RowEnd, the search suggests retrying from
                    // the slot's end.
                    tsIsFreeItem.BookingSearchDate = timeslot.EndDate;
                    tsIsFreeItem.BookingOK = false;
                    return tsIsFreeItem;
                }
            }
            tsIsFreeItem.BookingSearchDate = timeslot.Date;
            tsIsFreeItem.BookingOK = true;
            return tsIsFreeItem;
        }

        /// <summary>
        /// Loads the booking model only when bookingModelId differs from oldBookingModel, reusing
        /// _dsBookingModel otherwise. It returns the first model row through recallBookingModel.
        /// </summary>
        private static void AssignBookingModel(ref DataSet _dsBookingModel, ref int oldBookingModel, DataRowView drP, ref string _strPride, ref DataRow recallBookingModel, int bookingModelId)
        {
            // Both the cached dataset and the last loaded ID are updated through ref, so repeated
            // calls with the same ID make no service call.
            if (oldBookingModel != bookingModelId)
            {
                _dsBookingModel = OPUS.Global.OpusGlobal.Instance().SchedulerWebService.GetBookingModelDynamicByID(BookingModelDataSelection.BookingModelWithModelPeriodsOnly, bookingModelId);
                oldBookingModel = bookingModelId;
            }
            // When nothing is loaded, recallBookingModel and _strPride are left unchanged.
            if (_dsBookingModel != null && _dsBookingModel.Tables["BookingModel"].Rows.Count > 0)
            {
                recallBookingModel = _dsBookingModel.Tables["BookingModel"].Rows[0];
                foreach (DataRow dr in recallBookingModel.GetChildRows("Period"))
                {
                    string _pride = "";
                    // Each Pride value maps to one symbol. Values without a case add nothing to
                    // the string.
                    switch ((ePride)Convert.ToInt32(dr["Pride"]))
                    {
                        case ePride.Dentist: _pride = "/"; break;
                        case ePride.Free1: _pride = "."; break;
                        case ePride.Free2: _pride = "+"; break;
                        case ePride.Provider1: _pride = "*"; break;
                        case ePride.Provider2: _pride = "?"; break;
                    }
                    // One symbol is added per started 5 minutes, so 12 minutes gives three symbols
                    // (12, 7, 2). Symbols are appended to the existing _strPride, which is not
                    // cleared first.
                    for (int i = (int)dr["PeriodDuration"]; i > 0; i = i - 5)
                    {
                        _strPride = _strPride + _pride;
                    }
                }
            }
        }
    }


}
