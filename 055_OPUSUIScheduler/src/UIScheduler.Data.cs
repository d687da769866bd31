/*
 * Copies scheduler bookings and working hours from their in-memory objects into DataSet rows,
 * fills the planner's DataSet fields from the scheduler web service reached through
 * OpusGlobal.Instance(), and writes changed DataSets back. ConvertBookingToDataSet and
 * ConvertWorkingHourToDataSet fill a row the caller supplies, turning zero IDs, empty GUIDs and
 * sentinel dates into DBNull and rebuilding the Period, lnkBookingTreatment and Record child rows.
 * GetBookingsWorkingHoursFromDB keeps a per-employee record of the date range already fetched in
 * arrBookingsHash, widens the range to cover the days being shown, and then calls either the
 * call-center loaders or the per-employee loaders. Those loaders store their results in fields
 * such as _dsSchedulerBooking, _dsPlannerNote, _dsWorkPeriod, _dsWorkDay and _dsPreblock, which
 * other code reads. The Save methods send only GetChanges() to the service and then merge the sent
 * changes back into the source DataSet.
 */
using System;
using System.Collections;
using System.Data;
using OPUS.Global;
using OPUS.BusinessLogic.Helpers;
using OPUS.UI.General;
using OPUS.Data.Dental;
using OPUS.Data.Scheduler;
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
        /// Converts the booking to data set.
        /// </summary>
        /// <param name="drBooking">The dr booking.</param>
        /// <param name="booking">The booking.</param>
        /// <param name="dsBooking">The booking.</param>
        /// <returns>DataRow.</returns>
        private DataRow ConvertBookingToDataSet(DataRow drBooking, Booking booking, DataSet dsBooking)
        {
            // Zero in an ID property means "none" here, so the column gets DBNull instead of 0.
            // The same rule is used for the resource, actor, business, booking model and
            // deleted-by user IDs below.
            if (booking.RespEmployeeID == 0)
            {
                drBooking["RespEmployee_ID"] = System.DBNull.Value;
            }
            else
            {
                drBooking["RespEmployee_ID"] = booking.RespEmployeeID;
            }
            // A missing Resource object and a Resource whose ID is 0 both give a NULL Resource_ID.
            if (booking.Resource != null)
            {
                if (booking.Resource.ID != 0)
                {
                    drBooking["Resource_ID"] = booking.Resource.ID;
                }
                else
                {
                    drBooking["Resource_ID"] = System.DBNull.Value;
                }
            }
            else
            {
                drBooking["Resource_ID"] = System.DBNull.Value;
            }

            drBooking["RegByUser_ID"] = booking.RegByUserID;
            // Patient is dereferenced without a null check, so a booking must always carry a
            // Patient object here.
            if (booking.Patient.ActorID != 0)
            {
                drBooking["Actor_ID"] = booking.Patient.ActorID;
            }
            else
            {
                drBooking["Actor_ID"] = System.DBNull.Value;
            }
            // Null and empty GUID strings both become DBNull. The same rule applies to the recall
            // batch and recall GUIDs further down.
            if (booking.BookingCategoryGUID != "" && booking.BookingCategoryGUID != null)
            {
                drBooking["BookingCategory_GUID"] = booking.BookingCategoryGUID;
            }
            else
            {
                drBooking["BookingCategory_GUID"] = System.DBNull.Value;
            }
            // Start combines the booking's calendar day with StartHour and StartMinute. Seconds
            // are always 0.
            drBooking["Start"] = new DateTime(booking.Date.Year, booking.Date.Month, booking.Date.Day, booking.StartHour, booking.StartMinute, 0);
            // A booking that ends at midnight reports its end as 24:00, but the DateTime
            // constructor on the next line accepts hours 0 to 23 only. ChangeTime is therefore
            // called with one minute less duration. For example, a start of 23:00 with duration 60
            // becomes ChangeTime(23, 0, 59). This changes the Booking object passed in. Duration
            // is read after this call, so it reflects whatever ChangeTime set.
            if (booking.EndHour == 24 && booking.EndMinute == 0)
            {
                booking.ChangeTime(booking.StartHour, booking.StartMinute, booking.Duration - 1);
            }
            drBooking["End"] = new DateTime(booking.Date.Year, booking.Date.Month, booking.Date.Day, booking.EndHour, booking.EndMinute, 0);
            drBooking["Duration"] = booking.Duration;
            drBooking["IsRecurring"] = booking.IsRecurring;
            drBooking["Description"] = booking.Description;
            drBooking["BookingCode"] = booking.BookingCode;
            drBooking["Busy"] = booking.Busy;
            drBooking["Private"] = booking.Private;
            drBooking["AllDayEvent"] = booking.AllDayEvent;
            drBooking["SetToBeCalled"] = booking.SetToBeCalled;
            drBooking["Called"] = booking.Called;
            drBooking["DeliveryMessageType"] = booking.DeliveryMessageType;
            drBooking["CreatedInWorkScheduleMode"] = booking.CreatedInWorkScheduleMode;
            // The column is only written when the date is present. Otherwise it keeps whatever
            // value the row already had.
            if (booking.AnnouncedDidNotTurnUpDate != null)
            {
                drBooking["AnnouncedDidNotTurnedUp"] = booking.AnnouncedDidNotTurnUpDate;
            }
            drBooking["QuickCallSystem"] = booking.QuickCallSystem;
            // new DateTime(0) equals DateTime.MinValue and serves as the "not arrived" marker. It
            // is stored as NULL.
            if (booking.PatientHasArrived != new DateTime(0))
            {
                drBooking["PatientHasArrived"] = booking.PatientHasArrived;
            }
            else
            {
                drBooking["PatientHasArrived"] = System.DBNull.Value;
            }
            if (booking.BusinessID != 0)
            {
                drBooking["Business_ID"] = booking.BusinessID;
            }
            else
            {
                drBooking["Business_ID"] = System.DBNull.Value;
            }
            if (booking.RecallBatch_GUID != "" && booking.RecallBatch_GUID != null)
            {
                drBooking["RecallBatch_GUID"] = booking.RecallBatch_GUID;
            }
            else
            {
                drBooking["RecallBatch_GUID"] = System.DBNull.Value;
            }
            if (booking.Recall_GUID != "" && booking.Recall_GUID != null)
            {
                drBooking["Recall_GUID"] = booking.Recall_GUID;
            }
            else
            {
                drBooking["Recall_GUID"] = System.DBNull.Value;
            }
            drBooking["Status"] = booking.Status;
            // Like AnnouncedDidNotTurnedUp, OriginalBookingID is only written when present. An
            // existing row keeps its earlier value when the property is null.
            if (booking.OriginalBookingID != null)
            {
                drBooking["OriginalBookingID"] = booking.OriginalBookingID;
            }
            // Called was written from booking.Called above. This step only matters when that value
            // was DBNull, and it turns it into false.
            if (drBooking["Called"] == System.DBNull.Value)
            {
                drBooking["Called"] = false;
            }
            if (booking.SMSReminder == null)
            {
                booking.SMSReminder = System.DBNull.Value;
            }
            else
            {
                drBooking["SMSReminder"] = booking.SMSReminder;
            }
            if (booking.BookingModel_ID == 0)
            {
                drBooking["BookingModel_ID"] = System.DBNull.Value;
            }
            else
            {
                drBooking["BookingModel_ID"] = booking.BookingModel_ID;
            }
            // ChangeInWeb and CancelInWeb are stored as the integers 1 and 0, not as booleans.
            if (booking.ChangeInWeb)
                drBooking["ChangeInWeb"] = 1;
            else
                drBooking["ChangeInWeb"] = 0;

            if (booking.CancelInWeb)
                drBooking["CancelInWeb"] = 1;
            else
                drBooking["CancelInWeb"] = 0;

            if (booking.DeletedByUserID == 0)
                drBooking["DeletedByUser_ID"] = System.DBNull.Value;
            else
                drBooking["DeletedByUser_ID"] = booking.DeletedByUserID;
            // DateTime.MinValue is the "not deleted" marker for DeletedDate.
            if (booking.DeletedDate == DateTime.MinValue)
                drBooking["DeletedDate"] = System.DBNull.Value;
            else
                drBooking["DeletedDate"] = booking.DeletedDate;

            #region Period

            // delete allready added periods to booking
            foreach (DataRow drPeriod in drBooking.GetChildRows("Period"))
            {
                // Every existing Period child is deleted before the periods are written again from
                // booking.Periods, so the row's periods always mirror the object. ADO.NET removes
                // rows that were only Added and marks saved rows as Deleted. The relation named
                // "Period" must exist in the row's DataSet.
                drPeriod.Delete();
            }

            // add period if none exists
            if (booking.Periods.Count == 0)
            {
                // A booking without periods still gets one period row. It covers the whole
                // Duration for the responsible employee, with Pride 1. PeriodStart is booking.Date
                // as it stands, without StartHour or StartMinute added, and PeriodEnd is that
                // value plus Duration minutes.
                DataRow drPeriod = dsBooking.Tables["Period"].NewRow();
                // The period is linked through the booking row's BookingID, so drBooking must
                // already hold its key before this method runs.
                drPeriod["Booking_ID"] = drBooking["BookingID"];
                drPeriod["Employee_ID"] = booking.RespEmployeeID;
                drPeriod["PeriodStart"] = booking.Date;
                drPeriod["PeriodEnd"] = booking.Date.AddMinutes(booking.Duration);
                drPeriod["PeriodDuration"] = booking.Duration;
                drPeriod["Pride"] = 1;
                dsBooking.Tables["Period"].Rows.Add(drPeriod);
            }
            else
            {
                foreach (Period itemPeriod in booking.Periods)
                {
                    // Each period starts on the booking's day at the period's own hour and minute,
                    // and ends Duration minutes later. For example, 9:30 with 45 minutes gives
                    // PeriodEnd 10:15.
                    DateTime periodDateTime = new DateTime(booking.Date.Year, booking.Date.Month, booking.Date.Day, itemPeriod.StartHour, itemPeriod.StartMinute, 0);
                    DataRow drPeriod = dsBooking.Tables["Period"].NewRow();
                    drPeriod["Booking_ID"] = drBooking["BookingID"];
                    // An EmployeeID of 0 on a period becomes NULL. Contrast this with the default
                    // period above, which writes RespEmployeeID unchanged.
                    if (itemPeriod.EmployeeID == 0)
                    {
                        drPeriod["Employee_ID"] = System.DBNull.Value;
                    }
                    else
                    {
                        drPeriod["Employee_ID"] = itemPeriod.EmployeeID;
                    }
                    drPeriod["PeriodStart"] = periodDateTime;
                    drPeriod["PeriodEnd"] = periodDateTime.AddMinutes(itemPeriod.Duration);
                    drPeriod["PeriodDuration"] = itemPeriod.Duration;
                    // Pride is an enum on Period and is stored as its integer value.
                    drPeriod["Pride"] = (int) itemPeriod.Pride;
                    dsBooking.Tables["Period"].Rows.Add(drPeriod);
                }
            }
            #endregion

            #region Treatment
            DataRow[] lnkBookingTreatmentRows;
            // These are the treatment links the row had before this call. They are compared
            // against booking.Treatments to find links the user removed.
            lnkBookingTreatmentRows = drBooking.GetChildRows("lnkBookingTreatment");
            if (lnkBookingTreatmentRows.Length > 0)
            {
                // A link whose ID is positive and no longer found in booking.Treatments is
                // deleted. Links with an ID of 0 or less are left as they are here.
                foreach (DataRow drlnkBookingTreatment in lnkBookingTreatmentRows)
                {
                    // determine if lnkBookingtreatment rows are deleted in the ud ud querypanel
                    if ((Int32)drlnkBookingTreatment["lnkBookingTreatmentID"] > 0
                        && booking.Treatments.IndexOf((int)drlnkBookingTreatment["lnkBookingTreatmentID"]) == -1)
                    {
                        foreach (DataRow drRecord in drlnkBookingTreatment.GetChildRows("Record"))
                        {
                            // Before the link itself is deleted, only its child Record rows whose
                            // Status is "P" are deleted. Records with any other status stay in the
                            // DataSet.
                            if ("P".Equals(drRecord["Status"]))
                            {
                                drRecord.Delete();
                            }
                        }
                        drlnkBookingTreatment.Delete();
                    }
                }
            }
            // New link rows are only written when the booking has treatments and is not being
            // deleted. A deleted booking therefore keeps only the link deletions made above.
            if (booking.Treatments.Count > 0 && booking.Status != eBookingStatus.Deleted)
            {
                lnkBookingTreatmentRows = drBooking.GetChildRows("lnkBookingTreatment");
                foreach (Treatment t in booking.Treatments)
                {
                     
                    // A fresh link row is created for every treatment in booking.Treatments. It is
                    // added to the table only at the end of the loop body, after its record
                    // handling.
                    DataRow drlnkBookingTreatment = dsBooking.Tables["lnkBookingTreatment"].NewRow();
                    drlnkBookingTreatment["Booking_ID"] = drBooking["BookingID"];
                    drlnkBookingTreatment["Treatment_GUID"] = t.TreatmentGUID;
                    drlnkBookingTreatment["IsMain"] = t.IsMain;
                    // A price of 0 is stored as NULL Amount.
                    if (t.Price != 0)
                        drlnkBookingTreatment["Amount"] = t.Price;
                    else
                        drlnkBookingTreatment["Amount"] = System.DBNull.Value;

                    if (t.InsurancePriceList_GUID != null)
                        drlnkBookingTreatment["InsurancePriceList_GUID"] = t.InsurancePriceList_GUID;
                    else
                        drlnkBookingTreatment["InsurancePriceList_GUID"] = System.DBNull.Value;

                    if (t.PriceList_GUID != null)
                        drlnkBookingTreatment["PriceList_GUID"] = t.PriceList_GUID;
                    else
                        drlnkBookingTreatment["PriceList_GUID"] = System.DBNull.Value;

                    // A PriceRateType that is null or ePriceRate.Zero is stored as NULL. Any other
                    // rate is stored as the enum value.
                    if ( t.PriceRateType == null || t.PriceRateType == ePriceRate.Zero  )
                        drlnkBookingTreatment["PriceRateType"] = System.DBNull.Value;
                    else
                        drlnkBookingTreatment["PriceRateType"] = t.PriceRateType;

                    // If the treatment already carries a dental record ID, the link points at it
                    // directly. Otherwise the code below clears DentalRecord_ID and may move a
                    // previous value into OldRecord_ID.
                    if (t.DentalRecord_ID != null)
                    {
                        drlnkBookingTreatment["DentalRecord_ID"] = t.DentalRecord_ID;
                    }
                    else
                    {
                        //  it is a procedure planned in the Advanece UD/UD querypanel
                        //  if there is no Record_ID and no record in the data
                        if( drlnkBookingTreatment["OldRecord_ID"] ==  DBNull.Value )
                        {
                            if (t.DentalRecord_ID == null && 
                                drlnkBookingTreatment["DentalRecord_ID"] !=  DBNull.Value )
                            {
                                // it is treatment that has been deleted
                                drlnkBookingTreatment["OldRecord_ID"] = drlnkBookingTreatment["DentalRecord_ID"];
                            }
                        }
                        DataRow[] drRecord = drlnkBookingTreatment.GetChildRows("Record");
                        if (drRecord.Length > 0)
                        {
                            drlnkBookingTreatment["DentalRecord_ID"] = System.DBNull.Value;
                        }
                        else
                        {
                            drlnkBookingTreatment["DentalRecord_ID"] = System.DBNull.Value;
                        }
                    }

                    // Record rows are only created or updated when the treatment has a
                    // DataBookingTreatmentItem and the link has no OldRecord_ID.
                    if ( t.DataBookingTreatmentItem != null && drlnkBookingTreatment["OldRecord_ID"] == DBNull.Value )
                    {
                        DataRow drRecordRow;
                        DataRow[] dr = drlnkBookingTreatment.GetChildRows("Record");
                        // When the link has no Record children and the item is not flagged for
                        // deletion, an existing Record row with the link's DentalRecord_ID is
                        // looked up first. If one is found it is reparented to this link. If none
                        // is found, or there is no ID, a new row is made.
                        if (dr.Length == 0  && !t.DataBookingTreatmentItem.Delete )
                        {
                            if (drlnkBookingTreatment["DentalRecord_ID"] != DBNull.Value)
                            {
                                // This DataTable.Select filter matches on the numeric RecordID.
                                // For example, DentalRecord_ID 123 gives the filter "RecordID =
                                // 123".
                                string findTreatment = "RecordID = " + drlnkBookingTreatment["DentalRecord_ID"].ToString();
                                DataRow[] dr1 = dsBooking.Tables["Record"].Select(findTreatment);
                                if (dr1.Length > 0)
                                {
                                    drRecordRow = dr1[0];
                                    drRecordRow.SetParentRow(drlnkBookingTreatment);
                                }
                                else
                                {
                                    drRecordRow = dsBooking.Tables["Record"].NewRow();
                                }
                            }
                            else
                            {
                                drRecordRow = dsBooking.Tables["Record"].NewRow();
                            }
                        }
                        else
                        {
                            // If the link already has Record children, the first one is reused.
                            // Otherwise a new row is created.
                            drRecordRow = dr.Length > 0 ? dr[0] : dsBooking.Tables["Record"].NewRow();
                        }

                        // Only an item that is both flagged Delete and in status "P" removes its
                        // record row. A Delete flag with any other status falls through and
                        // overwrites the row's fields.
                        if (t.DataBookingTreatmentItem.Delete && t.DataBookingTreatmentItem.Status == "P")
                        {
                            drRecordRow.Delete();
                        }
                        else
                        {
                            drRecordRow["RecordID"] = t.DataBookingTreatmentItem.RecordID;
                            drRecordRow["Treatment_GUID"] = t.DataBookingTreatmentItem.TreatmentGUID;
                            drRecordRow["PriceList_GUID"] = t.DataBookingTreatmentItem.PriceListGUID;
                            drRecordRow["InsurancePriceList_GUID"] = t.DataBookingTreatmentItem.InsurancePriceListGUID;
                            drRecordRow["User_ID"] = t.DataBookingTreatmentItem.UserID;
                            drRecordRow["CustomerID"] = t.DataBookingTreatmentItem.CustomerID;
                            drRecordRow["EmployeeLicenseID"] = t.DataBookingTreatmentItem.EmployeeLicenseID;
                            drRecordRow["BusinessLicenseID"] = t.DataBookingTreatmentItem.BusinessLicenseID;
                            drRecordRow["Amount"] = t.DataBookingTreatmentItem.Amount;
                            drRecordRow["Status"] = t.DataBookingTreatmentItem.Status;

                            // PriceRate is stored as a one-letter code: High becomes "H", Middle
                            // "M", Low "L" and Europe "E". Any other value, such as Zero, leaves
                            // the column's previous content unchanged.
                            switch (t.DataBookingTreatmentItem.PriceRate)
                            {
                                case ePriceRate.High:
                                    drRecordRow["PriceRate"] = "H";
                                    break;
                                case ePriceRate.Middle:
                                    drRecordRow["PriceRate"] = "M";
                                    break;
                                case ePriceRate.Low:
                                    drRecordRow["PriceRate"] = "L";
                                    break;
                                case ePriceRate.Europe:
                                    drRecordRow["PriceRate"] = "E";
                                    break;
                            }
                            // The link is pointed at the record's RecordID, so the link and the
                            // record stay paired after this step.
                            drlnkBookingTreatment["DentalRecord_ID"] = drRecordRow["RecordID"];
                            // The record is added to the table only if it is neither an existing
                            // child nor already in the table. DataTable.Rows.Add throws when a row
                            // already belongs to the table, so this check prevents that.
                            if (dr.Length == 0 && dsBooking.Tables["Record"].Rows.IndexOf(drRecordRow) == -1)
                            {
                                dsBooking.Tables["Record"].Rows.Add(drRecordRow);
                            }
                        }
                    }                    
                    // The link row joins the lnkBookingTreatment table only after its
                    // DentalRecord_ID and OldRecord_ID have been settled.
                    dsBooking.Tables["lnkBookingTreatment"].Rows.Add(drlnkBookingTreatment);
                }
            }
            #endregion

            // The same row instance that was passed in is returned, now filled. The caller decides
            // whether it still has to be added to its table.
            return drBooking;
        }


        /// <summary>
        /// Converts the working hour to data set.
        /// </summary>
        /// <param name="drWorkingHour">The dr working hour.</param>
        /// <param name="workingHour">The working hour.</param>
        /// <param name="dsWorkingHour">The ds working hour.</param>
        /// <returns>DataRow.</returns>
        private DataRow ConvertWorkingHourToDataSet(DataRow drWorkingHour, WorkingHour workingHour, DataSet dsWorkingHour)
        {
            // Employee_ID is written as is. Unlike the booking's responsible employee, 0 is not
            // turned into NULL here.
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
            // An end hour of 24 cannot be passed to the DateTime constructor. PeriodEnd is
            // therefore stored as 23:59:59 on the same day. For example, a 20:00 to 24:00 slot is
            // saved as 20:00 to 23:59:59.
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
            // Generated_ID and Deleted_ID are only written when non-zero. Otherwise the row keeps
            // whatever those columns already held.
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
            // Both loads use today as the start and end day for the active employee. The work
            // schema is asked for with noOfDays 0.
            this.GetBookingPlannerNoteDynamic(DateTime.Today, DateTime.Today, OpusGlobal.Instance().ActiveEmployee.ActorID);
            this.GetEmployeeWorkingSchema(DateTime.Today, DateTime.Today, OpusGlobal.Instance().ActiveEmployee.ActorID.ToString(), 0);
            // The result is always true. Failures from the service calls surface as exceptions,
            // not as false.
            return true;
        }
        /// <summary>
        /// Gets the scheduler settings.
        /// </summary>
        internal void GetSchedulerSettings()
        {
            // The Scheduler setting group is read into _groupSettings. SaveSchedulerSettings calls
            // this again after saving.
            OpusSetting setting = new OpusSetting(false);
            _groupSettings = setting.GetSettingGroup(SettingGroup.Scheduler);
        }
        #region dynamic
        /// <summary>
        /// Gets the planner dynamic.
        /// </summary>
        protected internal virtual void GetPlannerDynamic()
        {
            // Only the planner's basic data selection is requested. The result replaces _dsPlanner
            // entirely.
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
            if (getFromDate != DateTime.MinValue)
            {
                // Each date-range loader passes the same resource list string from
                // GetResourceConcatString along with its own filters.
                string resources = GetResourceConcatString();

                // The result goes to _dsWorkDay, which GetBookingsWorkingHoursFromDB reads
                // straight after this call. A DateTime.MinValue start means "no date" and skips
                // the request.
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
            // DateTime.MinValue and DateTime.MaxValue act as "no date" markers. With either
            // marker, the service is not called and _dsWorkPeriod is set to null.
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
            // This is the call-center variant. It sends no employee ID, only the date range, the
            // resource list and noOfDays.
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
            // Like the work schema loader, a missing start or end date skips the service call.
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

                // This is the call-center variant of the preblock load. It filters by date range
                // and resources only.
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
            // Unlike the other loaders, missing dates are not skipped here. They are replaced with
            // the current moment, so the request always runs.
            if (getFromDate == DateTime.MinValue)
            {
                getFromDate = DateTime.Now;
            }
            if (getToDate == DateTime.MinValue || getToDate == DateTime.MaxValue)
            {
                getToDate = DateTime.Now;
            }
            string resources = GetResourceConcatString();
            // The time around the service call is measured and logged together with the server's
            // own duration.
            DateTime Start = DateTime.Now;

            this._dsSchedulerBooking = OpusGlobal.Instance().SchedulerWebService.GetBookingDynamic(BookingDataSelection.All_, getFromDate, getToDate, employeeID.ToString(), resources, eBookingSearchCriteria.All);
            DateTime Stop = DateTime.Now;
            // This requires the returned DataSet to contain a table named SQLServerInfo with at
            // least one row whose Duration holds an Int32. Without it, the line throws before the
            // planner notes are loaded.
            int time = (int)this._dsSchedulerBooking.Tables["SQLServerInfo"].Rows[0]["Duration"];
            PerformanceLoggerHelper.AddSQLServerExecutionTime(Start, Stop, time, "GetBookingDynamic");
            // Planner notes are fetched for the same range, employee and resources as the
            // bookings. They are fetched only after the bookings call and the timing step have
            // succeeded.
            _dsPlannerNote = OpusGlobal.Instance().SchedulerWebService.GetPlannerNoteList(getFromDate, getToDate, employeeID, resources);
        }
        /// <summary>
        /// Gets the booking planner note dynamic callcenter.
        /// </summary>
        /// <param name="getFromDate">Get from date.</param>
        /// <param name="getToDate">Get to date.</param>
        protected internal virtual void GetBookingPlannerNoteDynamicCallcenter(DateTime getFromDate, DateTime getToDate)
        {
            // Missing dates are replaced with the current moment, as in the per-employee version.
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
            // As in the per-employee version, the SQLServerInfo table must be present in the
            // result for this cast to succeed.
            int time = (int)this._dsSchedulerBooking.Tables["SQLServerInfo"].Rows[0]["Duration"];
            PerformanceLoggerHelper.AddSQLServerExecutionTime(Start, Stop, time, "GetBookingDynamicCallcenter");

            _dsPlannerNote = OpusGlobal.Instance().SchedulerWebService.GetPlannerNoteListCallcenter(getFromDate, getToDate, resources);
        }
        /// <summary>
        /// Gets the resource list.
        /// </summary>
        protected internal virtual void GetResourceList()
        {
            // The resource list is requested with the argument true and stored in _dsResourceList.
            _dsResourceList = OpusGlobal.Instance().SchedulerWebService.GetResourceList(true);
        }
        /// <summary>
        /// Saves the preblock dynamic.
        /// </summary>
        /// <param name="dsPreblock">The ds preblock.</param>
        internal void SavePreblockDynamic(DataSet dsPreblock)
        {

            // GetChanges returns null when nothing was added, changed or deleted. In that case
            // nothing is sent or merged.
            DataSet dsPreblockChanges = dsPreblock.GetChanges();
            if (dsPreblockChanges != null)
            {
                OpusGlobal.Instance().SchedulerWebService.SavePreblockDynamic(dsPreblockChanges);
            }
            if (dsPreblockChanges != null)
            {
                // With preserveChanges false, values from dsPreblockChanges overwrite the matching
                // rows of dsPreblock.
                dsPreblock.Merge(dsPreblockChanges, false);
            }
            // All rows end up Unchanged, whether or not anything was sent.
            dsPreblock.AcceptChanges();
        }
        /// <summary>
        /// Saves the working hour dynamic.
        /// </summary>
        /// <param name="dsWorkingHour">The ds working hour.</param>
        /// <param name="acceptChanges">if set to <c>true</c> [accept changes].</param>
        internal void SaveWorkingHourDynamic(DataSet dsWorkingHour, bool acceptChanges)
        {
            // Nothing happens at all, not even AcceptChanges, when the DataSet holds no pending
            // changes.
            DataSet dsWorkingHourChanges = dsWorkingHour.GetChanges();
            if (dsWorkingHourChanges != null)
            {
                OpusGlobal.Instance().SchedulerWebService.SaveWorkPeriodDynamic(dsWorkingHourChanges);
                
                DataTable tableWorkingHour = dsWorkingHour.Tables["WorkPeriod"];
                // Select with DataViewRowState.Added returns an array of the newly added rows, so
                // rows can be removed from the table while looping over that array. These rows are
                // dropped so that, after the merge, the copies from dsWorkingHourChanges are the
                // only ones left.
                foreach (DataRow dr in tableWorkingHour.Select("", "", DataViewRowState.Added))
                    tableWorkingHour.Rows.Remove(dr);

                if (dsWorkingHourChanges != null)
                {
                    dsWorkingHour.Merge(dsWorkingHourChanges, false);
                }
                // When acceptChanges is false, the merged rows keep their row states so that the
                // caller can still act on them.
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
            // groupSettings is saved, then the group is read again, so _groupSettings reflects
            // what is now stored.
            OpusGlobal.Instance().Setting.SaveSettingGroup(groupSettings);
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
            // The cache and all per-employee loads below are keyed by the active employee, not by
            // employeeList.
            int employeeID = OpusGlobal.Instance().ActiveEmployee.ActorID;
            bool dataLoaded = false;
            bool reload = false;
            DateTime endDate = displayToDate;
            int iDaysToFetch = 0;

            // arrBookingsHash maps an employee ID to a FetchedDataItem that records the date range
            // already fetched. Passing renewData true, or having no table yet, starts from an
            // empty cache and so forces a full load.
            if (arrBookingsHash == null || renewData)
            {
                arrBookingsHash = new Hashtable();
            }
            FetchedDataItem fetchedData = null;
            if (this.arrBookingsHash.Contains(employeeID) == true)
            {
                fetchedData = (FetchedDataItem)arrBookingsHash[employeeID];
                dataLoaded = true;
                // The shown range starts before the cached range, so the cache start is moved back
                // and a reload is flagged. If the shown end lies inside the cached range,
                // displayToDate is stretched to the cached end so that the reload covers the whole
                // cached span.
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
                        endDate = displayToDate;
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
            // Extra days past the shown end are fetched only for a first load or a reload, so that
            // moving forward by a few days can be served from the cache.
            if (dataLoaded == false || reload == true)
            {
                // In work-week mode, 6- or 7-day views fetch a full 7-day week and every other
                // size fetches 5 days.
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
                    // Outside work-week mode, 1- and 2-day views fetch 4 extra days, 3 to 7 fetch
                    // their own count, and any other size fetches none.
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
                // Look-ahead starts on the day after the last shown day. Moving backwards disables
                // the look-ahead entirely.
                DateTime getFromDate = displayToDate.AddDays(1);
                if (movePrevious)
                {
                    iDaysToFetch = 0;
                }
                // In work-week mode the start is walked back to a Monday. For example, if the
                // display ends on a Friday, the next day is Saturday, so the walk goes back to
                // that week's Monday. If the day after the end is already a Monday, it stays.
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

                // A work week adds iDaysToFetch consecutive midnight dates starting from that
                // Monday.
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
                    // When the planner shows only the days the employee works, the service's
                    // WorkPeriod rows pick the days. Each distinct PeriodStart day is added until
                    // iDaysToFetch days are collected.
                    if (drPlanner.ShowWhenEmpWorks)
                    {
                        GetEmployeeWoorkingDays(new DateTime(getFromDate.Year, getFromDate.Month, getFromDate.Day, 0, 0, 0), OpusGlobal.Instance().ActiveEmployee.ActorID, iDaysToFetch);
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


                        // This loop tops up the list with consecutive days. If no work day came
                        // back, getFromDate itself is added first. Otherwise counting continues
                        // from the last work day found. For example, with 4 wanted and 2 work days
                        // found, the 2 days after the second work day are added.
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
                                // ShowWeekDay is a bit mask of weekdays. A day is added only when
                                // its weekday bit is set, and None means every day is shown.
                                OpusWeekDay showWeekDay = (OpusWeekDay)drPlanner.ShowWeekDay;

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
                                    // With no weekday filter, getFromDate is added as is,
                                    // including any time of day it carries, and not rebuilt at
                                    // midnight like the other entries.
                                    vecDays.Add(new DateToDisplay(getFromDate));
                                }
                            }
                            getFromDate = getFromDate.AddDays(1);
                        }
                    }
                }
                // The last collected day becomes the new fetch end. If no day was collected, the
                // end stays at the shown end, or at the cached end it was stretched to.
                if (vecDays.Count > 0)
                {
                    endDate = vecDays[vecDays.Count - 1].Date;
                }
                if (fetchedData != null)
                {
                    fetchedData.EndDate = endDate;
                }
            }
            // A first load for this employee always fetches and records the range from the shown
            // start to the computed end in the cache.
            if (dataLoaded == false)
            {
                reload = true;
                arrBookingsHash.Add(employeeID, new FetchedDataItem(employeeID, DateTime.Now, displayFromDate, endDate));
            }
            if (reload == true)
            {
                // The CallCenter_AllOrNothing setting chooses between loading by resources only
                // and loading for the active employee plus employeeList. Both paths fill the same
                // booking, note, work-period and preblock fields.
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
                    int NotUsed = OpusGlobal.Instance().ActiveEmployee.ActorID;
                    GetPreblock(displayFromDate, endDate, NotUsed);
                    #endregion DynamicDB
                }
            }
            // The result tells the caller whether fresh data were loaded into the DataSet fields
            // during this call.
            return reload;
        }
    }
}
