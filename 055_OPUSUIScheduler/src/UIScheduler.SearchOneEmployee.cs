/*
 * Finds a free start time for one employee's booking by painting each day as a 1,440-minute grid,
 * scanning it forward or backward, and stepping day by day through a search window. The window is
 * pushed out by a month at a time until a limit is reached. Bookings come from the DataSet tables
 * WorkPeriod and Booking and from the recalls collection, and each candidate minute is then
 * checked against every requested resource. Further helpers test a start time against a patient's
 * weekday recall slots, a per-day cap on blocked recall dates, an employee's free slots for a
 * split "pride" pattern, and a bit in an age mask.
 */
using System;
using System.Collections;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using log4net;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.Main;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler : BaseUI
	{
        /// <summary>
        /// Returns the first fitting booking in the search direction, or null when nothing fits.
        /// Its Date is the chosen start and its Caption reads "HH:mm - HH:mm". Data flows from ds
        /// (loaded on demand) into two TimeSlots lists, then into a per-day minute grid, then
        /// through the resource checks. A resource match jumps straight to ArrItems, skipping the
        /// cursor reset. searchForward 0 means backward and any other value means forward. When
        /// pride is non-empty it replaces duration in the grid checks, with one 5-minute block per
        /// character.
        /// </summary>
        internal Booking SearchFreeBlockOneEmployee(System.Windows.Forms.Form parentForm, byte searchForward, DateTime startSearch, DateTime endSearch, int duration, string emp,string employees, string searchResources, int loopCounter, 
            bool recall, string pride, System.Data.DataSet ds, bool silent, string businesses, string _recallGUID, string _bookingCategoryGUID, bool recallOtherEmployee = false)
        {
            // forward drives the initial search point, the grid cut-offs, the scan order, the day
            // step and how the window is widened.
            bool forward = true;
            // checkingRecall is the negation of recall, so only a non-recall search widens the
            // window after an unsuccessful pass.
            bool checkingRecall = !recall;
            // _startSearch and _endSearch are working copies that move when the window is widened.
            // startSearch and endSearch keep the caller's times, which are still used for the
            // minute cut-offs.
            DateTime _startSearch = startSearch;
            DateTime _endSearch = endSearch;
            if (searchForward == 0)
            {
                forward = false;
            }

            Booking curBooking = null;

            // Forward searches start on the first day of the window and backward searches start on
            // the last day.
            DateTime searchPoint = new DateTime();
            if (forward)
            {
                searchPoint = startSearch;
            }
            else
            {
                searchPoint = endSearch;
            }

            // The booking is created at the search point's hour and minute, so on the first day
            // its RowStart marks where the grid is cut off. emp must parse as an int here,
            // although it is compared as a trimmed string further down.
            curBooking = CreateSearchBooking(searchPoint, searchPoint.Hour, searchPoint.Minute, duration, Int32.Parse(emp), 0, null);

            // The recall and category GUIDs are copied only for recall searches, so they travel
            // with the returned booking.
            if (recall)
            {
                curBooking.Recall_GUID = _recallGUID;
                curBooking.BookingCategoryGUID = _bookingCategoryGUID;
            }

            // Each comma-separated entry is later passed to int.Parse. A non-numeric or empty
            // entry therefore throws once the first free minute is reached.
            string[] arrResources = searchResources.Split(char.Parse(","));
            bool foundPosition = false;
            DateTime curBookingEndDate = curBooking.EndDate;

            // The outer loop runs one pass over the current window per iteration. It exits on a
            // recall search, on a widened window past its limit, or through the goto when a slot
            // is found.
            while (true)
            {
                // A DataSet supplied by the caller is used for the first pass. Later passes get
                // the one loaded while widening, so this load only happens when the caller passed
                // null.
                if (ds == null)
                {
                    ds = GetDataForSearchFreeBooking(_startSearch, _endSearch, -1, employees, searchResources);
                }

                TimeSlots tsEmployee = new TimeSlots();
                TimeSlots tsEmployeePeriods = new TimeSlots();

                // The working-hour list is rebuilt from the data on every pass, because widening
                // replaces ds.
                foreach (DataRow r in ds.Tables["WorkPeriod"].Rows)
                {
                    // BUSINESS trifft es nicht!!!, manchmal kommt eine ID.1111 manchmal ein Text rein (Zimmer 15)
                    if (businesses != "") {
                        // businesses is matched by substring, so a Business_ID is accepted if its
                        // text appears anywhere in the string. A recall that allows another
                        // employee takes every work period regardless of business.
                        if (businesses.Contains(r["Business_ID"].ToString()) || (recall && recallOtherEmployee))  
                        { 
                            DateTime workPeriodPeriodStart = ((DateTime)r["PeriodStart"]);
                            Resource rs = new Resource((int)r["Resource_ID"], "", "", "", "");
                            // Only the resource, ids, AcceptRecall flag, start and duration matter
                            // to the grid below. The colours and the timestamp given to the
                            // constructor are fillers.
                            tsEmployee.Add(new WorkingHour(rs, (int)r["WorkPeriodID"], (int)r["Employee_ID"],
                                                           System.DateTime.Now, (bool)r["AcceptRecall"], false, 0, 0,
                                                           eWorkingHourStatus.Normal,
                                                           (int)workPeriodPeriodStart.DayOfWeek, workPeriodPeriodStart,
                                                           (int)r["Duration"], Color.White, Color.White,
                                                           r["Employee_ID"].ToString(), ""));
                        }
                    }
                    else {
                        DateTime workPeriodPeriodStart = ((DateTime)r["PeriodStart"]);
                        Resource rs = new Resource((int)r["Resource_ID"], "", "", "", "");
                        tsEmployee.Add(new WorkingHour(rs, (int)r["WorkPeriodID"], (int)r["Employee_ID"],
                                                       System.DateTime.Now, (bool)r["AcceptRecall"], false, 0, 0,
                                                       eWorkingHourStatus.Normal,
                                                       (int)workPeriodPeriodStart.DayOfWeek, workPeriodPeriodStart,
                                                       (int)r["Duration"], Color.White, Color.White,
                                                       r["Employee_ID"].ToString(), ""));
                    }


                }

                // Every booking row is turned into a Booking with its start and duration, so its
                // RowStart and RowEnd can blank out grid minutes. Resource_ID is optional per row.
                foreach (DataRow r in ds.Tables["Booking"].Rows)
                {
                    DateTime bookingStart = ((DateTime)r["PeriodStart"]);
                    Booking b = new Booking((byte[])r["TS_Booking"], new OPUS.Data.Main.Patient(),
                                            (int)r["PeriodID"], 0, 0, bookingStart.Hour,
                                            bookingStart.Minute, (int)r["PeriodDuration"],
                                            "", "", "", "", Color.White, true, r["Employee_ID"].ToString());
                    b.Date = bookingStart;
                    // An empty Resource_ID, as a DBNull converted to string would give, leaves the
                    // booking without a resource.
                    if (r["Resource_ID"].ToString() != "")
                    {
                        b.Resource = new Resource(Int32.Parse(r["Resource_ID"].ToString()), "", "", "", "");
                    }
                    tsEmployeePeriods.Add(b);
                }

                // Each iteration of this loop handles one calendar day, the one curBooking.Date
                // currently falls on. The first day is always scanned, even if the while condition
                // would already be false.
                do
                {
                    // Each cell is one minute of the day, so index 540 is 09:00. Cells start false
                    // and only working time of this employee becomes true, after which bookings
                    // and cut-offs clear them again.
                    bool[] itemFree = new bool[1440];

                    // Installing all free cells for the item with the id "emp" to actual day.
                    foreach (WorkingHour workTime in tsEmployee)
                    {
                        // Working hours of other employees in the data are ignored, because ds may
                        // hold several employees.
                        if (emp.Trim() == workTime.EmployeeNo.Trim())
                        {
                            if (workTime.Date.Date == curBooking.Date.Date)
                            {
                                // A recall search only opens work periods flagged AcceptRecall. A
                                // normal search opens every work period of the day.
                                if (!recall ||
                                    workTime.AcceptRecall)
                                {
                                    for (int i = workTime.RowStart; i < workTime.RowEnd; i++)
                                    {
                                        itemFree[i] = true;
                                    }
                                }
                            }
                        }
                    }

                    // Set the cells red that are already bookes
                    foreach (Booking booked in tsEmployeePeriods)
                    {
                        // The employee's existing bookings on this day close their minutes, and
                        // this overrides the working time set above.
                        if (emp.Trim() == booked.EmployeeNo.Trim())
                        {
                            if (booked.Date.Date == curBooking.Date.Date)
                            {
                                for (int i = booked.RowStart; i < booked.RowEnd; i++)
                                {
                                    itemFree[i] = false;
                                }
                            }
                        }
                    }

                    // Set the cells red that are already booked in the recall list
                    if (recalls.Count > 0)
                    {
                        // Recalls are treated as Bookings and all their Periods are checked, so a
                        // pending recall of this employee blocks the grid like a saved booking.
                        foreach (TimeSlot ts in recalls)
                        {
                            if (ts.Date.Date == curBooking.Date.Date)
                            {
                                foreach (Period p in ((Booking) ts).Periods)
                                {
                                    if (emp.Trim() == p.EmployeeID.ToString().Trim())
                                    {
                                        for (int i = p.RowStart; i < p.RowEnd; i++)
                                        {
                                            itemFree[i] = false;
                                        }
                                    }
                                }
                            }
                        }
                    }

                    // Set the cells red that are befor the startTime or after the endTime
                    if (forward)
                    {
                        // Forward, nothing before the booking's current start minute may be
                        // chosen. On the first day that is the search start, and after a day step
                        // it is midnight, which clears nothing.
                        for (int i = 0; i < curBooking.RowStart; i++)
                        {
                            itemFree[i] = false;
                        }
                    }
                    else
                    {
                        // Backward, minutes from the booking's start onward are closed. A RowStart
                        // of 0, as after the day step resets to midnight, leaves the whole day
                        // open.
                        if (curBooking.RowStart != 0)
                        {
                            for (int i = 1439; i >= curBooking.RowStart; i--)
                            {
                                itemFree[i] = false;
                            }
                        }
                    }

                    // The cut-off minute comes from the original startSearch, while the day comes
                    // from _startSearch, which moves when the window is widened. For example, a
                    // start of 10:30 closes cells 0 to 629.
                    if (_startSearch.Date == curBooking.Date.Date)
                    {
                        for (int i = 0;
                             i < (startSearch.Minute + (60*startSearch.Hour)); i++)
                        {
                            itemFree[i] = false;
                        }
                    }

                    // On the last day of the window, cells from the end time onward are closed. An
                    // end of 17:00 closes 1020 to 1439, and an end at midnight closes the whole
                    // day.
                    if (_endSearch.Date == curBooking.Date.Date)
                    {
                        for (int i = 1439;
                             i >=
                             (endSearch.Minute + (60*endSearch.Hour)); i--)
                        {
                            itemFree[i] = false;
                        }
                    }
                    // The forward scan takes the earliest minute whose pattern or duration fits
                    // and whose resources are free. Later minutes of the same day are only tried
                    // if every resource fails.
                    if (forward) // vorwärts
                    {
                        for (int i = 0; i < 1440; i++)
                        {
                            if (itemFree[i])
                            {
                                bool itemOK = true;

                                // In pride, each character stands for a 5-minute block and '/'
                                // marks a block that must be free. The candidate minute i is
                                // aligned to the first '/'. With pride "-//-/" and i = 600, the
                                // window starts at 595 and cells 600-609 and 615-619 must be free.
                                string pri = pride;
                                if (pri.Length > 0)
                                {
                                    // If aligning to the first '/' would put the window start
                                    // before the booking's own start minute, the offset is dropped
                                    // and the window starts at i. A pride with no '/' checks no
                                    // block, so itemOK stays true.
                                    int thisSlotNeverusedTime = pri.IndexOf("/");
                                    if ((i - (thisSlotNeverusedTime * 5)) < curBooking.Date.Minute + (60 * curBooking.Date.Hour)) {
                                        thisSlotNeverusedTime = 0;
                                    }
                                    char[] dasPrideFenster = pri.ToCharArray();
                                    // Any needed cell past 1439 makes the candidate fail, because
                                    // a pattern may not run into the next day.
                                    for (int t1 = 0; t1 < pri.Length; t1++) {
                                        if (dasPrideFenster[t1].ToString() == "/") {
                                            for (int t2 = 0; t2 < 5; t2++) {
                                                if ((i - (thisSlotNeverusedTime * 5) + (t1 * 5) + t2) < 1440) {
                                                    if (!itemFree[i - (thisSlotNeverusedTime * 5) + (t1 * 5) + t2]) {
                                                        itemOK = false;
                                                    }
                                                }
                                                else {
                                                    itemOK = false; // no TimeSlots left.                        
                                                }
                                            }
                                        }
                                    }
                                }
                                else {
                                    // Without a pattern, every minute from i to i + duration - 1
                                    // must be open. A 30-minute booking at 1420 fails because it
                                    // reaches 1449.
                                    for (int j = i; j < (i + duration); j++) 
                                    {
                                        if (j < 1440)
                                        {
                                            if (!itemFree[j])
                                            {
                                                itemOK = false;
                                            }
                                        }
                                        else
                                        {
                                            itemOK = false; // no TimeSlots left.                        
                                        }
                                    }
                                }

                                if (itemOK)
                                {
                                    // The same alignment as the check is applied to the stored
                                    // start. Here, though, the fallback to offset 0 compares
                                    // against the original startSearch time instead of the
                                    // booking's start minute.
                                    if (pride.Length > 0)
                                    {
                                        int isp = pride.IndexOf("/");
                                        if ((i - (isp * 5)) < startSearch.Minute + (startSearch.Hour * 60)) {
                                            isp = 0;
                                        }

                                        curBooking.Date = new DateTime(curBooking.Date.Year, curBooking.Date.Month, curBooking.Date.Day, (i - (isp * 5)) / 60, (i - (isp * 5)) % 60, 0);
                                    }
                                    else {
                                        curBooking.Date = new DateTime(curBooking.Date.Year, curBooking.Date.Month, curBooking.Date.Day, i / 60, i % 60, 0);
                                    }
                                    // Resources are tried in the order given. The first one that
                                    // passes all checks wins and becomes the booking's Resource.
                                    foreach (string bookingItemID in arrResources)
                                    {
                                        TimeSlotIsFreeItem freeItem = new TimeSlotIsFreeItem();
                                        freeItem.TimeSlotOK = true;
                                        freeItem.TimeSlotSearchDate = curBooking.Date;

                                        curBooking.Resource = new Resource(int.Parse(bookingItemID), "", "", "", "");
                                        // Both helper checks receive freeItem and return it. Their
                                        // verdict is kept in TimeSlotOK, which the overlap test
                                        // below can only turn from true to false.
                                        freeItem = IsTimeSlotWithInAScheduledPeriod(forward, freeItem, curBooking, ds, recall);
                                        freeItem = IsTimeSlotFreeForBookingPreblockCheck(forward, freeItem, curBooking, ds, true);
                                        // Bookings of any employee on this resource count here,
                                        // unlike the grid, which only held this employee's
                                        // bookings.
                                        foreach (DataRow r in ds.Tables["Booking"].Rows) {
                                            if (r["Resource_ID"].ToString() == bookingItemID.Trim()) {
                                                // Each of the four terms detects an overlap: the row
                                                // covers the booking, lies inside it, runs across
                                                // its start, or runs across its end. A row ending
                                                // exactly at the booking's start does not count,
                                                // because the third term needs PeriodEnd > Date.
                                                if ((((DateTime)r["PeriodStart"] <= curBooking.Date) && ((DateTime)r["PeriodEnd"] >= curBooking.EndDate)) ||
                                                    (((DateTime)r["PeriodStart"] >= curBooking.Date) && ((DateTime)r["PeriodEnd"] <= curBooking.EndDate)) ||
                                                    (((DateTime)r["PeriodStart"] <= curBooking.Date) && ((DateTime)r["PeriodEnd"] > curBooking.Date)) ||
                                                    (((DateTime)r["PeriodStart"] < curBooking.EndDate) && ((DateTime)r["PeriodEnd"] >= curBooking.EndDate))) 
                                                {
                                                    freeItem.TimeSlotOK = false;
                                                }
                                            }
                                        }
                                        if (freeItem.TimeSlotOK)
                                        {
                                            foundPosition = true;
                                            // The goto leaves all loops at once, keeping
                                            // curBooking with the date and resource just checked.
                                            goto ArrItems;
                                        }
                                    }
                                }
                            }
                        }
                    }
                    else // rückwärts
                    {
                        // The backward scan starts at the latest start whose duration still fits
                        // in the day. With duration 30 that is 1410, or 23:30, and the scan moves
                        // one minute earlier at a time.
                        for (int i = 1440 - duration; i >= 0; i--)
                        {
                            if (itemFree[i])
                            {
                                bool itemOK = true;

                                // On the last day of the window the booking must end by the end
                                // time, unless that time is midnight. With an end of 17:00 and
                                // duration 30, starts after 16:30 are rejected.
                                if (curBooking.Date.Date == _endSearch.Date)
                                {
                                    if (_endSearch.Minute + (_endSearch.Hour*60) != 0) {
                                        if (i + duration > _endSearch.Minute + (_endSearch.Hour * 60))
                                            itemOK = false;
                                    }
                                }

                                if (pride.Length > 0)
                                {
                                    int tpc = pride.IndexOf("/");
                                    char[] dasPrideFenster = pride.ToCharArray();
                                    // The pattern offset is forced to 0 backward, so the pattern
                                    // always starts at i. The "/" index computed above is not
                                    // used.
                                    tpc = 0;
                                    for (int i1 = 0; i1 < pride.Length; i1++) {
                                        if (dasPrideFenster[i1].ToString() == "/") {
                                            for (int i2 = 0; i2 < 5; i2++) {
                                                if ((i - (tpc * 5) + (i1 * 5) + i2) < 1440) {
                                                    if (!itemFree[i - (tpc * 5) + (i1 * 5) + i2]) {
                                                        itemOK = false;
                                                    }
                                                }
                                                else {
                                                    itemOK = false; // no TimeSlots left.                        
                                                }
                                            }
                                        }
                                    }

                                }
                                else 
                                {
                                    for (int j = i; j < (i + duration); j++)
                                    {
                                        if (j < 1440) {
                                            if (!itemFree[j]) {
                                                itemOK = false;
                                            }
                                        }
                                        else {
                                            itemOK = false; // no TimeSlots left.
                                        }
                                    }
                                }

                                if (itemOK)
                                {
                                    // Backward, the stored start is i itself, matching the
                                    // unshifted pattern check.
                                    curBooking.Date = new DateTime(curBooking.Date.Year, curBooking.Date.Month, curBooking.Date.Day, i / 60, i % 60, 0);
                                    foreach (string bookingItemID in arrResources)
                                    {

                                        TimeSlotIsFreeItem freeItem = new TimeSlotIsFreeItem();
                                        freeItem.TimeSlotOK = true;
                                        freeItem.TimeSlotSearchDate = curBooking.Date;

                                        curBooking.Resource = new Resource(int.Parse(bookingItemID), "", "", "", "");

                                        // Both helper checks are called with true as the direction
                                        // argument here. The preblock check also gets false as its
                                        // last argument, where the forward branch passes true.
                                        freeItem = IsTimeSlotWithInAScheduledPeriod(true, freeItem, curBooking, ds, recall);
                                        freeItem = IsTimeSlotFreeForBookingPreblockCheck(true, freeItem, curBooking, ds, false);

                                        // This is the same four-way overlap test as in the forward
                                        // branch, against all bookings on the resource.
                                        foreach (DataRow r in ds.Tables["Booking"].Rows)
                                        {
                                            if (r["Resource_ID"].ToString() == bookingItemID.Trim()) {
                                                if ((((DateTime)r["PeriodStart"] <= curBooking.Date) && ((DateTime)r["PeriodEnd"] >= curBooking.EndDate)) ||
                                                    (((DateTime)r["PeriodStart"] >= curBooking.Date) && ((DateTime)r["PeriodEnd"] <= curBooking.EndDate)) ||
                                                    (((DateTime)r["PeriodStart"] <= curBooking.Date) && ((DateTime)r["PeriodEnd"] > curBooking.Date)) ||
                                                    (((DateTime)r["PeriodStart"] < curBooking.EndDate) && ((DateTime)r["PeriodEnd"] >= curBooking.EndDate))) {

                                                    freeItem.TimeSlotOK = false;
                                                }
                                            }
                                        }
                                        if (freeItem.TimeSlotOK) {
                                            foundPosition = true;
                                            goto ArrItems;
                                        }
                                    }
                                }
                            }
                        }
                    }

                    // After an unsuccessful day the date moves one day in the search direction and
                    // is reset to midnight. On the next day, RowStart 0 then leaves the start
                    // cut-offs above inactive.
                    if (forward)
                    {
                        curBooking.Date = curBooking.Date.AddDays(1);
                    }
                    else
                    {
                        curBooking.Date = curBooking.Date.AddDays(-1);
                    }
                    // The day loop continues only while the date is strictly inside the window.
                    // Forward from a Monday to a Wednesday at 00:00 scans Monday and Tuesday, and
                    // stops when Wednesday 00:00 is not earlier than the end.
                    curBooking.Date = new DateTime(curBooking.Date.Year, curBooking.Date.Month, curBooking.Date.Day, 0, 0, 0);
                } while (curBooking.Date < _endSearch && curBooking.Date > _startSearch);

                // foundPosition is only set just before the goto, so this break is reached when
                // recall is true. A recall search therefore gets a single pass over the window.
                if (foundPosition || !checkingRecall)
                {
                    break;
                }
                else
                { // Zeitraum wird für diesen Fall vergrössert
                    // Forward, the next window runs from the old end's date to one month after the
                    // old end. For an end at 00:00 on the 10th, that is the 10th to the 10th of
                    // the next month. The data is reloaded for it.
                    if (forward)
                    {
                        _startSearch = _endSearch.Date;
                        _endSearch = _endSearch.AddMonths(1);
                        ds = GetDataForSearchFreeBooking(_startSearch, _endSearch, -1, employees, searchResources);
                    }
                    else 
                    {
                        // Backward, the next window ends one day after the old start's date and
                        // begins one month before the old start. This overlaps the day just
                        // scanned.
                        _endSearch = _startSearch.Date.AddDays(1);
                        _startSearch = _startSearch.AddMonths(-1);
                        ds = GetDataForSearchFreeBooking(_startSearch, _endSearch, -1, employees, searchResources);
                    }
                    // Widening continues while a forward window ends less than two years from now,
                    // or a backward window ends more than one year ago. Otherwise the search gives
                    // up.
                    if (_endSearch < DateTime.Now.AddYears(2) && forward == true || _endSearch > DateTime.Now.AddYears(-1) && forward == false)
                    {
                    }
                    else 
                    {
                        break;
                    }
                }
            }

            // This line is reached only when no slot was found, because a successful match jumps
            // past it to ArrItems.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default;

        // foundPosition is true here only when arriving by the goto.
        ArrItems:
            if (foundPosition)
            {
                // The format "0#" pads to two digits, so a 9:05 start with 30 minutes gives "09:05
                // - 09:35".
                curBooking.Caption = curBooking.StartHour.ToString("0#") + ":" + curBooking.StartMinute.ToString("0#") +
                                      " - " +
                                      curBooking.EndDate.Hour.ToString("0#") + ":" + curBooking.EndDate.Minute.ToString("0#");
            }
            else
            {
                // When nothing was found, callers get null instead of a booking.
                return null;
            }

            return curBooking;

        }

        /// <summary>
        /// Maps .NET's DayOfWeek, where Sunday is 0, to a Monday-first numbering from 1 to 7, with
        /// Sunday as 7. This matches the DayIndex values that CheckPatientRecallDesires compares
        /// against.
        /// </summary>
        private int GetDayOfWeek(DateTime date)
        {
            switch (date.DayOfWeek)
            {
                case DayOfWeek.Monday:
                    {
                        return 1;
                    }
                case DayOfWeek.Tuesday:
                    {
                        return 2;
                    }
                case DayOfWeek.Wednesday:
                    {
                        return 3;
                    }
                case DayOfWeek.Thursday:
                    {
                        return 4;
                    }
                case DayOfWeek.Friday:
                    {
                        return 5;
                    }
                case DayOfWeek.Saturday:
                    {
                        return 6;
                    }
                case DayOfWeek.Sunday:
                    {
                        return 7;
                    }
                // No defined DayOfWeek value reaches the default case, which returns Monday's 1.
                default:
                    {
                        return 1;
                    }
            }
        }

        /// <summary>
        /// Check if timeslot is within the PatientRecallDesires
        /// </summary>
        private void CheckPatientRecallDesires(ref bool _foundPosition, DateTime startDate, DateTime endDate, TimeSlots tsPatients)
        {
            // A null list leaves _foundPosition as the caller set it. An empty list sets it false,
            // because done stays false.
            if (tsPatients != null)
            {
                bool done = false;
                // The loop stops at the first free slot that contains the span, so the order of
                // tsPatients does not change the result.
                for (int i = 0; !done && i < tsPatients.Count; i++)
                {
                    FreeSlot fs = (FreeSlot)tsPatients[i];

                    // Only the start's weekday is checked. For example, a slot with DayIndex 2
                    // from 08:00 to 12:00 accepts a Tuesday from 09:00 to 09:30 and rejects one
                    // from 11:45 to 12:15.
                    if (GetDayOfWeek(startDate) == fs.DayIndex) // Completly -> it can be done that we search from one day to another! so we need to check the day to!
                    {
                        // The times are compared as minutes since midnight, so 09:00 is 540 and
                        // must be at least the slot's start minutes.
                        if (startDate.TimeOfDay.TotalMinutes >= fs.StartTime.ToMinutes)
                        {
                            if (endDate.TimeOfDay.TotalMinutes <= fs.EndTime.ToMinutes)
                            {
                                done = true;
                            }
                        }
                    }
                }
                // The ref flag is overwritten with the result whenever a list was given.
                _foundPosition = done;
            }
        }
        /// <summary>
        /// Sets _foundPosition to whether the start day still has room under a cap of max blocked
        /// recall dates. startDate is not changed despite being passed by ref.
        /// </summary>
        private void CheckIfProviderIsBlockedForRecallThisDay(byte searchForward, ref DateTime startDate, DateTime freeBlockEndDate, ref bool _foundPosition, System.Data.DataSet dsSearch, int max)
        {
            // A max of 0 means no cap, so every day is allowed.
            if (max != 0) // 0 means no limit
            {
                // Rows of BlockedRecallDates whose TheDate equals the start day, written as
                // year/MM/dd, are counted. With max 3, two matching rows allow the day and three
                // reject it.
                if (dsSearch.Tables["BlockedRecallDates"].Select("TheDate = '" + startDate.Year + "/" + startDate.Month.ToString("00") + "/" + startDate.Day.ToString("00") + "'").Length >= max)
                {
                    _foundPosition = false;
                }
                else
                {
                    _foundPosition = true;
                }
            }
            else // unlimited bookings per day
            {
                _foundPosition = true;
            }
        }
        /// <summary>
        /// Searches from startDate for a start at which every piece of the pride pattern, or the
        /// whole duration, fits inside one of the employee's free slots. It moves startDate in
        /// steps of browseMinutes. On success startDate holds the start and _foundPosition is true.
        /// An early return sets it false and moves startDate to a slot edge so the caller can
        /// resume.
        /// </summary>
        private void CheckIfProviderIsAvailable(byte searchForward, ref DateTime startDate, int duration, DateTime freeBlockEndDate,
            string pride, ref bool _foundPosition, TimeSlots tsEmployee, int browseMinutes)
        {
             DateTime toDate = startDate.AddMinutes(duration);

             bool done = false;
            ArrayList timepSlots = new ArrayList();

            // Here each pride character is 10 minutes. A run of '/' becomes a piece stored as
            // {offset from start, length, matched start}. For "-//-/" the pieces are {10, 20} and
            // {40, 10}.
            if (pride.Length != 0)
            {
                int counter = 0;
                int addMin = 0;
                int vorMin = 0;
                // addMin tracks the offset of the current character and vorMin the length of the
                // open '/' run. The run is closed at the next non-'/' character or after the loop.
                for (counter = 0; counter < pride.Length; counter++)
                {
                    if (pride.Substring(counter, 1) == "/")
                    {
                        vorMin = vorMin + 10;
                    }
                    else
                    {
                        if (vorMin != 0)
                        {
                            object[,] ePride = { { addMin, vorMin, null } };
                            timepSlots.Add(ePride);
                            addMin = addMin + vorMin;
                        }
                        addMin = addMin + 10;
                        vorMin = 0;
                    }
                }
                // A trailing run of '/' has no closing character, so it is added here.
                if (vorMin != 0)
                {
                    object[,] ePride = { { addMin, vorMin, null } };
                    timepSlots.Add(ePride);
                }
            }
            else
            {
                // Without a pattern the whole duration is one piece at offset 0.
                object[,] ePride = { { 0, duration, null } };
                timepSlots.Add(ePride);
            }
            // A pattern with no '/' produces no pieces and is accepted at once.
            if (timepSlots.Count != 0)
            {
                // freeBlockEndDate is an upper limit when searching forward (searchForward 1) and
                // a lower limit for any other value.
                if (searchForward == 1) // vorwärts
                {
                    // Each iteration tests the current startDate against the free slots in list
                    // order. It then keeps the start or moves it later by browseMinutes. For
                    // example, 08:00 with a 15-minute step tries 08:15 next.
                    while (!done && System.DateTime.Compare(startDate, freeBlockEndDate) < 0)
                    {
                        for (int j = 0; !done && j < tsEmployee.Count; j++)
                        {
                            FreeSlot fs = (FreeSlot)tsEmployee[j];

                            // A free slot that begins after the limit ends the search. startDate
                            // is moved to browseMinutes before that slot.
                            if (System.DateTime.Compare(fs.Date, freeBlockEndDate) > 0)
                            {
                                startDate = fs.Date.AddMinutes(-browseMinutes);
                                _foundPosition = false;
                                return;
                            }

                            // Only unmatched pieces are tested. Because any miss clears every
                            // match and moves on to the next slot, all pieces must fit in the same
                            // free slot.
                            for (int i = 0; i < timepSlots.Count; i++)
                            {
                                object[,] pslot = (object[,])timepSlots[i];
                                if (pslot[0, 2] == null)
                                {

                                    DateTime pSlotStart = startDate.AddMinutes((int)pslot[0, 0]);
                                    DateTime pSlotEnd = pSlotStart.AddMinutes((int)pslot[0, 1]);
                                    TimeSpan hasDays = fs.EndDate.Subtract(fs.Date);

                                    // A piece fits when it starts no earlier than the slot's start
                                    // and ends no later than its end. The slot is compared with
                                    // full DateTime values, so the date counts as well.
                                    if (System.DateTime.Compare(pSlotStart, fs.Date) >= 0 && System.DateTime.Compare(pSlotEnd, fs.EndDate) <= 0)
                                    {
                                        done = true;
                                        pslot[0, 2] = pSlotStart;
                                    }
                                    else
                                    {
                                        // If the slot is long enough for the duration (by time of
                                        // day, or when it spans days) and the piece ends inside
                                        // it, the piece must start before the slot. The search
                                        // then jumps to browseMinutes before the slot and returns
                                        // false.
                                        if ((((fs.EndDate.Hour * 60) + fs.EndDate.Minute)
                                            - ((fs.Date.Hour * 60) + fs.Date.Minute) >= duration) || (hasDays.TotalDays != 0))
                                        {
                                            if (System.DateTime.Compare(pSlotEnd, fs.EndDate) <= 0)
                                            {
                                                startDate = fs.Date.AddMinutes(-browseMinutes);
                                                _foundPosition = false;
                                                return;
                                            }
                                        }
                                        done = false;
                                        // All matched starts are cleared so the next free slot is
                                        // tested against the full pattern.
                                        for (int k = 0; k < timepSlots.Count; k++)
                                        {
                                            object[,] pslot1 = (object[,])timepSlots[k];
                                            pslot1[0, 2] = null;
                                        }
                                        break;
                                    }
                                }
                            }
                        }
                        // On success startDate is recomputed from the first piece's matched start
                        // minus its offset, which gives back the start that was tested.
                        if (done)
                        {
                            object[,] pslot = (object[,])timepSlots[0];
                            startDate = ((System.DateTime)pslot[0, 2]).AddMinutes(-((int)pslot[0, 0]));
                        }
                        else
                        {
                            // Without a match the start moves browseMinutes later and the while
                            // condition re-checks the limit.
                            startDate = startDate.AddMinutes(browseMinutes);
                        }
                    }
                }
                else
                {
                    // Backward, the slots are walked from last to first and the loop runs while
                    // startDate has not passed below freeBlockEndDate.
                    while (!done && System.DateTime.Compare(startDate, freeBlockEndDate) >= 0)
                    {
                        for (int j = tsEmployee.Count-1; !done && j >= 0; j--)
                        {
                            FreeSlot fs = (FreeSlot)tsEmployee[j];
                            // A slot that ends before the lower limit ends the search, with
                            // startDate placed at that slot's end.
                            if (System.DateTime.Compare(fs.EndDate, freeBlockEndDate) < 0)
                            {
                                startDate = fs.EndDate;
                                _foundPosition = false;
                                return;
                            }

                            for (int i = 0; i < timepSlots.Count; i++)
                            {
                                object[,] pslot = (object[,])timepSlots[i];
                                if (pslot[0, 2] == null)
                                {

                                    DateTime pSlotStart = startDate.AddMinutes((int)pslot[0, 0]);
                                    DateTime pSlotEnd = pSlotStart.AddMinutes((int)pslot[0, 1]);
                                    TimeSpan hasDays = fs.EndDate.Subtract(fs.Date);

                                    if (System.DateTime.Compare(pSlotStart, fs.Date) >= 0 && System.DateTime.Compare(pSlotEnd, fs.EndDate) <= 0)
                                    {
                                        done = true;
                                        pslot[0, 2] = pSlotStart;
                                    }
                                    else
                                    {
                                        if ((((fs.EndDate.Hour * 60) + fs.EndDate.Minute)
                                            - ((fs.Date.Hour * 60) + fs.Date.Minute) >= duration) || (hasDays.TotalDays != 0))
                                        {
                                            // Backward, a long enough slot in which the piece
                                            // starts inside but runs past the end makes the search
                                            // jump to the slot's end and return false.
                                            if (System.DateTime.Compare(pSlotStart, fs.Date) >= 0)
                                            {
                                                startDate = fs.EndDate;
                                                _foundPosition = false;
                                                return;
                                            }
                                        }
                                        done = false;
                                        for (int k = 0; k < timepSlots.Count; k++)
                                        {
                                            object[,] pslot1 = (object[,])timepSlots[k];
                                            pslot1[0, 2] = null;
                                        }
                                        break;
                                    }
                                }
                            }

                        }
                        if (done)
                        {
                            // On a backward success, startDate becomes the first piece's matched
                            // start without subtracting its offset, unlike the forward branch.
                            object[,] pslot = (object[,])timepSlots[0];
                            if (pslot[0, 2] != null)
                            {
                                startDate = (System.DateTime)pslot[0, 2];
                            }
                        }
                        else
                        {
                            startDate = startDate.AddMinutes(-browseMinutes);
                        }
                    }
                }
            }
            else
            {
                done = true;
            }
            // This is reached after the loops, or when there were no pieces. The result is whether
            // every piece found a slot.
            _foundPosition = done;
        }
        /// <summary>
        /// Tests whether the bit that enumAge's value stands for is set in age. For age 5 (binary
        /// 101), the values 4 and 1 give true and 2 gives false, and an age of 0 always gives
        /// false.
        /// </summary>
        private bool IsAge(byte age, ePatientHealthGroup enumAge)
        {
            bool posible = false;

            // zah starts at 2^15, or 32768, and is halved each step, so it walks from bit 15 down
            // to bit 0.
            int zah = 2 * 2 * 2 * 2 * 2 * 2 * 2 * 2 * 2 * 2 * 2 * 2 * 2 * 2 * 2;

            int rests = age;
            if (rests > 0)
            {
                // Only bits 0 to 7 can be set in a byte, so the upper eight steps never match.
                for (int i = (16); i >= 1; i--)
                {
                    // Set bits are subtracted from high to low, so rests stays below 2 * zah and
                    // the quotient is either 0 or 1. At each set bit, 2^(i - 1) is compared with
                    // the enum's numeric value.
                    if (rests / zah == 1)
                    {
                        if ((int)System.Math.Pow(2, (i - 1)) == (int)enumAge)
                        {
                            posible = true;
                        }
                        rests = rests - zah;
                    }
                    zah = zah / 2;
                }
            }
            return posible;
        }
    }
}
