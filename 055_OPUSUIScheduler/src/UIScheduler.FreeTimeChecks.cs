// The free-time check's result (UIScheduler.FreeTimeSearch's IsTimeSlotFreeForBooking and its booking, preblock and
// working-hour checks; the searches of UIScheduler.PlannerAndCopyWeek and .SearchOneEmployee) and the working-hour and
// preblock checks that IsTimeSlotFreeForBooking and SearchFreeBlockOneEmployee call. They read the WorkPeriod and
// Preblock tables of 022's GetDataForSearchFreeBooking (PeriodStart/PeriodEnd, Start/End, Employee_ID, Resource_ID,
// IsBlocking) as UIScheduler.FreeTimeSearch's booking check reads its Booking table.
// For ConvertDataToBookings, CreateBooking, ConvertDataRowToBooking, frmBooking and SchedulerUI: GetBookingCaption, a booking's text from the patient and the planner's show-in-booking settings (frmSchedulerSetting
// saves which parts show and their order), and GetPatientColour, the colour of the patient's age group.
using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Drawing;
using OPUS.Data.Scheduler;
using OPUS.Main;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler
    {
        public class TimeSlotIsFreeItem
        {
            /// <summary>The whole slot may be booked.</summary>
            public bool TimeSlotOK { get; set; }
            /// <summary>Where a search goes on when the slot is not free.</summary>
            public DateTime TimeSlotSearchDate { get; set; }

            public bool BookingChecked { get; set; }
            public bool BookingOK { get; set; }
            public DateTime BookingSearchDate { get; set; }
            public bool EmployeeFullyBooked { get; set; }
            public bool EmployeeOccupied { get; set; }
            public bool ResourceFullyBooked { get; set; }
            public bool ResourceOccupied { get; set; }
        }
    
        /// <summary>
        /// The slot lies inside one working period (WorkPeriod row) of its employee, on its resource where both
        /// name one. When it does not, TimeSlotOK is false and TimeSlotSearchDate tells where a search goes on:
        /// forward the start of the next working period of the employee, backward the latest start that ends
        /// with an earlier one (the slot's own end when there is none).
        /// </summary>
        private TimeSlotIsFreeItem IsTimeSlotWithInAScheduledPeriod(bool searchForward, TimeSlotIsFreeItem timeslotIsFreeItem, TimeSlot timeslot, DataSet ds, bool recall = false)
        {
            if (ds == null || !ds.Tables.Contains("WorkPeriod"))
            {
                timeslotIsFreeItem.TimeSlotOK = false;
                timeslotIsFreeItem.TimeSlotSearchDate = searchForward ? timeslot.EndDate : timeslot.Date.AddMinutes(-timeslot.Duration);
                return timeslotIsFreeItem;
            }
            DataTable workPeriods = ds.Tables["WorkPeriod"];
            int resourceID = timeslot.Resource != null ? timeslot.Resource.ID : 0;
            DateTime next = DateTime.MaxValue;
            DateTime previous = DateTime.MinValue;
            foreach (DataRow dr in workPeriods.Rows)
            {
                if (dr["Employee_ID"] is DBNull || (int)dr["Employee_ID"] != timeslot.RespEmployeeID)
                    continue;
                if (resourceID != 0 && workPeriods.Columns.Contains("Resource_ID") && !(dr["Resource_ID"] is DBNull) && (int)dr["Resource_ID"] != resourceID)
                    continue;
                if (recall && workPeriods.Columns.Contains("AcceptRecall") && !(dr["AcceptRecall"] is DBNull) && !(bool)dr["AcceptRecall"])
                    continue;
                DateTime start = (DateTime)dr["PeriodStart"];
                DateTime end = (DateTime)dr["PeriodEnd"];
                if (start <= timeslot.Date && end >= timeslot.EndDate)
                {
                    return timeslotIsFreeItem;
                }
                if (start > timeslot.Date && start < next)
                    next = start;
                if (end < timeslot.EndDate && end > previous)
                    previous = end;
            }
            timeslotIsFreeItem.TimeSlotOK = false;
            if (searchForward)
                timeslotIsFreeItem.TimeSlotSearchDate = next != DateTime.MaxValue ? next : timeslot.EndDate;
            else
                timeslotIsFreeItem.TimeSlotSearchDate = previous != DateTime.MinValue ? previous.AddMinutes(-timeslot.Duration) : timeslot.Date.AddMinutes(-timeslot.Duration);
            return timeslotIsFreeItem;
        }

        /// <summary>
        /// A blocking preblock (Preblock row, IsBlocking) of the slot's employee or resource that overlaps the
        /// slot makes it not free; the search goes on at the preblock's end (forward) or before its start
        /// (backward). With fullValidation a non-blocking preblock that lists booking categories
        /// (lnkPreblockBookingCategory) also keeps out a booking whose category it does not list.
        /// </summary>
        private TimeSlotIsFreeItem IsTimeSlotFreeForBookingPreblockCheck(bool searchForward, TimeSlotIsFreeItem timeslotIsFreeItem, TimeSlot timeslot, DataSet ds, bool fullValidation)
        {
            if (ds == null || !ds.Tables.Contains("Preblock"))
                return timeslotIsFreeItem;
            int resourceID = timeslot.Resource != null ? timeslot.Resource.ID : 0;
            string category = timeslot is Booking ? ((Booking)timeslot).BookingCategoryGUID : null;
            foreach (DataRow dr in ds.Tables["Preblock"].Rows)
            {
                bool employee = !(dr["Employee_ID"] is DBNull) && (int)dr["Employee_ID"] == timeslot.RespEmployeeID;
                bool resource = resourceID != 0 && !(dr["Resource_ID"] is DBNull) && (int)dr["Resource_ID"] == resourceID;
                if (!employee && !resource)
                    continue;
                DateTime start = (DateTime)dr["Start"];
                DateTime end = (DateTime)dr["End"];
                // Half-open, as TimeSlot.Contains: a preblock that only touches the slot does not overlap it.
                if (start >= timeslot.EndDate || end <= timeslot.Date)
                    continue;
                bool blocks = !(dr["IsBlocking"] is DBNull) && (bool)dr["IsBlocking"];
                if (!blocks && fullValidation && !string.IsNullOrEmpty(category) && ds.Tables.Contains("lnkPreblockBookingCategory"))
                {
                    DataRow[] links = ds.Tables["lnkPreblockBookingCategory"].Select("Preblock_ID = " + dr["PreblockID"]);
                    if (links.Length > 0)
                    {
                        blocks = true;
                        foreach (DataRow link in links)
                        {
                            if (string.Equals(link["BookingCategory_GUID"].ToString(), category, StringComparison.OrdinalIgnoreCase))
                                blocks = false;
                        }
                    }
                }
                if (blocks)
                {
                    timeslotIsFreeItem.TimeSlotOK = false;
                    timeslotIsFreeItem.TimeSlotSearchDate = searchForward ? end : start.AddMinutes(-timeslot.Duration);
                    return timeslotIsFreeItem;
                }
            }
            return timeslotIsFreeItem;
        }
    
        /// <summary>
        /// Saves the changed rows of a booking set (bookings, their periods and treatments) through the scheduler
        /// service, as SaveWorkingHourDynamic saves working hours: the added rows give way to the saved rows that
        /// the service hands back (with their new IDs), and the row states are accepted when acceptChanges is set.
        /// </summary>
        internal void SaveBookingDynamic(DataSet dsBooking, bool acceptChanges)
        {
            DataSet dsBookingChanges = dsBooking.GetChanges();
            if (dsBookingChanges != null)
            {
                DataSet dsSaved = OPUS.Global.OpusGlobal.Instance().SchedulerWebService.SaveBookingDynamic(dsBookingChanges);
                foreach (DataTable table in dsBooking.Tables)
                {
                    foreach (DataRow dr in table.Select("", "", DataViewRowState.Added))
                        table.Rows.Remove(dr);
                }
                dsBooking.Merge(dsSaved ?? dsBookingChanges, false);
            }
            if (acceptChanges)
                dsBooking.AcceptChanges();
        }
    
        /// <summary>
        /// The IDs of the planner's resources, separated by comma, as the scheduler service takes them (work periods,
        /// preblocks, bookings and notes of these resources). Virtual resources (employee columns) have no resource row
        /// and are left out, as CountResources(false) leaves them out.
        /// </summary>
        internal string GetResourceConcatString()
        {
            string resp = "";
            string sep = "";
            if (_resources == null)
                return resp;
            for (int i = 0; i < _resources.Count; i++)
            {
                Resource resource = _resources[i];
                if (resource == null || resource.Virtual)
                    continue;
                resp = resp + sep + resource.ID;
                sep = ",";
            }
            return resp;
        }
    
        /// <summary>
        /// OpusGlobal's employees were read anew (the constructor subscribes to EmployeesRefreshed): the employees
        /// this facade keeps are dropped, so that they are read again when next asked for.
        /// </summary>
        private void EmployeesRefreshed(object sender, EventArgs e)
        {
            _employess = null;
        }

        /// <summary>
        /// The flag of a day of the week, as a planner's weekday mask holds it (SchedulerUI tests the shown days with it).
        /// </summary>
        internal static OpusWeekDay GetWeekDay(DayOfWeek dayOfWeek)
        {
            switch (dayOfWeek)
            {
                case DayOfWeek.Monday: return OpusWeekDay.Monday;
                case DayOfWeek.Tuesday: return OpusWeekDay.Tuesday;
                case DayOfWeek.Wednesday: return OpusWeekDay.Wednesday;
                case DayOfWeek.Thursday: return OpusWeekDay.Thursday;
                case DayOfWeek.Friday: return OpusWeekDay.Friday;
                case DayOfWeek.Saturday: return OpusWeekDay.Saturday;
                default: return OpusWeekDay.Sunday;
            }
        }

        /// <summary>
        /// The booking's caption: the patient's name, and where the planner shows them its patient number, date of
        /// birth and the responsible employee's number, each at the position the settings give (1 first; equal or
        /// missing positions keep this order), joined by ", ". A maxLength above 0 cuts the caption to that length.
        /// </summary>
        internal string GetBookingCaption(OPUS.Data.Main.Patient patient, string employeeNo, int maxLength)
        {
            var parts = new List<KeyValuePair<int, string>>();
            if (patient != null)
            {
                string name = patient.DisplayedName;
                if (name.Trim() == "")
                    name = (patient.FirstName + " " + patient.LastName).Trim();
                parts.Add(new KeyValuePair<int, string>(groupSettings[PlannerSettings.PosName].ValueToInt32(), name));
                if (groupSettings[PlannerSettings.shwPatientNo].ValueToBool() && patient.CustomerNumber != 0)
                    parts.Add(new KeyValuePair<int, string>(groupSettings[PlannerSettings.PosPatientNo].ValueToInt32(), patient.CustomerNumber.ToString()));
                if (groupSettings[PlannerSettings.shwBirthDate].ValueToBool() && patient.BirthDate > DateTime.MinValue)
                    parts.Add(new KeyValuePair<int, string>(groupSettings[PlannerSettings.PosBirthDate].ValueToInt32(), patient.BirthDate.ToShortDateString()));
            }
            if (groupSettings[PlannerSettings.shwEmployeeNo].ValueToBool() && !string.IsNullOrEmpty(employeeNo))
                parts.Add(new KeyValuePair<int, string>(groupSettings[PlannerSettings.PosEmployeeNo].ValueToInt32(), employeeNo));

            // OrderBy is stable: parts with equal positions keep the order above.
            string caption = string.Join(", ", parts.OrderBy(part => part.Key).Select(part => part.Value).Where(text => text != "").ToArray());
            if (maxLength > 0 && caption.Length > maxLength)
                caption = caption.Substring(0, maxLength);
            return caption;
        }

        /// <summary>
        /// The colour a booking marks its patient with: the age group's colour where the planner shows oral health
        /// group colours, white for a block (no patient), without the setting or without an age group.
        /// </summary>
        internal Color GetPatientColour(bool isBlock, ePatientHealthGroup patientHealthGroup)
        {
            if (isBlock || !groupSettings[PlannerSettings.ShowOralHealthGroupColours].ValueToBool())
                return Color.White;
            switch (patientHealthGroup)
            {
                case ePatientHealthGroup.ChildSlotAge:
                    return OPUSColours.GetLightColour(OPUSColours.BGColour.Purple);
                case ePatientHealthGroup.ChildAge:
                    return OPUSColours.GetLightColour(OPUSColours.BGColour.Yellow);
                case ePatientHealthGroup.YoungAdult:
                    return OPUSColours.GetLightColour(OPUSColours.BGColour.Green);
                case ePatientHealthGroup.OldAge:
                    return OPUSColours.GetLightColour(OPUSColours.BGColour.Blue);
                default:
                    return Color.White;
            }
        }

        /// <summary>
        /// Used by OpenBooking and SchedulerUI's booking and print menus: the address-protection check
        /// before a protected patient's details are shown, as OpusGlobal makes it when such a patient is selected. A
        /// patient without protection passes; a protected one only when the login OpusGlobal.AddressProtectionLogin asks
        /// for succeeds, and that view is written to the audit log with the caller's table, type, event and text.
        /// </summary>
        internal bool AddressProtectionLogin(byte addressProtection, int actorID, AuditTable auditTable, AuditType auditType, AuditEvent auditEvent, string text)
        {
            if (!OPUS.BusinessLogic.Helpers.AddressProtection.HasAddressProtection(addressProtection))
                return true;
            var global = OPUS.Global.OpusGlobal.Instance();
            if (global.AddressProtectionLogin == null || !global.AddressProtectionLogin(actorID))
                return false;
            global.AuditAddRecord(null, new OPUS.Global.OpusAuditEventArgs(global.ActiveEmployee.ActorID, global.ActiveBusiness.ActorID, actorID, auditTable, 0, 0, auditType, auditEvent, AuditSeverity.Warning, text, false));
            return true;
        }

        /// <summary>
        /// The same check where the caller (SchedulerUI.bookingMI_Click) names the audit event by its number (9908): the
        /// event whose name carries that number (E9908_...).
        /// </summary>
        internal bool AddressProtectionLogin(byte addressProtection, int actorID, AuditTable auditTable, AuditType auditType, int auditEventNo, string text)
        {
            string name = Array.Find(Enum.GetNames(typeof(AuditEvent)), n => n.StartsWith("E" + auditEventNo + "_"));
            AuditEvent auditEvent = name != null ? (AuditEvent)Enum.Parse(typeof(AuditEvent), name) : (AuditEvent)auditEventNo;
            return AddressProtectionLogin(addressProtection, actorID, auditTable, auditType, auditEvent, text);
        }

        /// <summary>
        /// Saves a waiting-list set (ghost bookings, their periods, treatment links and history; SetToWaitingList's
        /// DSGhostBooking) through the scheduler service, as SchedulerUI saves its waiting list.
        /// </summary>
        internal void SaveWaitingListDynamic(DataSet dsWaitingList)
        {
            OPUS.Global.OpusGlobal.Instance().SchedulerWebService.SaveWaitingListDynamic(dsWaitingList);
        }
    }
}
