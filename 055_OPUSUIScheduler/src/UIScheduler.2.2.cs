using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.Data.Scheduler;
// stands nowhere: using OpusMessage;
using Booking = OPUS.UI.Scheduler.Booking;
using Color = System.Drawing.Color;
using Font = System.Drawing.Font;
using Resources = OPUS.UI.Scheduler.Resources;
using Period = OPUS.UI.Scheduler.Period;
using Infragistics.Win.UltraWinGrid;
// stands nowhere: using OPUS.Main.MultiLang;
// stands nowhere: using OPUS.UI.General.DataCacheService;
// stands nowhere: using OPUS.BusinessLogic.PriceLists.Services;
using log4net;

namespace OPUS.UI.Scheduler
{
	public partial class UIScheduler : BaseUI
	{
	    #region Methods


        /// <summary>
        /// Used to build a search string to compare with stringcolunms (CheckStringProps) when searching for bookings in planner
        /// </summary>
        internal Booking CreateSearchBooking(DateTime date, int hour, int minute, int duration, int employeeID, int businessID, Resource resource)
        {
            Color bookingColour = Color.Transparent;
            string employeeNo = "";
            OPUS.Data.Main.DSControlFiller.EmployeeRow row = OpusGlobal.Instance().DSControlFiller.Employee.FindByActorID(employeeID);
            if(row!=null)
                employeeNo = row.EmployeeNo;

            // The employee number stays empty when the employee is not found in the control data.
            Booking b = new Booking(null, null, 0, employeeID, businessID, hour, minute, duration, "", "","", "", bookingColour, true, employeeNo);

            //Set the date
            b.Date = new DateTime(date.Year, date.Month, date.Day, hour, minute, 0);

            //Set the resource      
            b.Resource = resource;
            b.RegByUserID = OPUS.Global.OpusGlobal.Instance().ActiveUser.UserID;
            b.RegByUserName = OPUS.Global.OpusGlobal.Instance().ActiveUser.ShortName;

            return b;
        }




        /// <summary>
        /// Adds other-provider bookings to the same-day index, avoiding duplicates
        /// (a booking might already be in the index from Plan 1 data).
        /// </summary>
        private void SupplementSameDayIndex(List<Booking> otherProviderBookings)
        {
            if (_sameDayIndex == null || otherProviderBookings == null)
                return;

            foreach (Booking b in otherProviderBookings)
            {
                DateTime date = b.Date.Date;
                int patientID = b.Patient.ActorID;

                if (!_sameDayIndex.ContainsKey(date))
                    _sameDayIndex[date] = new Dictionary<int, List<Booking>>();
                if (!_sameDayIndex[date].ContainsKey(patientID))
                    _sameDayIndex[date][patientID] = new List<Booking>();

                // Avoid duplicates — check by BookingID
                var existing = _sameDayIndex[date][patientID];
                // Duplicates are found by BookingID, since a booking from the planner data can
                // come back again from the query.
                bool alreadyPresent = existing.Any(e => e.BookingID == b.BookingID);
                if (!alreadyPresent)
                    existing.Add(b);
            }
        }

        /// <summary>
        /// Returns a sibling label for a booking if the same patient has 2+ bookings on the same day.
        /// Returns null if the booking is the only one for this patient on this day.
        /// </summary>
        internal string GetSiblingLabel(int patientID, long bookingID, DateTime date)
        {
            if (_sameDayIndex == null || patientID == 0)
                return null;

            if (!_sameDayIndex.TryGetValue(date.Date, out var dayIndex))
                return null;
            if (!dayIndex.TryGetValue(patientID, out var patientBookings))
                return null;
            // A patient with only one booking that day gets no label.
            if (patientBookings.Count < 2)
                return null;

            // Sort by time to get a stable ordering
            var sorted = new List<Booking>(patientBookings);
            // Sorted by start minute of the day. For example, 08:15 sorts as 495 and 13:00 as 780.
            // The label is the booking's 1-based position out of the total, such as "2/3".
            sorted.Sort((x, y) => (x.StartHour * 60 + x.StartMinute).CompareTo(y.StartHour * 60 + y.StartMinute));

            for (int i = 0; i < sorted.Count; i++)
            {
                if (sorted[i].BookingID == bookingID)
                    return $"{i + 1}/{sorted.Count}";
            }

            // null also comes back when bookingID is not in that patient's list.
            return null;
        }

