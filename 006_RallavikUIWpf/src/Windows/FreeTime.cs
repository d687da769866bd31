/*
 * Holds one free time slot of an employee on a named resource at a business, keeping display names
 * and times of day in step with the IDs and dates set on it. Setting BusinessID or EmployeeID
 * looks up its displayed name through the global OpusGlobal instance. Setting StartDate or EndDate
 * copies its time of day into Start or End, which Duration then reads.
 */
using System;
using System.Drawing;

using OPUS.Global;

namespace Rallavik.UI.Wpf.Windows
{
    public class FreeTime
    {
        private int _businessID;
        private int _employeeID;
        private DateTime _startDate;
        private DateTime _endDate;

        /// <summary>
        /// Values go through the property setters, so both name lookups run on construction.
        /// </summary>
        public FreeTime(int businessID, int employeeID, int resourceID, string resourceName,
            DateTime start, DateTime end)
        {
            BusinessID = businessID;
            EmployeeID = employeeID;
            ResourceID = resourceID;
            ResourceName = resourceName;
            StartDate = start;
            Start = start.TimeOfDay;
            EndDate = end;
            End = end.TimeOfDay;
        }
        public int BusinessID
        {
            get { return _businessID; }
            set { _businessID = value;
                BusinessName = this.GetBusinessName();
            }
        }
        public int EmployeeID
        {
            get { return _employeeID; }
            set { _employeeID = value;
                EmployeeName = this.GetEmployeeName();
            }
        }
        public int ResourceID { get; set; }
        public DateTime StartDate
        {
            get { return _startDate; }
            set { _startDate = value;
            // Start is set from the date each time, but it can also be set on its own afterward
            // without changing StartDate.
            Start = StartDate.TimeOfDay;
            }
        }
        public DateTime EndDate 
        { 
            get { return _endDate; } 
            set { _endDate = value;
            End = EndDate.TimeOfDay;
            }
        }
        public TimeSpan Start { get; set; }
        public TimeSpan End { get; set; }
        public string BusinessName { get; set; }
        public string EmployeeName { get; set; }
        public string ResourceName { get; set; }

        /// <summary>
        /// Minutes between the times of day only, ignoring the dates: 09:00 to 17:30 gives 510,
        /// while 23:00 to 01:00 gives -1320.
        /// </summary>
        public double Duration
        {
            get { return End.TotalMinutes-Start.TotalMinutes; }
        }

        private string GetBusinessName()
        {
            return OpusGlobal.Instance().DSControlFiller.GetBusinessDisplayedNameByBusinessID(BusinessID);
        }

        private string GetEmployeeName()
        {
            return OpusGlobal.Instance().DSControlFiller.GetEmployeeDisplayedNameByEmployeeID(EmployeeID);
        }

        public Color bgColor { get; set; }
    }
}
