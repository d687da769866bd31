// Left out: members that wait for what stands nowhere in the build (the grid and its forms SchedulerUI/frmScheduler/frmBooking/OpusAppGrid and other screens of this part still out, 032's SMS, service members, types and enum members of other versions).
// Moved unchanged from UIScheduler.5.cs; each member with its first error:
//   private DataRow ConvertBookingToDataSet(DataRow drBooking, Booking booking, DataSet dsBook  --  CS0117: 'ePriceRate' does not contain a definition for 'Zero'
using System;
using System.Collections;
using System.Data;
using OPUS.Global;
using OPUS.BusinessLogic.Helpers;
using OPUS.UI.General;
using OPUS.Data.Dental;
using OPUS.Data.Scheduler;
// stands nowhere: using OPUS.Data.WebService;
using OPUS.Main;
using OPUS.General;
using OPUS.Data.Main;
using OPUS.Data;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler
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
            // An ID of zero means there is none and is stored as null. The same rule is used for
            // the other ID columns below.
            if (booking.RespEmployeeID == 0)
            {
                drBooking["RespEmployee_ID"] = System.DBNull.Value;
            }
            else
            {
                drBooking["RespEmployee_ID"] = booking.RespEmployeeID;
            }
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
            if (booking.Patient.ActorID != 0)
            {
                drBooking["Actor_ID"] = booking.Patient.ActorID;
            }
            else
            {
                drBooking["Actor_ID"] = System.DBNull.Value;
            }
            if (booking.BookingCategoryGUID != "" && booking.BookingCategoryGUID != null)
            {
                drBooking["BookingCategory_GUID"] = booking.BookingCategoryGUID;
            }
            else
            {
                drBooking["BookingCategory_GUID"] = System.DBNull.Value;
            }
            drBooking["Start"] = new DateTime(booking.Date.Year, booking.Date.Month, booking.Date.Day, booking.StartHour, booking.StartMinute, 0);
            // A booking that ends exactly at 24:00 is cut back by one minute, so its end becomes
            // 23:59. This must happen before the End column is built on the next lines, because a
            // DateTime cannot take hour 24. For example, a booking at 23:00 with a duration of 60
            // is saved with a duration of 59 and an end of 23:59.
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
            if (booking.AnnouncedDidNotTurnUpDate != null)
            {
                drBooking["AnnouncedDidNotTurnedUp"] = booking.AnnouncedDidNotTurnUpDate;
            }
            drBooking["QuickCallSystem"] = booking.QuickCallSystem;
            // A PatientHasArrived equal to DateTime(0) means the patient has not arrived and is
            // stored as null.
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
            if (booking.OriginalBookingID != null)
            {
                drBooking["OriginalBookingID"] = booking.OriginalBookingID;
            }
            // A Called value that is still null after the assignment is stored as false.
            if (drBooking["Called"] == System.DBNull.Value)
            {
                drBooking["Called"] = false;
            }
            // When SMSReminder is null, the row's SMSReminder column is left as it was.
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
            // The web flags are stored as 1 or 0, not as booleans.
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
            // A DeletedDate of DateTime.MinValue means the booking has not been deleted and is
            // stored as null.
            if (booking.DeletedDate == DateTime.MinValue)
                drBooking["DeletedDate"] = System.DBNull.Value;
            else
                drBooking["DeletedDate"] = booking.DeletedDate;

            #region Period

            // delete allready added periods to booking
            foreach (DataRow drPeriod in drBooking.GetChildRows("Period"))
            {
                drPeriod.Delete();
            }

            // add period if none exists
            if (booking.Periods.Count == 0)
            {
                // A booking with no periods gets one period for its whole duration. It starts at
                // booking.Date and uses the responsible employee and a Pride of 1.
                DataRow drPeriod = dsBooking.Tables["Period"].NewRow();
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
                    // Each period takes the booking's date and its own start time, and it ends
                    // after its own duration. For example, a start of 9:30 with 45 minutes ends at
                    // 10:15.
                    DateTime periodDateTime = new DateTime(booking.Date.Year, booking.Date.Month, booking.Date.Day, itemPeriod.StartHour, itemPeriod.StartMinute, 0);
                    DataRow drPeriod = dsBooking.Tables["Period"].NewRow();
                    drPeriod["Booking_ID"] = drBooking["BookingID"];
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
                    drPeriod["Pride"] = (int) itemPeriod.Pride;
                    dsBooking.Tables["Period"].Rows.Add(drPeriod);
                }
            }
            #endregion

            #region Treatment
            DataRow[] lnkBookingTreatmentRows;
            lnkBookingTreatmentRows = drBooking.GetChildRows("lnkBookingTreatment");
            if (lnkBookingTreatmentRows.Length > 0)
            {
                foreach (DataRow drlnkBookingTreatment in lnkBookingTreatmentRows)
                {
                    // determine if lnkBookingtreatment rows are deleted in the ud ud querypanel
                    if ((Int32)drlnkBookingTreatment["lnkBookingTreatmentID"] > 0
                        && booking.Treatments.IndexOf((int)drlnkBookingTreatment["lnkBookingTreatmentID"]) == -1)
                    {
                        foreach (DataRow drRecord in drlnkBookingTreatment.GetChildRows("Record"))
                        {
                            if ("P".Equals(drRecord["Status"]))
                            {
                                drRecord.Delete();
                            }
                        }
                        drlnkBookingTreatment.Delete();
                    }
                }
            }
            // A deleted booking gets no new treatment links. Otherwise one new link row is added
            // for each treatment on every call.
            if (booking.Treatments.Count > 0 && booking.Status != eBookingStatus.Deleted)
            {
                lnkBookingTreatmentRows = drBooking.GetChildRows("lnkBookingTreatment");
                foreach (Treatment t in booking.Treatments)
                {
                     
                    DataRow drlnkBookingTreatment = dsBooking.Tables["lnkBookingTreatment"].NewRow();
                    drlnkBookingTreatment["Booking_ID"] = drBooking["BookingID"];
                    drlnkBookingTreatment["Treatment_GUID"] = t.TreatmentGUID;
                    drlnkBookingTreatment["IsMain"] = t.IsMain;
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

                    // A price rate of Zero is stored as null, the same as no rate.
                    if ( t.PriceRateType == null || t.PriceRateType == ePriceRate.Zero  )
                        drlnkBookingTreatment["PriceRateType"] = System.DBNull.Value;
                    else
                        drlnkBookingTreatment["PriceRateType"] = t.PriceRateType;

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

                    // A dental record is written only for a treatment that carries an item and
                    // whose link has no OldRecord_ID.
                    if ( t.DataBookingTreatmentItem != null && drlnkBookingTreatment["OldRecord_ID"] == DBNull.Value )
                    {
                        DataRow drRecordRow;
                        DataRow[] dr = drlnkBookingTreatment.GetChildRows("Record");
                        // This picks the record row to use. It reuses the link's first child
                        // record when there is one. Otherwise it looks in the Record table for a
                        // record that matches DentalRecord_ID and moves that record under this
                        // link. If neither exists, it creates a new row.
                        if (dr.Length == 0  && !t.DataBookingTreatmentItem.Delete )
                        {
                            if (drlnkBookingTreatment["DentalRecord_ID"] != DBNull.Value)
                            {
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
                            drRecordRow = dr[0];
                        }

                        // Only a record with status "P" is deleted when its item is marked for
                        // deletion. In every other case the record's fields are overwritten from
                        // the item.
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

                            // The price rates High, Middle, Low and Europe are stored as H, M, L
                            // and E. Any other rate leaves the PriceRate column unchanged.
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
                            // The link points at the record that was just written, so the two stay
                            // matched on RecordID.
                            drlnkBookingTreatment["DentalRecord_ID"] = drRecordRow["RecordID"];
                            // A record row is added to the table only when it is new. Rows reused
                            // from a child or found by a search are already in the table.
                            if (dr.Length == 0 && dsBooking.Tables["Record"].Rows.IndexOf(drRecordRow) == -1)
                            {
                                dsBooking.Tables["Record"].Rows.Add(drRecordRow);
                            }
                        }
                    }                    
                    dsBooking.Tables["lnkBookingTreatment"].Rows.Add(drlnkBookingTreatment);
                }
            }
            #endregion

            return drBooking;
        }
    }
}