        /// <summary>
        /// Returns all bookings for a patient on a given date, excluding the specified booking.
        /// </summary>
        internal List<Booking> GetSameDayBookings(int patientID, DateTime date, long excludeBookingID)
        {
            if (_sameDayIndex == null || patientID == 0)
                return new List<Booking>();

            if (!_sameDayIndex.TryGetValue(date.Date, out var dayIndex))
                return new List<Booking>();
            if (!dayIndex.TryGetValue(patientID, out var patientBookings))
                return new List<Booking>();

            // The list returned is a new one, so callers can change it without changing the index.
            return patientBookings.Where(b => b.BookingID != excludeBookingID).ToList();
        }

        /// <summary>
        /// Returns true if the fetched working hours span multiple providers (multi-provider view active).
        /// </summary>
        internal bool IsMultiProviderView()
        {
            if (_fetchedWorkingHours == null)
                return false;

            int firstProvider = -1;
            foreach (WorkingHour wh in _fetchedWorkingHours)
            {
                if (wh.RespEmployeeID > 0)
                {
                    if (firstProvider < 0)
                        firstProvider = wh.RespEmployeeID;
                    else if (wh.RespEmployeeID != firstProvider)
                        return true;
                }
            }
            return false;
        }



	    #endregion



        /// <summary>
        /// Builds an index of same-day bookings per patient from already-fetched Plan 1 data.
        /// Index key: patient.ActorID → list of bookings for that patient on each date.
        /// </summary>
        private void BuildSameDayIndex(TimeSlots bookings)
        {
            _sameDayIndex = new Dictionary<DateTime, Dictionary<int, List<Booking>>>();
            foreach (Booking b in bookings)
            {
                if (b.Virtual || b.Patient == null || b.Patient.ActorID == 0 || b.Status != eBookingStatus.Open)
                    continue;

                DateTime date = b.Date.Date;
                int patientID = b.Patient.ActorID;

                if (!_sameDayIndex.ContainsKey(date))
                    _sameDayIndex[date] = new Dictionary<int, List<Booking>>();
                if (!_sameDayIndex[date].ContainsKey(patientID))
                    _sameDayIndex[date][patientID] = new List<Booking>();

                _sameDayIndex[date][patientID].Add(b);
            }
        }

        /// <summary>
        /// Fetches same-day bookings for patients that may have been handled by other providers.
        /// These bookings are fetched separately to show continuity-of-care indicators.
        /// </summary>
        private List<Booking> FetchOtherProviderSameDayBookings(TimeSlots bookings)
        {
            var result = new List<Booking>();

            // Collect unique patients from Plan 1 bookings
            var patients = new Dictionary<int, OPUS.Data.Main.Patient>();
            // The date range covers only the days of the bookings that qualify.
            DateTime earliest = DateTime.MaxValue, latest = DateTime.MinValue;
            foreach (Booking b in bookings)
            {
                if (b.Virtual || b.Patient == null || b.Patient.ActorID == 0 || b.Status != eBookingStatus.Open)
                    continue;
                patients[b.Patient.ActorID] = b.Patient;
                if (b.Date.Date < earliest) earliest = b.Date.Date;
                if (b.Date.Date > latest) latest = b.Date.Date;
            }

            if (patients.Count == 0)
                return result;

            // Query for all active bookings for these patients in the date range
            DataSet ds;
            try
            {
                // The end date is one day past the latest booking day, so the query reaches past
                // the start of that last day.
                ds = OpusGlobal.Instance().SchedulerWebService.GetActiveBookingsByPatients(
                    patients.Keys.ToList(), earliest, latest.AddDays(1));
            }
            catch
            {
                return result;
            }

            if (ds == null || !ds.Tables.Contains("Booking"))
                return result;

            // Parse results into Booking objects (only the fields needed for sibling detection)
            foreach (DataRow row in ds.Tables["Booking"].Rows)
            {
                int actorID = (int)row["Actor_ID"];
                // Rows for patients outside this set are skipped.
                if (!patients.TryGetValue(actorID, out OPUS.Data.Main.Patient patient))
                    continue;

                // Only the ID, patient, start and status are filled. These objects are used for
                // sibling detection only.
                result.Add(new Booking
                {
                    BookingID = Convert.ToInt64(row["BookingID"]),
                    Patient = patient,
                    Date = (DateTime)row["Start"],
                    Status = eBookingStatus.Open,
                    Virtual = false
                });
            }

            return result;
        }

