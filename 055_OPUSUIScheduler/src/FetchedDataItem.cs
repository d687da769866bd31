// UIScheduler.GetBookingsWorkingHoursFromDB keeps one of these per active employee in its
// cache (arrBookingsHash): when the employee's bookings were fetched and the date range they cover, which the next
// call widens when the shown days leave it.
using System;

namespace OPUS.UI.Scheduler
{
    internal class FetchedDataItem
    {
        public FetchedDataItem(int employeeID, DateTime fetched, DateTime startDate, DateTime endDate)
        {
            EmployeeID = employeeID;
            Fetched = fetched;
            StartDate = startDate;
            EndDate = endDate;
        }

        public int EmployeeID { get; private set; }
        public DateTime Fetched { get; set; }
        public DateTime StartDate { get; set; }
        public DateTime EndDate { get; set; }
    }
}
