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
	}
}