        /// <summary>
        /// Checks if a proposed booking time range overlaps any existing booking on the
        /// same resource and date.
        /// </summary>
        internal bool HasOverlappingBooking(int resourceID, DateTime date,
            int startHour, int startMinute, int duration, long excludeBookingID)
        {
            // With no cached bookings or no positive duration, no overlap is reported.
            if (_fetchedBookings == null || duration <= 0)
                return false;

            int proposedStartMin = startHour * 60 + startMinute;
            int proposedEndMin = proposedStartMin + duration;

            foreach (Booking b in _fetchedBookings)
            {
                if (b.BookingID == excludeBookingID) continue;
                if (b.Status != eBookingStatus.Open) continue;
                // Bookings on other resources, other days or not open never block the time.
                if (b.Resource.ID != resourceID) continue;

                if (b.Date.Date != date.Date) continue;

                int existingStart = b.StartHour * 60 + b.StartMinute;
                int existingEnd = existingStart + b.Duration;

                // Overlap check: proposed starts before existing ends AND proposed ends after existing starts
                if (proposedStartMin < existingEnd && proposedEndMin > existingStart)
                    return true;
            }

            return false;
        }

		/// <summary>
		/// For each period of an open or cancelled booking that belongs to the active employee, a
		/// dark translucent block is added on every other resource where that employee works. This
		/// shows the employee as busy there.
		/// </summary>
		internal TimeSlots CreateGreyAreas(TimeSlots bookings, Columns columns, Form parentForm)
		{			
            TimeSlots greyBookings = new TimeSlots();		                     
			int employeeID = OPUS.Global.OpusGlobal.Instance().ActiveEmployee.ActorID;

            foreach (Booking booking in bookings)
            {
                // Bookings in the "Personal" column are skipped, so virtual copies get no grey
                // blocks.
                if (booking.Resource.Name != "Personal")
                {
                    if (booking.Status == eBookingStatus.Open || booking.Status == eBookingStatus.Cancelled)
                    {
                        int periodIndex = 1;
                        foreach (Period p in booking.Periods)
                        {
                            if (p.EmployeeID == employeeID)
                            {
                                for (int i = 0; i < resources.Count; i++)
                                {
                                    if (resources[i].ActiveEmployeeWorksAtResource == true &&
                                        resources[i] != booking.Resource)
                                    {
                                        // Grey-block IDs are negative, built from the booking,
                                        // period and resource index. BookingID 42, period 1,
                                        // resource index 3 gives -(420000 + 1 + 300) = -420301.
                                        long bookingID = (booking.BookingID * 10000 + periodIndex + 100 * i) * -1;
                                        // Entries with the same grey ID are removed from the
                                        // source list, not from greyBookings.
                                        if (bookings.GetByID(bookingID) != null)
                                            bookings.Remove(bookingID);

                                        DateTime date = new DateTime(booking.Date.Year, booking.Date.Month, booking.Date.Day, p.StartHour, p.StartMinute, 0);
                                        Booking b = new Booking();
                                        b.Resource = resources[i];
                                        b.ID = bookingID;
                                        b.Patient = null;
                                        b.Date = date;
                                        // The rows are copied from the period, so the grey block
                                        // covers the same rows as the period in the source column.
                                        b.RowStart = p.RowStart;
                                        b.RowEnd = p.RowEnd;
                                        b.RecallBatch_GUID = booking.RecallBatch_GUID;
                                        b.Recall_GUID = booking.Recall_GUID;
                                        b.Caption = "";
                                        b.PatientColor = Color.FromArgb(150, Color.Black);
                                        Period po = new Period(p.PeriodID * -1, b, p.StartHour, p.StartMinute, p.Duration,
                                                                p.Position, "", p.Colour, p.Pride);
                                        b.Periods.Add(po);
                                        greyBookings.Add(b);
                                    }
                                }
                            }
                            // The period index goes up for every period, so a period keeps the
                            // same grey ID whoever works on the others.
                            periodIndex++;
                        }
                    }
                }
            }
            return greyBookings;
		}
	}
}
