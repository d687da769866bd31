// Left out: members that wait for what stands nowhere in the build (the grid and its forms SchedulerUI/frmScheduler/frmBooking/OpusAppGrid and other screens of this part still out, 032's SMS, service members, types and enum members of other versions).
// Moved unchanged from UIScheduler.10.cs; each member with its first error:
//   private bool CheckPreblock(DateTime checkDate, int duration, TimeSlots tsPreBlocks, Bookin  --  CS0103: The name 'ePreblockValidFor' does not exist in the current context
//   private int GetBusinessIDForPreblock(Resource resource, DateTime bookingStart, DateTime bo  --  CS0117: 'PlannerSettings' does not contain a definition for 'PrefUseBusinessOnWorkingHours'
//   public async Task<TimeSlots> RecallSearchFreeBlockAsync(ProgressBar progBar, Form parentFo  --  CS1729: 'TimeSlots' does not contain a constructor that takes 3 arguments
//   internal void CreatePreblock(Form parentForm, DateTime date, int hour, int minute, int dur  --  CS0103: The name 'GetBusinessIDForPreblock' does not exist in the current context
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using Infragistics.Win;
using Infragistics.Win.Misc;
using Infragistics.Win.UltraWinEditors;
using Infragistics.Win.UltraWinGrid;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
// stands nowhere: using OPUS.BusinessLogic.Migrated.OPUS.Data.Scheduler;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
// stands nowhere: using OPUS.Main.Reports;
using OPUS.UI.General;
// stands nowhere: using OPUS.Data.Mail;
using System.Threading.Tasks;
using System.Threading;
using System.IO.Compression;
// stands nowhere: using OPUS.Data.MasterFile;
// stands nowhere: using OPUS.Processing;
// stands nowhere: using OPUS.Processing.DynamicSchedulerOverview.Excel;
// stands nowhere: using OPUS.WebService.Scheduler;
// stands nowhere: using OPUS.WebService.Reception;
// stands nowhere: using OPUS.WebService.Patient;
// stands nowhere: using OPUS.Other.SendWealVouchers;
// stands nowhere: using OPUS.Other;
// stands nowhere: using OPUS.Data.MasterFile.Wrappers;
// stands nowhere: using OPUS.Processing.Strategies;
// stands nowhere: using OPUS.Data.MasterFile.Interfaces;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler
    {
        /// <summary>
        /// Returns false when a preblock overlapping checkDate..checkDate+duration forbids the
        /// booking and the user does not choose to continue. Preblocks are checked in order and
        /// checking stops at the first that denies. A null tsPreBlocks gives true.
        /// </summary>
        private bool CheckPreblock(DateTime checkDate, int duration, TimeSlots tsPreBlocks, Booking booking, bool recall, bool meeting, bool fullValidation, Boolean showMsg)
        {
            bool cont = true;

            if (tsPreBlocks != null)
            {
                int idx = 0;
                string preblockMessageText = "";
                Boolean found = false;
                Boolean expired;
                // The loop condition reads cont, so a denial by one preblock ends the scan and
                // later preblocks are not checked.
                for (; cont && idx < tsPreBlocks.Count; idx++)
                {
                    found = false;
                    PreBlock pb = (PreBlock)tsPreBlocks[idx];

                    // A preblock counts if it is for all resources, or if it is only for resources
                    // and its resource has the same ID as the booking's resource. Other preblocks
                    // are skipped without effect.
                    if (pb.ValidFor == (int)ePreblockValidFor.AllResources || (pb.ValidFor == (int)ePreblockValidFor.OnlyResources && pb.Resource != null && pb.Resource.ID == booking.Resource.ID))  // Bugfix 17804: Her sikres det, at blokke der er oprettet for 'Alle ressourcer' eller 'Ressourcer med emner' behandles.
                    {
                        expired = false;
                        // Expires -1 means the preblock never expires; an unset ExpireDate
                        // (MinValue) also counts as not expired.
                        if (pb.Expires != -1)
                        {
                            if (pb.ExpireDate != DateTime.MinValue && DateTime.Compare(DateTime.Now, pb.ExpireDate) >= 0)
                                expired = true;
                        }
                        if (!expired)
                        {
                            // The four tests together detect any overlap of the booking with the
                            // preblock, including one span lying wholly inside the other. Example:
                            // a preblock 10:00-11:00 and a 30 minute booking at 09:45 match on the
                            // second test (end 10:15), and a booking 09:00-12:00 matches on the
                            // third.
                            if (DateTime.Compare(checkDate, pb.Date) >= 0 && DateTime.Compare(checkDate, pb.EndDate) < 0)
                            {
                                found = true;
                            }
                            else if (DateTime.Compare(checkDate.AddMinutes(duration), pb.Date) > 0 && DateTime.Compare(checkDate.AddMinutes(duration), pb.EndDate) <= 0)
                            {
                                found = true;
                            }
                            else if (DateTime.Compare(pb.Date, checkDate) >= 0 && DateTime.Compare(pb.Date, checkDate.AddMinutes(duration)) < 0)
                            {
                                found = true;
                            }
                            else if (DateTime.Compare(pb.EndDate, checkDate) > 0 && DateTime.Compare(pb.EndDate, checkDate.AddMinutes(duration)) <= 0)
                            {
                                found = true;
                            }
                        }

                        if (!expired && found)
                        {
                            // Standard preblocks deny every booking. Recall preblocks deny
                            // everything but recall bookings.
                            if (pb.PreBlockType == ePreblockType.Standard)
                            {
                                cont = false;
                                preblockMessageText = Properties.Resources.UIScheduler_PreblockAll;
                            }
                            else if ((pb.PreBlockType == ePreblockType.Recall) && !recall)
                            {
                                cont = false;
                                preblockMessageText = Properties.Resources.UIScheduler_PreblockRecall;
                            }
                            else if (pb.PreBlockType == ePreblockType.Patient)
                            {
                                OPUS.Data.Main.Patient p = booking.Patient;
                                // Patients with no birth date (MinValue) are not checked against
                                // age preblocks, and neither are bookings without a patient, so
                                // both pass.
                                if (p != null && !TimeSlots.CompareDate(p.BirthDate, DateTime.MinValue))
                                {
                                    // Age is the difference in calendar years only. Example: a
                                    // patient born in December 2010 counts as 3 on any day in
                                    // 2013.
                                    int age = checkDate.Year - p.BirthDate.Year;
                                    // PatientHealthGroup narrows the preblock: only ages whose
                                    // group bit is set may book. It takes precedence over
                                    // PatientHealthGroupNone, which widens it by excluding only
                                    // the groups that are set.
                                    if (pb.PatientHealthGroup != ePatientHealthGroup.None) //indsnævre 
                                    {
                                        // Age bands: 0-2 ChildSlotAge, 3-19 ChildAge, 20-64
                                        // YoungAdult, 65 and up OldAge. A negative age (birth year
                                        // after checkDate) ends in the final else and is denied.
                                        if (age <= 2)
                                        {
                                            if (IsAge((byte)pb.PatientHealthGroup, ePatientHealthGroup.ChildSlotAge))
                                            {
                                                cont = true;
                                            }
                                            else
                                            {
                                                cont = false;
                                            }
                                        }
                                        else if (age >= 3 && age <= 19)
                                        {
                                            if (IsAge((byte)pb.PatientHealthGroup, ePatientHealthGroup.ChildAge))
                                            {
                                                cont = true;
                                            }
                                            else
                                            {
                                                cont = false;
                                            }
                                        }
                                        else if (age >= 20 && age <= 64)
                                        {
                                            if (IsAge((byte)pb.PatientHealthGroup, ePatientHealthGroup.YoungAdult))
                                            {
                                                cont = true;
                                            }
                                            else
                                            {
                                                cont = false;
                                            }
                                        }
                                        else if (age >= 65)
                                        {
                                            if (IsAge((byte)pb.PatientHealthGroup, ePatientHealthGroup.OldAge))
                                            {
                                                cont = true;
                                            }
                                            else
                                            {
                                                cont = false;
                                            }
                                        }
                                        else
                                        {
                                            cont = false;
                                        }
                                    }
                                    else if (pb.PatientHealthGroupNone != ePatientHealthGroup.None)  //udvide
                                    {
                                        if (age <= 2)
                                        {
                                            if (IsAge((byte)pb.PatientHealthGroupNone, ePatientHealthGroup.ChildSlotAge))
                                            {
                                                cont = false;
                                            }
                                            else
                                            {
                                                cont = true;
                                            }
                                        }
                                        else if (age >= 3 && age <= 19)
                                        {
                                            if (IsAge((byte)pb.PatientHealthGroupNone, ePatientHealthGroup.ChildAge))
                                            {
                                                cont = false;
                                            }
                                            else
                                            {
                                                cont = true;
                                            }
                                        }
                                        else if (age >= 20 && age <= 64)
                                        {
                                            if (IsAge((byte)pb.PatientHealthGroupNone, ePatientHealthGroup.YoungAdult))
                                            {
                                                cont = false;
                                            }
                                            else
                                            {
                                                cont = true;
                                            }
                                        }
                                        else if (age >= 65)
                                        {
                                            if (IsAge((byte)pb.PatientHealthGroupNone, ePatientHealthGroup.OldAge))
                                            {
                                                cont = false;
                                            }
                                            else
                                            {
                                                cont = true;
                                            }
                                        }
                                        else
                                        {
                                            cont = false;
                                        }
                                    }

                                    // Age denials always carry the age text; a blocking preblock
                                    // adds the prompt to choose a patient.
                                    if (!cont)
                                    {
                                        if (pb.IsBlocking)
                                        {
                                            preblockMessageText = Properties.Resources.UIScheduler_PreblockAge + "\n" + Properties.Resources.UIScheduler_ChoosePatient;
                                        }
                                        else
                                        {
                                            preblockMessageText = Properties.Resources.UIScheduler_PreblockAge;
                                        }
                                    }
                                }
                            }
                            else if (fullValidation)
                            {
                                if (pb.PreBlockType == ePreblockType.Price)
                                {
                                    // Price starts as denied and is allowed only if the average
                                    // amount per minute reaches the preblock's hourly amount
                                    // divided by 60.
                                    cont = false;
                                    int totalDuration = 0;
                                    decimal totalAmount = 0;
                                    Boolean onlyDentists = false;

                                    // If any period belongs to a dentist, only dentist periods
                                    // count toward the duration; otherwise all periods count.
                                    foreach (Period period in booking.Periods)
                                    {
                                        if (period.Pride == ePride.Dentist)
                                            onlyDentists = true;
                                    }

                                    foreach (Period period in booking.Periods)
                                    {
                                        if (onlyDentists == false || period.Pride == ePride.Dentist)
                                            totalDuration = totalDuration + period.Duration;
                                    }

                                    foreach (Treatment treat in booking.Treatments)
                                    {
                                        totalAmount = totalAmount + treat.Price;
                                    }

                                    // Bookings of the preblock's day are fetched to include their
                                    // amounts in the average; the window starts at 00:00:01, so a
                                    // booking starting exactly at midnight is left out.
                                    DateTime startOfDay = new DateTime(pb.Date.Year, pb.Date.Month, pb.Date.Day, 0, 0, 1);
                                    DateTime endOfDay = new DateTime(pb.Date.Year, pb.Date.Month, pb.Date.Day, 23, 59, 59);

                                    DataRow[] drBookings = dsSchedulerBooking.Tables["Booking"].Select("Start >= '" + startOfDay.ToString("yyyy-MM-dd HH:mm:ss") + "' AND End <= '" + endOfDay.ToString("yyyy-MM-dd HH:mm:ss") + "'");
                                    if (drBookings.Length > 0)
                                    {
                                        DateTime hStartPB = pb.Date;
                                        DateTime hEndPB = pb.EndDate;

                                        // Without UseAccumulatedAmount, only bookings overlapping
                                        // the new booking's own time span are added; with it, all
                                        // bookings overlapping the whole preblock.
                                        if (!pb.UseAccumulatedAmount)
                                        {
                                            hStartPB = booking.Date;
                                            hEndPB = hStartPB.AddMinutes(booking.Duration);
                                        }

                                        for (int i = 0; i < drBookings.Length; i++)
                                        {
                                            Boolean er = false;
                                            // Start Between on the day
                                            if (DateTime.Compare((DateTime)drBookings[i]["Start"], hStartPB) >= 0 && DateTime.Compare((DateTime)drBookings[i]["Start"], hEndPB) < 0)
                                            {
                                                er = true;
                                            }
                                            else if (DateTime.Compare(((DateTime)drBookings[i]["Start"]).AddMinutes(duration), hStartPB) > 0 && DateTime.Compare(((DateTime)drBookings[i]["Start"]).AddMinutes(duration), hEndPB) <= 0)
                                            {
                                                er = true;
                                            }
                                            else if (DateTime.Compare(hStartPB, (DateTime)drBookings[i]["Start"]) >= 0 && DateTime.Compare(hStartPB, ((DateTime)drBookings[i]["Start"]).AddMinutes(duration)) < 0)
                                            {
                                                er = true;
                                            }
                                            else if (DateTime.Compare(hEndPB, (DateTime)drBookings[i]["Start"]) > 0 && DateTime.Compare(hEndPB, ((DateTime)drBookings[i]["Start"]).AddMinutes(duration)) <= 0)
                                            {
                                                er = true;
                                            }

                                            // The booking being checked is skipped so its own
                                            // amount is not counted twice.
                                            if (er && booking.ID != (int)drBookings[i]["BookingID"])
                                            {
                                                if (pb.ValidFor == (int)ePreblockValidFor.AllResources || pb.ValidFor == (int)ePreblockValidFor.OnlyResources && pb.Resource.ID == booking.Resource.ID)
                                                {
                                                    int periodDuration = 0;
                                                    int bookingDuration = 0;
                                                    decimal bookingAmount = 0;
                                                    Boolean onlyDentist = false;
                                                    DataRow[] drPeriods = drBookings[i].GetChildRows("Period");
                                                    DataRow[] drLnks;
                                                    decimal ammountPerHour;
                                                    if (drPeriods.Length > 0)
                                                    {
                                                        foreach (DataRow drPeriod in drPeriods)
                                                        {
                                                            // Pride 1 in the data row is taken as a dentist
                                                            // period, like ePride.Dentist above.
                                                            if (Convert.ToInt32(drPeriod["Pride"]) == 1)
                                                                onlyDentist = true;
                                                        }

                                                        foreach (DataRow drPeriod in drPeriods)
                                                        {
                                                            if (onlyDentist == false || Convert.ToInt32(drPeriod["Pride"]) == 1)
                                                            {
                                                                // Once the first period is taken, onlyDentist is
                                                                // true, so later periods are only counted when they
                                                                // are dentist periods.
                                                                onlyDentist = true;
                                                                bookingDuration = bookingDuration + (int)drPeriod["PeriodDuration"];

                                                                // periodDuration is the part of each period inside
                                                                // the window, in minutes from clock times. Example:
                                                                // a period 09:30-10:30 against a window starting
                                                                // 10:00 adds 30.
                                                                if (DateTime.Compare((DateTime)drPeriod["PeriodStart"], hStartPB) < 0)
                                                                {
                                                                    if (DateTime.Compare((DateTime)drPeriod["PeriodEnd"], hStartPB) > 0)
                                                                        periodDuration = periodDuration + ((DateTime)drPeriod["PeriodEnd"]).Hour * 60 + ((DateTime)drPeriod["PeriodEnd"]).Minute - hStartPB.Hour * 60 - hStartPB.Minute;
                                                                }
                                                                else if (DateTime.Compare((DateTime)drPeriod["PeriodEnd"], hEndPB) > 0)
                                                                {
                                                                    if (DateTime.Compare((DateTime)drPeriod["PeriodStart"], hEndPB) < 0)
                                                                        periodDuration = periodDuration + hEndPB.Hour * 60 + hEndPB.Minute - ((DateTime)drPeriod["PeriodStart"]).Hour * 60 - ((DateTime)drPeriod["PeriodStart"]).Minute;
                                                                }
                                                                else
                                                                {
                                                                    periodDuration = periodDuration + (int)drPeriod["PeriodDuration"];
                                                                }
                                                            }
                                                        }
                                                    }

                                                    drLnks = drBookings[i].GetChildRows("lnkBookingTreatment");
                                                    if (drLnks.Length > 0)
                                                    {
                                                        foreach (DataRow drLnk in drLnks)
                                                        {
                                                            if (drLnk["Amount"] != DBNull.Value)
                                                                bookingAmount = bookingAmount + (decimal)drLnk["Amount"];
                                                        }
                                                    }

                                                    ammountPerHour = 0;
                                                    // A booking's amount is spread over its full counted
                                                    // duration and only the overlapping minutes are
                                                    // added. Example: 600 over 60 minutes with 30
                                                    // minutes in the window adds 300 and 30 minutes.
                                                    if (periodDuration != 0)
                                                    {
                                                        ammountPerHour = bookingAmount / bookingDuration;
                                                        totalAmount = totalAmount + ammountPerHour * periodDuration;
                                                        totalDuration = totalDuration + periodDuration;
                                                    }
                                                }
                                            }
                                        }
                                    }
                                    // Example: totalAmount 900 over 60 minutes gives 15 per
                                    // minute, which passes an AmountEachHour of 900 (15 per
                                    // minute). Zero total duration always denies.
                                    if (totalDuration != 0 && totalAmount / totalDuration >= pb.AmountEachHour / 60)
                                    {
                                        cont = true;
                                    }
                                    if (!cont)
                                    {
                                        preblockMessageText = Properties.Resources.UIScheduler_PreblockPrice;
                                    }
                                }
                                else if (pb.PreBlockType == ePreblockType.Treatment || pb.PreBlockType == ePreblockType.Internet)
                                {
                                    // A denying category (AllowItem false) that matches the
                                    // booking stops the loop and denies; any other denying entry
                                    // allows. An allowing entry that matches allows. Without a
                                    // booking category, or without category links, the booking is
                                    // denied.
                                    Boolean bcf = false;
                                    foreach (ItemBookingCategory bc in pb.ItemBookingCategories)
                                    {
                                        if (!bc.AllowItem)
                                        {
                                            if (booking.BookingCategoryGUID != null)
                                            {
                                                if (bc.BookingCategoryGUID == booking.BookingCategoryGUID)
                                                {
                                                    bcf = false;
                                                    break;
                                                }
                                                else
                                                    bcf = true;
                                            }
                                        }
                                        else
                                        {
                                            if (booking.BookingCategoryGUID != null)
                                            {
                                                if (bc.BookingCategoryGUID == booking.BookingCategoryGUID)
                                                {
                                                    bcf = true;
                                                    break;
                                                }
                                            }
                                        }
                                    }
                                    if (!bcf)
                                    {
                                        cont = false;
                                        preblockMessageText = Properties.Resources.UIScheduler_PreblockTreatment;
                                    }
                                }
                            }
                        }
                        // Only the preblock that denied gets a message, and only when showMsg is
                        // set.
                        if (showMsg && !cont)
                        {
                            // Blocking preblocks other than age, and age preblocks under full
                            // validation, show a plain warning and keep the denial. Others ask,
                            // and a Yes answer lets the scan go on to the next preblock.
                            if ((pb.IsBlocking && pb.PreBlockType != ePreblockType.Patient) || (pb.PreBlockType == ePreblockType.Patient & fullValidation))
                            {
                                OPUS.UI.General.UserMessage.ShowWarning(preblockMessageText);
                            }
                            else if (OPUS.UI.General.UserMessage.ShowWarningQuestion(preblockMessageText + "\n" + GetString("ResText_MsgContinue", "Do you want to continue?", false)) == DialogResult.Yes)
                            {
                                cont = true;
                            }
                        }
                    }
                }
            }
            return cont;
        }

        private int GetBusinessIDForPreblock(Resource resource, DateTime bookingStart, DateTime bookingEnd, TimeSlots workingHours = null)
        {
            // Business comes from working hours only when this group setting is on and the working
            // hour has a positive business ID; otherwise the active business is used.
            bool useBusinessOnWorkingHours = groupSettings[PlannerSettings.PrefUseBusinessOnWorkingHours].ValueToBool();

            if (workingHours != null && useBusinessOnWorkingHours)
            {
                Time bookingStartAsTime = new Time(bookingStart.Hour, bookingStart.Minute);
                Time bookingEndAsTime = new Time(bookingEnd.Hour, bookingEnd.Minute);
                foreach (WorkingHour wh in workingHours)
                {
                    if (wh.Resource == resource)
                    {
                        if ((wh.Date.Date == bookingStart.Date) &&
                             wh.StartTime <= bookingStartAsTime &&
                             wh.EndTime >= bookingEndAsTime &&
                             wh.BusinessID > 0)
                        {
                            return wh.BusinessID;
                        }
                    }
                }
            }
            return OpusGlobal.Instance().ActiveBusiness.ActorID;

        }

        /// <summary>
        /// Searches day by day from searchFromDate to searchToDate for recall slots and returns at
        /// most one slot per patient, the earliest one found. Accepted recall rows are marked
        /// deleted in dvRecall's table; rows of canceled recalls, and under the public sector
        /// setting rows over the referral's recall limit, are removed.
        /// </summary>
        public async Task<TimeSlots> RecallSearchFreeBlockAsync(ProgressBar progBar, Form parentForm, DateTime searchFromDate, DateTime searchToDate, int browseMinutes,
            DataView dvRecall, int duration, int employeeID, string recallBatch_GUID, bool assignSpecial, bool overrideMaxNoOfRecallsPerDay, CancellationToken ct, bool recallOtherEmployee
            , string bookingCategoryGUID, DataRow bookingModel, bool sendToUnverifiedGuardians)
        {

            TimeSlots ts = new TimeSlots(searchFromDate, searchToDate, searchToDate);

            DateTime currDay = searchFromDate.Date;

            // Progress counting starts at 12 when the search does not start today.
            int tick = DateTime.Today == searchFromDate.Date ? 0 : 12;
            int tickMax;
            // tickMax grows with the number of days searched. Example: a 25 day range started on
            // another day gives tick 12 and tickMax 42.
            switch (searchToDate.Subtract(searchFromDate).Days)
            {
                case int n when (n < 20):
                    tickMax = 20 + tick;
                    break;
                case int n when (n < 30):
                    tickMax = 30 + tick;
                    break;
                case int n when (n < 40):
                    tickMax = 40 + tick;
                    break;
                case int n when (n < 50):
                    tickMax = 50 + tick;
                    break;
                case int n when (n < 80):
                    tickMax = 80 + tick;
                    break;
                default:
                    tickMax = 90 + tick;
                    break;
            }


            while (currDay <= searchToDate.Date.Date)
            {
                // Yields to the UI once per day and raises cancellation through ct.
                await TaskEx.Delay(1, ct);

                // ts is cleared at the start of each day, so only slots found on the last searched
                // day are returned.
                ts.Clear();

                TimeSlots batches = new TimeSlots(searchFromDate, searchToDate, currDay);
                batches.SearchDayFlow = recallSearchDayFlow;
                batches.Initialise();
                
                //Remove not matching criteria
               batches = batches.RemoveNotMatchingSearchResource(dvRecall);

                if (progBar != null && !progBar.IsDisposed)
                {
                    // The progress bar is updated through BeginInvoke, so this may run off the UI
                    // thread; the day is stored in Tag as the last day checked.
                    progBar.BeginInvoke(new MethodInvoker(() =>
                    {
                        progBar.Value = (int)Math.Round(((double)ts.Count / (tickMax - tick)) * 100);
                        progBar.Tag = currDay;  //remember last check date
                    }));
                }

                TimeSlots availableSlots;
                bool searchDone;
                TimeSlots workingHours = null;

                if (batches.Count > 0)
                {
                    // Employee working hours are fetched only when the search is not for another
                    // employee, but they are not used further in this method.
                    if (!recallOtherEmployee)
                    {
                        workingHours = OpusGlobal.Instance().SchedulerWebService.GetEmployeeWorkingHours(employeeID, new TimeSlots(currDay, currDay, currDay), true);
                    }


                    // On today, times before now are blocked on each resource so no slot in the
                    // past is offered.
                    if (DateTime.Today == currDay)
                    {
                        Time timeNow = new Time(DateTime.Now.Hour, DateTime.Now.Minute);
                        foreach (Resource resource in batches)
                        {

                            OnOnTimeNow(resource.ResWorkingDaySchedule, timeNow);
                            OnOnTimeNow(resource.BlockedDays, timeNow);
                        }
                    }
                    searchDone = false;
                    // The search repeats on a fresh clone after each removal until a slot is
                    // accepted or no slots remain; a rejected batch is removed from batches, so it
                    // is not offered again.
                    while (!searchDone)
                    {
                        TimeSlots test = batches.Clone();
                        availableSlots = test.GetSearchAvailableTimeSlots(currDay, duration, sendToUnverifiedGuardians);

                        if (availableSlots.Count > 0)
                        {
                            // Slots are sorted by start date from newest to oldest before
                            // checking.
                            availableSlots = availableSlots.SortOccupiedByStartDateNewToOld();
                            foreach (TimeSlots batch in availableSlots)
                            {
                                DataRow[] drBookings = dvRecall.Table.Select(@"Patient_ID = '" + batch.PatientID + @"'");
                                if (drBookings.Length > 0)
                                {
                                    bool isCanceled = false;
                                    if (drBookings[0]["Canceled"] != DBNull.Value)
                                        isCanceled = Convert.ToBoolean(drBookings[0]["Canceled"]);
                                    // A canceled recall is removed from the table instead of being
                                    // booked.
                                    if (isCanceled == false)
                                    {
                                        RecallPatientRequestInputOutput rpr = new RecallPatientRequestInputOutput()
                                        {
                                            StartSlot = searchFromDate,
                                            EndSlot = searchToDate,
                                            PreferredDate = (DateTime)drBookings[0]["PreferredDate"],
                                        };

                                        // Only slots within the preferred date window from the app
                                        // settings pass the active search strategy.
                                        if (PatientSearchStrategy.GetSearchStrategy(OpusGlobal.Instance().ActiveSearchStrategyFlow).PassesFilters(rpr, ePatientRecallOptimizationRule.PreferredDate,
                                                        OpusGlobal.Instance().SettingSingle(eAppSettings.PrefRecallPreferredDateWindow).ValueToInt()))
                                        {
                                            var attempts = (short)drBookings[0]["Attempts"];
                                            // Users with the right to split appointments only get
                                            // recalls not marked as short notice; other users get
                                            // all of them.
                                            if (OpusGlobal.Instance().ActiveUser.InRole(eUserRights.CanSplitAppointments) == false ||
                                                (OpusGlobal.Instance().ActiveUser.InRole(eUserRights.CanSplitAppointments) && (bool)drBookings[0]["ShortNotice"] == false))
                                            {
                                                // The daily maximum of recall bookings is checked
                                                // only when that setting is on and not overridden
                                                // for this search.
                                                if ((OpusGlobal.Instance().SettingSingle(eAppSettings.PrefRecallEnableMaxRecallsPerDay).ValueToBool() == false || overrideMaxNoOfRecallsPerDay) ||
                                                    (OpusGlobal.Instance().SettingSingle(eAppSettings.PrefRecallEnableMaxRecallsPerDay).ValueToBool() == true && OpusGlobal.Instance().SchedulerWebService.IsMaxNoOfRecallBookingsPerDayReached(batch.StartTime) == false))
                                                {
                                                    //Tjek på om preblokken er udløbet
                                                    DataSet preblockCache = OpusGlobal.Instance().SchedulerWebService.GetPreblocks(batch.StartTime, batch.EndTime, employeeID, OpusGlobal.Instance().ActiveBusiness, null, null);


                                                    // Preblocks are fetched for this slot only and
                                                    // checked with full validation and no messages; a
                                                    // denied slot is dropped.
                                                    if (!CheckPreblock(batch.StartTime, duration, new TimeSlots(preblockCache), bookingModel, (bool)drBookings[0]["Recall"], (bool)drBookings[0]["Meeting"], true, false))
                                                    {
                                                        batches.Remove(batch);
                                                        continue;
                                                    }

                                                    //If offentlig sektor, tjek på om henvisningen er gyldig. 


                                                    if ((bool)OpusGlobal.Instance().SettingSingle(eAppSettings.UsePublicSector).ValueToBool())
                                                    {
                                                        DataSet referralMatch = OpusGlobal.Instance().PatientWebService.GetReferralsByPatientID((int)drBookings[0]["Patient_ID"]);

                                                        int maxRecalls = OpusGlobal.Instance().SchedulerWebService.GetSelectedReferralMaxRecall((int)OpusGlobal.Instance().ActiveBusiness.ActorID, (int)drBookings[0]["Patient_ID"]);

                                                        //Hvis vi overskrider max antal recalls, så slet recallkaldet & opdater patientens attempts. 
                                                        if (attempts >= maxRecalls)
                                                        {
                                                            string deleteRecall = "DELETE FROM Recall WHERE Recall.Patient_ID = " + (int)drBookings[0]["Patient_ID"];

                                                            OpusGlobal.Instance().SchedulerWebService.GeneralTableUpdate(deleteRecall, OpusGlobal.Instance().ActiveConnectionConfiguration.Database);
                                                            OpusGlobal.Instance().PatientWebService.UpdatePatientAttemptsAndLastAttemptDate((int)drBookings[0]["Patient_ID"], 0);
                                                            dvRecall.Table.Rows.Remove(drBookings[0]);
                                                            batches.Remove(batch);
                                                            continue;
                                                        }

                                                        IReferral refHelper = ReferralValidationHelper.Instance();

                                                        refHelper.SetClassifiers(OpusGlobal.Instance().ActiveBusiness, null, OpusGlobal.Instance().MasterFileWebService.GetCachedMasterFiles(DateTime.Now).AmBookingSector);

                                                        // A slot outside a valid referral is dropped.
                                                        bool isReferralValid = refHelper.ValidateReferrals(batch.StartTime, batch.EndTime, referralMatch);

                                                        if (isReferralValid == false)
                                                        {
                                                            //Annuller rykning
                                                            batches.Remove(batch);
                                                            continue;
                                                        }
                                                    }





                                                    batch.Source = TimeSlot.TimeSlotSource.Recall;
                                                    // The subject starts with
                                                    // NumbOfCharsReducedFromTextField spaces before the
                                                    // recall text.
                                                    batch.Subject = new string(' ', TimeSlot.NumbOfCharsReducedFromTextField);
                                                    batch.Subject += Properties.Resources.UIScheduler_Recalled + OpusGlobal.Instance().ActiveEmployee.Initials;
                                                    batch.RecallBragType = ((Int16)drBookings[0]["RecallBreakType"]);


                                                    if (assignSpecial) batch.AssignSpecialBooking = true;

                                                    TimeSlot t = ts.GetDirectOccupiedTimeSlot(batch.PatientID);

                                                    // Only the earliest slot per patient is kept in ts.
                                                    if (t == null ||
                                                        (t != null && batch.StartTime < t.StartTime))
                                                    {
                                                        if (t != null)
                                                            ts.Remove(t);
                                                        ts.Add(batch);
                                                    }
                                                    // The recall row is marked deleted so the patient is
                                                    // not offered again later in the search.
                                                    drBookings[0].Delete();

                                                    searchDone = true;
                                                }
                                            }
                                        }
                                    }
                                    else
                                    {
                                        dvRecall.Table.Rows.Remove(drBookings[0]);
                                    }
                                }
                            }
                        }
                        else
                        {
                            searchDone = true;
                        }
                    }
                }
                else
                {
                    if (progBar != null && !progBar.IsDisposed)
                    {
                        progBar.BeginInvoke(new MethodInvoker(() =>
                        {
                            // This progress value does not depend on the number of slots found,
                            // only on tick and tickMax.
                            progBar.Value = (int)Math.Round(((double)tickMax - tick / (tickMax - tick)) * 100);
                        }));
                        await TaskEx.Delay(50);
                    }
                    // tick grows only on days without matching batches.
                    tick++;
                }

                currDay = currDay.AddDays(1);
            }
            if (progBar != null && !progBar.IsDisposed)
            {
                progBar.BeginInvoke(new MethodInvoker(() =>
                {
                    // The final value is 100 whenever tickMax differs from tick.
                    progBar.Value = (int)Math.Round(((double)(tickMax - tick) / (tickMax - tick)) * 100);
                }));
                await TaskEx.Delay(50);
            }
            return ts;
        }

        /// <summary>
        /// Creates one preblock from the template row drPreblockModel at date plus hour:minute for
        /// duration minutes, copies the template's item code group and booking category links, and
        /// saves. workingHours, when given, decides the employee and business on the preblock.
        /// </summary>
        internal void CreatePreblock(Form parentForm, DateTime date, int hour, int minute, int duration, Resource resource, DataRow drPreblockModel, bool CreatedInWorkScheduleMode, TimeSlots workingHours = null)
        {
            // Bugfix 12169: Setter preblokke kun til bookinger med emner
            if ((byte)drPreblockModel["ValidFor"] == 1 && resource.ID == 0)
            {
                // ValidFor 1 templates apply only to rows with a resource (ID not 0).
                return;
            }

            // Bugfix 17804: Verificer at ressourcer med emner på lektion/hjemme/orlov IKKE har preblokke.
            if ((byte)drPreblockModel["ValidFor"] == 2 && resource.ID != 0)
            {
                // ValidFor 2 templates apply only to the row without a resource (ID 0).
                return;
            }

            if (drPreblockModel != null)
            {
                DataRow dr = dsPreblock.Tables["Preblock"].NewRow();

                // Resource ID 0 stands for no resource and is stored as DBNull.
                if (resource.ID == 0)
                    dr["Resource_ID"] = System.DBNull.Value;
                else
                    dr["Resource_ID"] = resource.ID;
                dr["RegByUser_ID"] = OpusGlobal.Instance().ActiveUser.UserID;

                DateTime s = new DateTime(date.Year, date.Month, date.Day, hour, minute, 0);
                dr["Start"] = s;
                // End is taken from the same start, so a preblock at 23:30 lasting 60 minutes ends
                // at 00:30 on the next day.
                DateTime e = new DateTime(date.Year, date.Month, date.Day, hour, minute, 0).AddMinutes(duration);
                dr["End"] = e;
                dr["Duration"] = duration;
                dr["CreatedInWorkScheduleMode"] = CreatedInWorkScheduleMode;
                dr["Expired"] = false;
                // Expires counts days before the preblock date; a negative value or DBNull leaves
                // ExpireDate unset, matching the -1 check in CheckPreblock.
                if (drPreblockModel["Expires"] != DBNull.Value && (Int16)drPreblockModel["Expires"] >= 0)
                {
                    // ExpireDate is midnight of the preblock date minus Expires days. Example: a
                    // preblock on the 20th with Expires 3 gets ExpireDate on the 17th at 00:00.
                    dr["ExpireDate"] = new DateTime(date.Year, date.Month, date.Day, 0, 0, 0).AddDays(-((Int16)drPreblockModel["Expires"]));
                    // Expired is set when ExpireDate is still in the future at creation time.
                    if (DateTime.Compare((DateTime)dr["ExpireDate"], DateTime.Now) > 0)
                    {
                        dr["Expired"] = true;
                    }
                }
                dr["Name"] = drPreblockModel["Name"];
                dr["Description"] = drPreblockModel["Description"];
                dr["Code"] = drPreblockModel["Code"];
                dr["ValidFor"] = drPreblockModel["ValidFor"];

                // Employee and business come from the working hour that covers the whole preblock,
                // falling back to the active employee and business.
                dr["Employee_ID"] = GetEmployeeIDForPreblock(resource, s, e, workingHours);
                dr["Business_ID"] = GetBusinessIDForPreblock(resource, s, e, workingHours);

                dr["PreblockType"] = drPreblockModel["PreblockType"];
                dr["Expires"] = drPreblockModel["Expires"];
                dr["AmountEachHour"] = drPreblockModel["AmountEachHour"];
                dr["UseAccumulatedAmount"] = drPreblockModel["UseAccumulatedAmount"];
                dr["IsBlocking"] = drPreblockModel["IsBlocking"];
                dr["PatientHealthGroup"] = drPreblockModel["PatientHealthGroup"];
                dr["PatientHealthGroupNone"] = drPreblockModel["PatientHealthGroupNone"];
                dr["Colour"] = drPreblockModel["Colour"];
                dr["AllowAllReschedule"] = drPreblockModel["AllowAllReschedule"];

                // The link rows below read PreBlockID from dr after this add, so they pick up
                // whatever key the table holds for the new row.
                dsPreblock.Tables["Preblock"].Rows.Add(dr);

                DataRow[] drRelationsItemCodeGroups = drPreblockModel.GetChildRows("lnkPreblockModelItemCodeGroup");
                for (int i = 0; i < drRelationsItemCodeGroups.Length; i++)
                {
                    DataRow drNew = dsPreblock.Tables["lnkPreblockItemCodeGroup"].NewRow();
                    drNew["PreBlock_ID"] = dr["PreBlockID"];
                    drNew["ItemCodeGroup_ID"] = drRelationsItemCodeGroups[i]["ItemCodeGroup_ID"];
                    drNew["AllowItem"] = drRelationsItemCodeGroups[i]["AllowItem"];

                    dsPreblock.Tables["lnkPreblockItemCodeGroup"].Rows.Add(drNew);
                }

                // The same array variable is reused for the booking category links of the
                // template.
                drRelationsItemCodeGroups = drPreblockModel.GetChildRows("lnkPreblockModelBookingCategory");
                for (int i = 0; i < drRelationsItemCodeGroups.Length; i++)
                {
                    DataRow drNew = dsPreblock.Tables["lnkPreblockBookingCategory"].NewRow();
                    drNew["PreBlock_ID"] = dr["PreBlockID"];
                    drNew["BookingCategory_GUID"] = drRelationsItemCodeGroups[i]["BookingCategory_GUID"];
                    drNew["AllowItem"] = drRelationsItemCodeGroups[i]["AllowItem"];

                    dsPreblock.Tables["lnkPreblockBookingCategory"].Rows.Add(drNew);
                }

                SavePreblockDynamic(dsPreblock);
            }
        }
    }
}
