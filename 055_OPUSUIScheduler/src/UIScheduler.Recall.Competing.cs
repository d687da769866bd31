// Competing copy of RecallSearchFreeBlockAsync, another version's (its time structures, namespace
// OPUS.ProdLogger...TimeStructures, with the day's resource batches and patients, patient search strategies, referral
// validation and master-file services, and recall columns Patient_ID/PreferredDate/Attempts this version's recall list
// lacks): the one that builds is UIScheduler.Recall.cs (the book's own recall search and booking,
// BookRecallAsync). Left out of the build.
// Each member with its first error:
//   public async Task<TimeSlots> RecallSearchFreeBlockAsync(ProgressBar progBar, Form parentFo  --  CS1729: 'TimeSlots' does not contain a constructor that takes 3 arguments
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
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using System.Threading.Tasks;
using System.Threading;
using System.IO.Compression;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler
    {
        /// <summary>
        /// Walks day by day from searchFromDate to searchToDate, looks for free slots of the given
        /// duration in each day's resource batches, and keeps at most one slot per recall patient.
        /// A slot is kept only when the patient's recall row passes the preferred-date,
        /// short-notice, daily-maximum, preblock and (public sector) referral checks.
        /// </summary>
        public async Task<TimeSlots> RecallSearchFreeBlockAsync(ProgressBar progBar, Form parentForm, DateTime searchFromDate, DateTime searchToDate, int browseMinutes,
            DataView dvRecall, int duration, int employeeID, string recallBatch_GUID, bool assignSpecial, bool overrideMaxNoOfRecallsPerDay, CancellationToken ct, bool recallOtherEmployee
            , string bookingCategoryGUID, DataRow bookingModel, bool sendToUnverifiedGuardians)
        {

            TimeSlots ts = new TimeSlots(searchFromDate, searchToDate, searchToDate);

            DateTime currDay = searchFromDate.Date;

            // Progress ticks start at 0 when the search begins today and at 12 otherwise. For
            // example, a search starting tomorrow and spanning 25 days gets tick 12 and tickMax 30
            // + 12 = 42.
            int tick = DateTime.Today == searchFromDate.Date ? 0 : 12;
            int tickMax;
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


            // Both bounds are compared as dates, so the last day is searched whatever its time of
            // day.
            while (currDay <= searchToDate.Date.Date)
            {
                // Awaiting here yields once per day and lets a cancelled token end the search with
                // an exception before the day is searched.
                await TaskEx.Delay(1, ct);

                // The result set is emptied at the start of every day, so the returned set holds
                // only the slots kept on the last day searched.
                ts.Clear();

                TimeSlots batches = new TimeSlots(searchFromDate, searchToDate, currDay);
                batches.SearchDayFlow = recallSearchDayFlow;
                batches.Initialise();
                
                //Remove not matching criteria
               batches = batches.RemoveNotMatchingSearchResource(dvRecall);

                if (progBar != null && !progBar.IsDisposed)
                {
                    progBar.BeginInvoke(new MethodInvoker(() =>
                    {
                        // The lambda runs later on the control's thread and reads ts and currDay
                        // as they are at that time.
                        progBar.Value = (int)Math.Round(((double)ts.Count / (tickMax - tick)) * 100);
                        progBar.Tag = currDay;  //remember last check date
                    }));
                }

                TimeSlots availableSlots;
                bool searchDone;
                TimeSlots workingHours = null;

                if (batches.Count > 0)
                {
                    if (!recallOtherEmployee)
                    {
                        workingHours = OpusGlobal.Instance().SchedulerWebService.GetEmployeeWorkingHours(employeeID, new TimeSlots(currDay, currDay, currDay), true);
                    }


                    // This only happens when the day being searched is today; each resource's
                    // working-day schedule and blocked days get the current hour and minute.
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
                    // Each pass searches a fresh clone of batches. Slots removed from batches
                    // below are therefore missing from the next pass. The loop ends after a pass
                    // that kept a slot (559) or that found no slot at all (573).
                    while (!searchDone)
                    {
                        TimeSlots test = batches.Clone();
                        availableSlots = test.GetSearchAvailableTimeSlots(currDay, duration, sendToUnverifiedGuardians);

                        if (availableSlots.Count > 0)
                        {
                            availableSlots = availableSlots.SortOccupiedByStartDateNewToOld();
                            // The foreach goes on through every slot of the pass even after
                            // searchDone is set. Setting searchDone only stops the while loop
                            // afterwards.
                            foreach (TimeSlots batch in availableSlots)
                            {
                                // Only the first recall row of the slot's patient is used. Rows
                                // marked deleted at 557 no longer match, because Select skips
                                // deleted rows by default.
                                DataRow[] drBookings = dvRecall.Table.Select(@"Patient_ID = '" + batch.PatientID + @"'");
                                if (drBookings.Length > 0)
                                {
                                    bool isCanceled = false;
                                    // A null Canceled counts as not cancelled. A cancelled row is
                                    // taken out of the recall table at 566.
                                    if (drBookings[0]["Canceled"] != DBNull.Value)
                                        isCanceled = Convert.ToBoolean(drBookings[0]["Canceled"]);
                                    if (isCanceled == false)
                                    {
                                        RecallPatientRequestInputOutput rpr = new RecallPatientRequestInputOutput()
                                        {
                                            StartSlot = searchFromDate,
                                            EndSlot = searchToDate,
                                            PreferredDate = (DateTime)drBookings[0]["PreferredDate"],
                                        };

                                        // The preferred-date filter of the active search strategy
                                        // uses the window from the recall preferred-date setting.
                                        if (PatientSearchStrategy.GetSearchStrategy(OpusGlobal.Instance().ActiveSearchStrategyFlow).PassesFilters(rpr, ePatientRecallOptimizationRule.PreferredDate,
                                                        OpusGlobal.Instance().SettingSingle(eAppSettings.PrefRecallPreferredDateWindow).ValueToInt()))
                                        {
                                            var attempts = (short)drBookings[0]["Attempts"];
                                            // In effect, the slot passes unless the user may split
                                            // appointments and the recall row is marked
                                            // ShortNotice.
                                            if (OpusGlobal.Instance().ActiveUser.InRole(eUserRights.CanSplitAppointments) == false ||
                                                (OpusGlobal.Instance().ActiveUser.InRole(eUserRights.CanSplitAppointments) && (bool)drBookings[0]["ShortNotice"] == false))
                                            {
                                                // The slot passes when the per-day maximum is
                                                // disabled or overridden, or when the service
                                                // reports that the maximum for the slot's start day
                                                // is not yet reached.
                                                if ((OpusGlobal.Instance().SettingSingle(eAppSettings.PrefRecallEnableMaxRecallsPerDay).ValueToBool() == false || overrideMaxNoOfRecallsPerDay) ||
                                                    (OpusGlobal.Instance().SettingSingle(eAppSettings.PrefRecallEnableMaxRecallsPerDay).ValueToBool() == true && OpusGlobal.Instance().SchedulerWebService.IsMaxNoOfRecallBookingsPerDayReached(batch.StartTime) == false))
                                                {
                                                    //Tjek på om preblokken er udløbet
                                                    DataSet preblockCache = OpusGlobal.Instance().SchedulerWebService.GetPreblocks(batch.StartTime, batch.EndTime, employeeID, OpusGlobal.Instance().ActiveBusiness, null, null);


                                                    // The preblocks are fetched for the slot's own span
                                                    // and the employee. If CheckPreblock refuses the
                                                    // slot, it is removed from batches so later passes
                                                    // skip it.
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

                                                        // The referral check uses the active business and
                                                        // the booking-sector classifier of today's cached
                                                        // master files, over the slot's start and end.
                                                        IReferral refHelper = ReferralValidationHelper.Instance();

                                                        refHelper.SetClassifiers(OpusGlobal.Instance().ActiveBusiness, null, OpusGlobal.Instance().MasterFileWebService.GetCachedMasterFiles(DateTime.Now).AmBookingSector);

                                                        bool isReferralValid = refHelper.ValidateReferrals(batch.StartTime, batch.EndTime, referralMatch);

                                                        if (isReferralValid == false)
                                                        {
                                                            //Annuller rykning
                                                            batches.Remove(batch);
                                                            continue;
                                                        }
                                                    }





                                                    // The slot is marked as a recall. Its subject is
                                                    // NumbOfCharsReducedFromTextField spaces followed by
                                                    // the recalled text and the active employee's
                                                    // initials.
                                                    batch.Source = TimeSlot.TimeSlotSource.Recall;
                                                    batch.Subject = new string(' ', TimeSlot.NumbOfCharsReducedFromTextField);
                                                    batch.Subject += Properties.Resources.UIScheduler_Recalled + OpusGlobal.Instance().ActiveEmployee.Initials;
                                                    batch.RecallBragType = ((Int16)drBookings[0]["RecallBreakType"]);


                                                    if (assignSpecial) batch.AssignSpecialBooking = true;

                                                    // Keeps one slot per patient, the earliest. For
                                                    // example, if 10:00 is held and a 09:00 slot comes,
                                                    // the 10:00 slot is replaced; a slot at 11:00 would
                                                    // leave the 10:00 slot in place.
                                                    TimeSlot t = ts.GetDirectOccupiedTimeSlot(batch.PatientID);

                                                    if (t == null ||
                                                        (t != null && batch.StartTime < t.StartTime))
                                                    {
                                                        if (t != null)
                                                            ts.Remove(t);
                                                        ts.Add(batch);
                                                    }
                                                    // The row is deleted even when the slot was not
                                                    // kept, so the patient is not matched again during
                                                    // this search.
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
                            // A day without matching resources advances tick, which the bar's
                            // values are computed from.
                            progBar.Value = (int)Math.Round(((double)tickMax - tick / (tickMax - tick)) * 100);
                        }));
                        await TaskEx.Delay(50);
                    }
                    tick++;
                }

                // The next day starts from midnight, because currDay is always a date.
                currDay = currDay.AddDays(1);
            }
            if (progBar != null && !progBar.IsDisposed)
            {
                progBar.BeginInvoke(new MethodInvoker(() =>
                {
                    // The numerator and denominator are equal, so the bar ends at 100.
                    progBar.Value = (int)Math.Round(((double)(tickMax - tick) / (tickMax - tick)) * 100);
                }));
                await TaskEx.Delay(50);
            }
            return ts;
        }

    }
}
