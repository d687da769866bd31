/*
 * Books recall appointments for a list of patients into one employee's free time within a date
 * range, one booking per recall row at most, and then reports how many were made. BookRecallAsync
 * loads the employee's resources and the bookings already in the range into a working occupancy
 * table, and adds that employee's existing recall bookings to the recalls list. It then walks the
 * recall view in order. For each row it picks a booking model, reads provider limits, runs
 * SearchFreeBlockWithConditions off the UI thread, builds a Booking with periods and treatments,
 * and saves it through SaveBooking. A successful save adds the booking's periods to the occupancy
 * table so later rows cannot take the same time, writes the result back into the view row, may
 * create SMS messages and moves the recall's next date forward. A refused save searches again from
 * one minute later.
 */
#region Using Directives

using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.ServiceModel;
using System.Threading;
using System.Threading.Tasks;
using System.Windows.Forms;

using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Scheduler.Properties;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.Global;
using OPUS.Main;
using OPUS.Original.Controls;



using Main = OPUS.Main;

using log4net;
#endregion

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler : BaseUI
    {
        /// <summary>
        /// Results leave through side effects, because the return value is always null: the view
        /// rows get NewBookingDate, NewBookingResource and NewBookingEmployeeNo, saved bookings go
        /// into dsSchedulerBooking and the recalls list, and next-recall dates are updated on the
        /// server. The view's rows must carry the columns read below, such as ActorID, RecallGUID,
        /// HasRecallData, SelfCaller and TimeDesires. ct goes only to Task.Run, so a token that is
        /// already cancelled when a search is queued makes that await throw. That ends the run
        /// before the summary message.
        /// </summary>
        private async Task<TimeSlots> BookRecallAsync(Form parentForm, DateTime searchFromDate, DateTime searchToDate, 
                                          bool recallOtherEmployee, bool assignSpecial, DataView dvRecall, ProgressBar progBar,
                                          bool sendToUnverifiedGuardians, int employeeID, int duration, DataRow bookingModel,
                                          bool overrideMaxNoOfRecallsPerDay, CancellationToken ct, string recallBatch_GUID, string bookingCategoryGUID)
        {
            #region here we look through all recalls of this selected batch
            DateTime fromDate = searchFromDate, toDate = searchToDate;
            if (assignSpecial)
            {
                // Rows with the largest TimeDesiresSum come first and so get first pick of free
                // time. Each saved booking is added to the occupancy data that the searches for
                // later rows read.
                dvRecall.Sort = "TimeDesiresSum DESC";
            }
            // Widens the range to whole days. A search from 5 May 14:30 to 7 May 09:00 becomes 5
            // May 00:00:01 to 7 May 23:59:59.
            fromDate = new DateTime(fromDate.Year, fromDate.Month, fromDate.Day, 0, 0, 1);
            toDate = new DateTime(toDate.Year, toDate.Month, toDate.Day, 23, 59, 59);
            int minimumMinutes = 0;
            int maxRecalls = 0;
            int maxOverrideRecalls = 0;
            // countRecalls and lastRecallDateSet carry across all rows. Together they count the
            // bookings on the current calendar day, and both are handed to every search along with
            // maxRecalls.
            int countRecalls = 0;
            DateTime lastRecallDateSet = new DateTime();
            int recallsCount = 0;
            string empGUID = "";
            string resGUID = "";
            DataSet dsSchedulerBookingTemp = null;
            int lastBookingModelID = 0;
            // Next key for rows added to the occupancy table. It counts down -1, -2, -3, so each
            // added period row gets its own PeriodID.
            int tempID = -1;
            Booking searchBooking = null;


            // One step per recall row, including skipped rows, so the bar ends full when the loop
            // finishes normally.
            progBar.Maximum = dvRecall.Count;
            // hideNoRecallDataQuestion and cancelState remember the user's answers about patients
            // without recall data for the rest of the run, so the dialogs are not repeated for
            // each such patient.
            bool hideNoRecallDataQuestion = false;
            bool cancelState = false;
            #region create SMS, if needed.
            SMS tempSMSHandle;
            // One SMS handle serves the whole run. The guardian flag is set on it before any
            // message is built.
            tempSMSHandle = new SMS(OpusGlobal.Instance().ActiveBusiness.ActorID);
            tempSMSHandle.SendToUnverifiedGuardians = sendToUnverifiedGuardians;

            //Create template with empty data, to be used at SMS creation
            DataSet dsSMS = tempSMSHandle.GetSMSByBookingID(-1);

            #endregion
            // tempEmpID stays 0, so the resource lookup runs for every nonzero employeeID. empGUID
            // holds the employee ID as text and is compared as text with row values below.
            int tempEmpID = 0;
            empGUID = employeeID.ToString();
            if (tempEmpID != employeeID)
            {
                resGUID = "";
                // Joins the employee's non-null resource IDs with commas. Rows 4, null and 9 give
                // "4,9". resGUID stays empty when no resource is linked.
                foreach (DataRow dr1 in OpusGlobal.Instance().SchedulerWebService.GetEmployeeResourceByEmployeeID(employeeID).Tables["lnkEmployeeResource"].Rows)
                {
                    if (dr1["Resource_ID"] != System.DBNull.Value)
                    {
                        if (resGUID.Length == 0)
                        {
                            resGUID = dr1["Resource_ID"].ToString();
                        }
                        else
                        {
                            resGUID = resGUID + "," + dr1["Resource_ID"].ToString();
                        }
                    }
                }
            }
            //GetDataForSearchFreeBooking*****
            DataSet dsDataForSearchFreeBooking = GetDataForSearchFreeBooking(fromDate, toDate, -1, empGUID, resGUID);

            #region add exisiting recalls
            // Adds this employee's existing recall bookings to the recalls list. The table has one
            // row per period, so rows that share a BookingID are merged: the first row creates a
            // Booking with its first Period, and later rows add periods to it.
            foreach (DataRow dr in dsDataForSearchFreeBooking.Tables["Booking"].Rows) //its a planner request
            {
                //if the item is a recall custom field? from the query
                if (dr["Recall_GUID"].ToString() != "" && dr["Employee_ID"].ToString() == empGUID)
                {
                    int tempBookingID = (int)dr["BookingID"];
                    Booking tempBooking = new Booking();
                    bool isNewBooking = true;
                    // The scan does not stop at the first match. If recalls already holds more
                    // than one Booking with this ID, the last one found is extended.
                    foreach (Booking _booking in recalls)
                    {
                        if (_booking.BookingID == tempBookingID)
                        {
                            isNewBooking = false;
                            tempBooking = _booking;

                        }
                    }
                    if (isNewBooking)
                    {
                        DateTime _start = (DateTime)dr["Start"];
                        // Only the fields later searches need are filled. The patient is empty,
                        // the texts are blank and the colour is white.
                        Booking b = new Booking((byte[])dr["TS_Booking"], new OPUS.Data.Main.Patient(), (int)dr["BookingID"], 0, 0, _start.Hour, _start.Minute, (int)dr["Duration"], "", "", "", "", Color.White, true, dr["RespEmployee_ID"].ToString());
                        b.Date = _start;
                        if (dr["Resource_ID"].ToString() != "")
                        {
                            b.Resource = new Resource(int.Parse(dr["Resource_ID"].ToString()), "", "", "", "");
                        }
                        _start = (DateTime)dr["PeriodStart"];
                        Period period = new Period((int)dr["PeriodID"], b, _start.Hour, _start.Minute, (int)dr["PeriodDuration"], ePosition.pos1, "", Color.White, ePride.None);
                        if (dr["Employee_ID"].ToString() != "")
                        {
                            period.EmployeeID = (int)dr["Employee_ID"];
                        }
                        else
                        {
                            period.EmployeeID = 0;
                        }
                        if (dr["Resource_ID"].ToString() != "")
                        {
                            period.Resource = new Resource(int.Parse(dr["Resource_ID"].ToString()), "", "", "", "");
                        }
                        b.Periods.Add(period);
                        recalls.Add(b);
                    }
                    else
                    {
                        DateTime _start = (DateTime)dr["PeriodStart"];
                        Period period = new Period((int)dr["PeriodID"], tempBooking, _start.Hour, _start.Minute, (int)dr["PeriodDuration"], ePosition.pos1, "", Color.White, ePride.None);
                        if (dr["Employee_ID"].ToString() != "")
                        {
                            period.EmployeeID = (int)dr["Employee_ID"];
                        }
                        else
                        {
                            period.EmployeeID = 0;
                        }
                        if (dr["Resource_ID"].ToString() != "")
                        {
                            period.Resource = new Resource(int.Parse(dr["Resource_ID"].ToString()), "", "", "", "");
                        }
                        tempBooking.Periods.Add(period);
                    }
                }
            }
            #endregion

            // Main pass: one recall row per iteration, with at most one saved booking each.
            foreach (DataRowView drP in dvRecall)
            {
                // Capped so the value never exceeds Maximum. The same value also feeds the
                // temporary booking ID below.
                progBar.Value = Math.Min(progBar.Value + 1, progBar.Maximum);
                bool doAssign = true;

                // Patients marked as self callers are skipped with no booking and no question.
                if (drP["SelfCaller"] != System.DBNull.Value && (bool) drP["SelfCaller"] == true)
                    continue;

                // Stops the whole run when the range is empty, for example from 5 May to 4 May. A
                // range that starts and ends on the same day passes because of the 00:00:01 and
                // 23:59:59 times.
                if (DateTime.Compare(fromDate, toDate) > 0)
                    break;

                // The row's BookingDuration is used when the row has a recall. A missing or zero
                // value falls back to the duration parameter: BookingDuration 45 gives 45 minutes,
                // and null gives duration.
                int _duration = 0;
                if (drP["RecallGUID"] != System.DBNull.Value && drP["BookingDuration"] != System.DBNull.Value)
                    _duration = int.Parse(drP["BookingDuration"].ToString());
                if (_duration == 0)
                    _duration = duration;
                string strPride = "";
                // bm starts each row as the wizard's model and is passed by ref to
                // AssignBookingModel. If it is null when the booking is built, the
                // bookingCategoryGUID parameter supplies the category instead.
                DataRow bm = bookingModel;
               
                // Handles a patient without recall data. After the user chooses to cancel, every
                // later such patient is skipped without a question. After the user chooses not to
                // be asked again, every later such patient is booked without a question.
                if (drP["HasRecallData"] == System.DBNull.Value)
                {
                    if (cancelState)
                    {
                        doAssign = false;
                    }
                    else if (!hideNoRecallDataQuestion)
                    {
                        // Yes books this patient and then asks whether to stop asking. No skips
                        // this patient and then asks whether to skip all later such patients too.
                        if (UserMessage.ShowWarningQuestion(String.Format(Properties.Resources.frmBookRecall_msgNoRecallPatient1, "'" + drP["DisplayedName"].ToString() + "'") + "\n" + Properties.Resources.frmBookRecall_msgNoRecallPatient2 + "\n\n" + Properties.Resources.frmBookRecall_msgNoRecallPatient3) == DialogResult.Yes)
                        {
                            if (UserMessage.ShowWarningQuestion(Properties.Resources.frmBookRecall_msgNoRecallPatient4 + "\n" + Properties.Resources.frmBookRecall_msgNoRecallPatient5 + "\n\n" + Properties.Resources.frmBookRecall_msgNoRecallPatient6) == DialogResult.Yes)
                            {
                                hideNoRecallDataQuestion = true;
                            }
                            else
                            {
                                hideNoRecallDataQuestion = false;
                            }
                        }
                        else
                        {
                            if (UserMessage.ShowWarningQuestion(Properties.Resources.frmBookRecall_msgNoRecallPatient7 + "\n" + Properties.Resources.frmBookRecall_msgNoRecallPatient8) == DialogResult.Yes)
                            {
                                cancelState = true;
                            }
                            else
                            {
                                cancelState = false;
                            }
                            doAssign = false;
                        }
                    }
                }

                if (doAssign)
                {
                    // A wizard model with a BookingModelID takes precedence over the model stored
                    // on the recall row. The row's BookingModel_ID is used only when the row also
                    // has a RecallGUID.
                    if (bookingModel != null && bookingModel["BookingModelID"] != System.DBNull.Value)
                    {
                        //the wizard has given us a nice booking model to use :)
                        AssignBookingModel(ref dsSchedulerBookingTemp, ref lastBookingModelID, drP, ref strPride, ref bm, (int)bookingModel["BookingModelID"]);

                    }
                    else if (drP["RecallGUID"] != System.DBNull.Value && drP["BookingModel_ID"] != System.DBNull.Value)
                    {
                        AssignBookingModel(ref dsSchedulerBookingTemp, ref lastBookingModelID, drP, ref strPride, ref bm, (int)drP["BookingModel_ID"]);
                    }

                    //get desires from the setup table
                    _patientRecallDesires = null;
                    // Time desires are loaded only for rows flagged TimeDesires. The field is
                    // reset just above so that one patient's desires do not carry over into the
                    // next patient's search.
                    if(drP["TimeDesires"] != System.DBNull.Value && (bool) drP["TimeDesires"])
                    {
                        _patientRecallDesires = ConvertDataToRecallTimeDesiresTimeSlots
                            (OpusGlobal.Instance().SchedulerWebService.GetRecallSetupByPatientID((int)drP["ActorID"]));
                    }

                    #region set the min mins / max recalls by provider...
                    // The limits are reset for each row and read from the planner's employee row
                    // for employeeID. With no such row, or with null columns, they stay 0.
                    minimumMinutes = 0; 
                    maxRecalls = 0;
                    maxOverrideRecalls = 0;
                    int empID;
                    empID = employeeID;
                    DataRowView dr = drP;
                    DataRow[] drarr = this.dsPlanner.Employee.Select("ActorID = " + empID);
                    if (drarr.Length > 0)
                    {                        
                        DataRow ndr =drarr[0];
                        if (ndr["RecallMinutes"] != System.DBNull.Value)
                        {
                            minimumMinutes = (int) ndr["RecallMinutes"];
                        }
                        if (ndr["MaxRecEachDay"] != System.DBNull.Value)
                        {
                            maxRecalls = System.Convert.ToInt32(ndr["MaxRecEachDay"]);
                            if (overrideMaxNoOfRecallsPerDay)
                            {
                                // maxOverrideRecalls is set only when the caller allows overriding
                                // the daily maximum, and then it equals maxRecalls. Otherwise it
                                // stays 0. Both values go to the search.
                                maxOverrideRecalls = maxRecalls;
                            }
                        }
                    }
                    #endregion
         
                    // A view with a RecallBusinessID column (the recall list's recall data) is searched
                    // in each recall's own business, and may go to another provider's time.
                    if (drP.DataView.Table.Columns.Contains("RecallBusinessID")) //from the wizard with carefully selected dates and times
                    {
                        // Runs the search on a pool thread. The lambda reads locals such as
                        // countRecalls and lastRecallDateSet, and none of them change before the
                        // await returns. This path passes the row's own business and the caller's
                        // recallOtherEmployee flag.
                        searchBooking = await Task.Run(() =>
                            {
                                return SearchFreeBlockWithConditions(parentForm, fromDate, toDate,
                                    _duration == 0 ? Convert.ToInt32(bookingModel["NormDuration"]) : _duration, empGUID, resGUID, strPride,
                                    dsDataForSearchFreeBooking, minimumMinutes, maxRecalls, maxOverrideRecalls, countRecalls, lastRecallDateSet,
                                    _patientRecallDesires, drP["RecallBusinessID"].ToString(), drP["RecallGUID"].ToString(), drP["BookingCategory_GUID"].ToString(), recallOtherEmployee);
                            }, ct);
                    }
                    else //its using the manual timeslot specified
                    {
                        // Without the RecallBusinessID column, the search uses the active
                        // business's ActorID and always passes false for recallOtherEmployee.
                        searchBooking = await Task.Run(() =>
                            {
                                return SearchFreeBlockWithConditions(parentForm, fromDate, toDate,
                                    _duration == 0 ? Convert.ToInt32(bookingModel["NormDuration"]) : _duration, empGUID, resGUID, strPride,
                                    dsDataForSearchFreeBooking, minimumMinutes, maxRecalls, maxOverrideRecalls, countRecalls, lastRecallDateSet,
                                    _patientRecallDesires, OpusGlobal.Instance().ActiveBusiness.ActorID.ToString(), drP["RecallGUID"].ToString(), drP["BookingCategory_GUID"].ToString(), false);
                            }, ct);
                        
                    }

                    // Each pass handles one found slot. A missing patient ends it with break, and
                    // so does a saved booking. A refused save searches again and continues. A null
                    // search result ends it with no booking for this row.
                    while (searchBooking != null)
                    {
                        #region
                        //UPDATE COUNTRESULTS

                        if (lastRecallDateSet == new DateTime())
                        {
                            countRecalls += 1;
                        }
                        else
                        {
                            if (lastRecallDateSet == new DateTime(searchBooking.Date.Year, searchBooking.Date.Month, searchBooking.Date.Day))
                            {
                                countRecalls += 1;
                            }
                            else
                            {
                                countRecalls = 1;
                            }
                        }
                        lastRecallDateSet = new DateTime(searchBooking.Date.Year, searchBooking.Date.Month, searchBooking.Date.Day);

                        #endregion

                        // The recall row's scheduler text replaces the description from the search
                        // result.
                        if (dr["SchedulerText"] != System.DBNull.Value)
                        {
                            searchBooking.Description = dr["SchedulerText"].ToString();
                        }

                        // A temporary negative ID is taken from the progress position: a progress
                        // value of 3 gives -4.
                        int bookID = (progBar.Value+1) * -1;
                        Booking booking = new Booking();
                        // Loads only the patient table. With no patient row, the found slot is
                        // dropped and this recall row gets no booking.
                        DataSet dsPat = OpusGlobal.Instance().MainWebService.GetPatientDynamicByID(PatientDataSelection.PatientTableOnly, (int)dr["ActorID"]);
                        if (dsPat.Tables["Patient"].Rows.Count == 0)
                        {
                            break;
                        }
                        string guid = "";
                        if (dr["RecallGUID"] != DBNull.Value)
                        {
                            guid = (string)dr["RecallGUID"];
                        }

                        // The responsible employee is empID. Time, duration, busy state and
                        // employee number come from the found slot. The recall GUID and the batch
                        // GUID go onto the booking.
                        booking = new Booking(null, null, bookID, empID, 0, searchBooking.StartHour, searchBooking.StartMinute, 
                            searchBooking.Duration, guid, recallBatch_GUID, "", "", 
                            Color.Turquoise, searchBooking.Busy, 
                            searchBooking.EmployeeNo); //to be numbered
                        DataRow patientRow = dsPat.Tables["Patient"].Rows[0];
                        booking.Date = searchBooking.Date;
                        booking.Resource = searchBooking.Resource;
                        booking.Patient = new Patient(patientRow);
                        // The colour depends on the patient's health group on the booking date, so
                        // Patient and Date must be set before this line.
                        booking.PatientColor = this.GetPatientColour(false, booking.GetPatientHealthGroup(booking.Date));
                        booking.BusinessID = OpusGlobal.Instance().ActiveBusiness.ActorID;
                        booking.RegByUserID = OpusGlobal.Instance().ActiveUser.UserID;
                        booking.RegByUserName = OpusGlobal.Instance().ActiveUser.ShortName;
                        booking.SetToBeCalled = true; //Set booking to be calling is marked by default
                        #region bookingmodel

                        // Without a model, the category comes from the parameter and the
                        // description from the search. With a model, category and model ID come
                        // from bm. The search description is used if it is non-empty, and the
                        // wizard model's Description overrides it when the bookingModel parameter
                        // has one.
                        if (bm == null)
                        {
                            booking.BookingCategoryGUID = bookingCategoryGUID;
                            booking.Description = searchBooking.Description;
                        }
                        else
                        {
                            if (bm["BookingCategory_GUID"] != DBNull.Value)
                            {
                                booking.BookingCategoryGUID = bm["BookingCategory_GUID"].ToString();
                            }
                            if (bm["BookingModelID"] != DBNull.Value)
                            {
                                booking.BookingModel_ID = (int)bm["BookingModelID"];
                            }
                            if (searchBooking.Description.Length > 0)
                            {
                                booking.Description = searchBooking.Description;
                            }
                            if (bookingModel != null && bookingModel["Description"] != System.DBNull.Value)
                            {
                                booking.Description = bookingModel["Description"].ToString();
                            }
                            // ********* Behandle pride *******
                            DataRow[] dr2 = bm.GetChildRows("Period");
                            // Each model period becomes a Period on the booking, offset from the
                            // booking's Date by the hour and minute of the period start. A start
                            // of 00:30 on a booking whose Date is 10:00 gives a period at 10:30.
                            foreach (DataRow dr3 in dr2)
                            {
                                DateTime tempDate2 = booking.Date.AddHours(((DateTime)dr3["PeriodStart"]).Hour).AddMinutes(((DateTime)dr3["PeriodStart"]).Minute);
                                Color c1 = Color.Black;
                                Color c2 = this.defaultColour;
                                // A null Pride counts as Dentist, so such a period goes to the
                                // recall employee.
                                ePride pride1 = ePride.Dentist;
                                if (dr3["Pride"] != System.DBNull.Value)
                                {
                                    pride1 = (ePride)(System.Convert.ToInt32(dr3["Pride"]));
                                }
                                Period period1 = new Period((int)dr3["PeriodID"], booking, tempDate2.Hour, tempDate2.Minute,
                                    (int)dr3["PeriodDuration"], ePosition.pos1, "", c2, pride1);
                                period1.EmployeeID = 0;
                                // With no employee on the model period, the pride picks one.
                                // Dentist takes empID. Provider1 and Provider2 take Pride1Emp_ID
                                // or Pride2Emp_ID from the planner row for empID, and keep
                                // EmployeeID 0 and the default colour when that value is missing.
                                // Free1 and Free2 get fixed colours and no employee.
                                if (dr3["Employee_ID"] == System.DBNull.Value)
                                {
                                    switch (pride1)
                                    {
                                        case ePride.Dentist:
                                            OpusGlobal.Instance().SetColorOnEmployee(empID, ref c1, ref c2);
                                            period1.Colour = c2;
                                            period1.EmployeeID = empID;
                                            break;

                                        case ePride.Provider1:
                                            DataRow[] drarr2 = this.dsPlanner.Employee.Select("ActorID = " + empID);
                                            if (drarr2.Length == 0)
                                                break;
                                            DataRow provider1Row = drarr2[0];
                                            if (provider1Row["Pride1Emp_ID"] == System.DBNull.Value)
                                                break;
                                            OpusGlobal.Instance().SetColorOnEmployee((int)provider1Row["Pride1Emp_ID"], ref c1, ref c2);
                                            period1.Colour = c2;
                                            period1.EmployeeID = (int)provider1Row["Pride1Emp_ID"];
                                            break;

                                        case ePride.Provider2:
                                            DataRow[] drarr3 = this.dsPlanner.Employee.Select("ActorID = " + empID);
                                            if (drarr3.Length == 0)
                                                break;
                                            DataRow provider2Row = drarr3[0];
                                            if (provider2Row["Pride2Emp_ID"] == System.DBNull.Value)
                                                break;
                                            OpusGlobal.Instance().SetColorOnEmployee((int)provider2Row["Pride2Emp_ID"], ref c1, ref c2);
                                            period1.Colour = c2;
                                            period1.EmployeeID = (int)provider2Row["Pride2Emp_ID"];
                                            break;

                                        case ePride.Free1:
                                            period1.Colour = OPUSColours.PrideColourFree1;
                                            break;
                                        case ePride.Free2:
                                            period1.Colour = OPUSColours.PrideColourFree2;
                                            break;
                                    }
                                }
                                else
                                {
                                    // An employee set on the model period wins over the pride, and
                                    // that employee's colour is used.
                                    period1.EmployeeID = (int)dr3["Employee_ID"];
                                    OpusGlobal.Instance().SetColorOnEmployee(period1.EmployeeID, ref c1, ref c2);
                                    period1.Colour = c2;
                                }
                                booking.Periods.Add(period1);
                            }
                            // ***** slut pride **********
                            Color tempBookingColor = Color.White;

                            decimal totalCost = 0;
                            // Copies the model's treatments onto the booking, each with a planned
                            // record of Status "P", and sums Amount into Cost. Null amounts count
                            // as 0, so amounts of 250 and 100 give a Cost of 350.
                            foreach (DataRow dr3 in bm.GetChildRows("lnkBookingTreatment"))
                            {
                                decimal amount = 0;
                                string text = "";
                                string name = "";
                                bool isMain = false;
                                if (dr3["Amount"] != System.DBNull.Value)
                                {
                                    amount = (decimal)dr3["Amount"];
                                }

                                if (dr3["Text"] != DBNull.Value)
                                {
                                    text = (string)dr3["Text"];
                                }
                                if (dr3["Name"] != DBNull.Value)
                                {
                                    name = (string)dr3["Name"];
                                }
                                if (dr3["IsMain"] != DBNull.Value)
                                {
                                    isMain = (bool)dr3["IsMain"];
                                    // A main treatment with a scheduler colour sets the booking's
                                    // treatment colour. If several qualify, the last one wins;
                                    // with none, the colour stays white.
                                    if (isMain && dr3["ColourInScheduler"] != System.DBNull.Value)
                                    {
                                        //should only be set once and only if there is a main treatment selected
                                        //perhaps it should be set at an earlier time, so we can show it on the
                                        //recallform , but it is not that important it occurs when booking is made
                                        tempBookingColor = Color.FromArgb((int)dr3["ColourInScheduler"]);
                                    }
                                }

                                Treatment tempTreat = new Treatment((int)dr3["lnkBookingTreatmentID"], (string)dr3["Treatment_GUID"],
                                    text, name, amount, isMain, (int)dr3["ItemCodeGroup_ID"]);
                                if (dr3["PriceRateType"] != System.DBNull.Value)
                                {
                                    tempTreat.PriceRateType = (OPUS.Main.ePriceRate)(System.Convert.ToInt32(dr3["PriceRateType"]));
                                }
                                if (dr3["PriceList_GUID"] != DBNull.Value)
                                {
                                    tempTreat.PriceList_GUID = (string)dr3["PriceList_GUID"];
                                }
                                if (dr3["InsurancePriceList_GUID"] != DBNull.Value)
                                {
                                    tempTreat.InsurancePriceList_GUID = (string)dr3["InsurancePriceList_GUID"];
                                }
                                // License IDs are looked up for each treatment from the booking's
                                // responsible employee and business, both of which are set above.
                                int empLicID = OpusGlobal.Instance().DSControlFiller.GetEmployeeLicenseIDByEmployeeID(booking.RespEmployeeID);
                                int busLicID = OpusGlobal.Instance().DSControlFiller.GetBusinessLicenseIDByActorID(booking.BusinessID);
                                DataBookingTreatmentRecord dbtr = new DataBookingTreatmentRecord();
                                dbtr.UserID = OpusGlobal.Instance().ActiveUser.UserID;
                                dbtr.CustomerID = booking.Patient.ActorID;
                                dbtr.EmployeeLicenseID = empLicID;
                                dbtr.BusinessLicenseID = busLicID;
                                // These use ToString, so a null column gives an empty string,
                                // whereas the Treatment fields above are left unset.
                                dbtr.InsurancePriceListGUID = dr3["InsurancePriceList_GUID"].ToString();
                                dbtr.PriceListGUID = dr3["PriceList_GUID"].ToString();
                                if (dr3["DentalRecord_ID"] != System.DBNull.Value)
                                {
                                    dbtr.RecordID = (int)dr3["DentalRecord_ID"];
                                }
                                dbtr.Status = "P";
                                dbtr.TreatmentGUID = dr3["Treatment_GUID"].ToString();
                                dbtr.Amount = amount;
                                if (dr3["PriceRateType"] != System.DBNull.Value)
                                {
                                    dbtr.PriceRate = (OPUS.Main.ePriceRate)(System.Convert.ToInt32(dr3["PriceRateType"]));
                                }
                                tempTreat.DataBookingTreatmentItem = dbtr;
                                booking.Treatments.Add(tempTreat);

                                totalCost += amount;
                            }
                            booking.Cost = totalCost;
                            booking.TreatmentColor = tempBookingColor;
                        }
                        #endregion
                        bool isSaveSuccessFull = false;
                        // SaveBooking takes a list, and here it always holds the one booking.
                        ArrayList bArr = new ArrayList();
                        bArr.Add(booking);
                        if (bArr.Count > 0)
                        {
                            DateTime currentFromDate, currentToDate;
                            // The display range is set to the search range only for the save. It
                            // is restored afterwards on both the success and the failure path.
                            currentFromDate = this.displayFromDate;
                            currentToDate = this.displayToDate;

                            this.displayFromDate = fromDate;
                            this.displayToDate = toDate;
                            // The result decides between keeping the booking and rolling back.
                            // recalls.Add runs before the result is checked, so the list receives
                            // the booking in both cases.
                            isSaveSuccessFull = this.SaveBooking(parentForm, bArr, null, false, false, false, this.dsSchedulerBooking, false, false, true, false); //state.isDrop = false, so we get a "normal save" message
                            recalls.Add(booking);
                            if (isSaveSuccessFull)
                            {
                                #region create SMS, if no send eventually.
                                // SMS messages are made only when TestSMS reports SaveDestination.
                                if (tempSMSHandle.TestSMS() == SMS_State.SaveDestination)                                    
                                {
                                    DataRow dsSMSRow = null;
                                    // The booking this save made is the one under the highest ID
                                    // of the Booking table, the ID the database gave it.
                                    for (int i = 0; i < this.dsSchedulerBooking.Tables["Booking"].Rows.Count; i++)
                                    {
                                        dsSMSRow = this.dsSchedulerBooking.Tables["Booking"].Rows[i];
                                        if ((int)dsSMSRow["BookingID"] == Convert.ToInt32(this.dsSchedulerBooking.Tables["Booking"].Compute("MAX(BookingID)", "")))
                                        {
                                            // The mobile number is taken from the patient or
                                            // guardians, and the unverified-guardians flag is
                                            // passed through.
                                            string AdressToSMS = GetPatientOrGuardiansMobile(booking, sendToUnverifiedGuardians);

                                            // When HandleCreateSMS returns false, no messages are
                                            // made for this booking.
                                            if (tempSMSHandle.HandleCreateSMS(AdressToSMS, true, false))
                                            {
                                                ArrayList dataSMSArrayList = tempSMSHandle.SetupSMSBooking((int)dsSMSRow["BookingID"],
                                                                                                            booking.Patient.ActorID, booking.RespEmployeeID,
                                                                                                            booking.BusinessID, booking.Date, booking.EndDate,
                                                                                                            0m, null);
                                                //Create all SMS messages, one at a time since guardians are also considered, to be messages created.
                                                List<DataSMS> SMSDataClassList = new List<DataSMS>();
                                                foreach (DataSMS dataSMSTemp in dataSMSArrayList)
                                                {
                                                    // Each message from the setup is copied out to the
                                                    // patient and guardians, so one setup entry can
                                                    // become several messages.
                                                    List<DataSMS> dataSMStempList = tempSMSHandle.CopySMSToPatientAndGuardians(dataSMSTemp, false, false, true);
                                                    SMSDataClassList.AddRange(dataSMStempList);
                                                }

                                                for (int i1 = 0; i1 < SMSDataClassList.Count; i1++)
                                                {
                                                    // Each message is stored with a fresh Clone of the
                                                    // template. Clone copies the schema without the
                                                    // data.
                                                    tempSMSHandle.UpdateSMS(dsSMS.Clone(), SMSDataClassList[i1]);
                                                }
                                            }
                                        }
                                    }
                                }


                                #endregion
                                // recallsCount counts only saved bookings and feeds the summary.
                                // AcceptChanges commits this booking, so RejectChanges after a
                                // later failed save cannot roll it back.
                                recallsCount++;
                                this.dsSchedulerBooking.AcceptChanges();

                                // Appends each saved period to the occupancy table, so the
                                // searches for the following rows treat that time as taken.
                                foreach (Booking b in bArr)
                                {
                                    foreach (Period p in b.Periods)
                                    {
                                        DataRow tempRow = dsDataForSearchFreeBooking.Tables["Booking"].NewRow();
                                        tempRow["TS_Booking"] = new byte[1];
                                        tempRow["PeriodID"] = tempID;
                                        tempID = tempID - 1;
                                        tempRow["Employee_ID"] = p.EmployeeID;
                                        tempRow["RespEmployee_ID"] = b.RespEmployeeID;
                                        // The period start is the booking's day plus the period's
                                        // start time, and the end adds its duration. A start of
                                        // 10:30 with 20 minutes runs to 10:50.
                                        DateTime tempDateTime = new DateTime(b.Date.Year, b.Date.Month, b.Date.Day, p.StartTime.Hours, p.StartTime.Minutes, 0);
                                        tempRow["PeriodStart"] = tempDateTime;
                                        tempRow["PeriodEnd"] = tempDateTime.AddMinutes(p.Duration);
                                        tempRow["PeriodDuration"] = p.Duration;
                                        tempRow["Start"] = b.Date;
                                        tempRow["End"] = b.EndDate;
                                        tempRow["Duration"] = b.Duration;
                                        tempRow["Pride"] = p.Pride;
                                        tempRow["Business_ID"] = b.BusinessID;
                                        // b.Resource comes from the search result and is read here
                                        // without a null check.
                                        tempRow["Resource_ID"] = b.Resource.ID;
                                        dsDataForSearchFreeBooking.Tables["Booking"].Rows.Add(tempRow);

                                    }
                                }
                            }
                            else
                            {
                                // Rolls back the in-memory changes of the failed save and restores
                                // the display range before searching again from the minute after
                                // the refused time.
                                this.dsSchedulerBooking.RejectChanges();
                                this.displayFromDate = currentFromDate;
                                this.displayToDate = currentToDate;

                                // The retry starts one minute after the refused time with the same
                                // limits and desires. It reads searchBooking.Date before the new
                                // result replaces it.
                                if (drP.DataView.Table.Columns.Contains("RecallBusinessID")) //from the wizard with carefully selected dates and times
                                {
                                    searchBooking = await Task.Run(() =>
                                        {
                                            return SearchFreeBlockWithConditions(parentForm, searchBooking.Date.AddMinutes(1), toDate,
                                                _duration == 0 ? Convert.ToInt32(bookingModel["NormDuration"]) : _duration, empGUID, resGUID, strPride,
                                                dsDataForSearchFreeBooking, minimumMinutes, maxRecalls, maxOverrideRecalls, countRecalls, lastRecallDateSet,
                                                _patientRecallDesires, drP["RecallBusinessID"].ToString(), drP["RecallGUID"].ToString(), drP["BookingCategory_GUID"].ToString(), recallOtherEmployee);
                                        }, ct);
                                }
                                else //its using the manual timeslot specified
                                {
                                    searchBooking = await Task.Run(() =>
                                        {
                                            return SearchFreeBlockWithConditions(parentForm, searchBooking.Date.AddMinutes(1), toDate,
                                                _duration == 0 ? Convert.ToInt32(bookingModel["NormDuration"]) : _duration, empGUID, resGUID, strPride,
                                                dsDataForSearchFreeBooking, minimumMinutes, maxRecalls, maxOverrideRecalls, countRecalls, lastRecallDateSet,
                                                _patientRecallDesires, OpusGlobal.Instance().ActiveBusiness.ActorID.ToString(), drP["RecallGUID"].ToString(), drP["BookingCategory_GUID"].ToString(), false);
                                        }, ct);
                                }
                                // Returns to the while check, so a null retry result ends this row
                                // without a booking.
                                continue;
                            }
                            this.displayFromDate = currentFromDate;
                            this.displayToDate = currentToDate;

                            if (isSaveSuccessFull)
                            {
                                // Writes the outcome into the recall row, so the view can show the
                                // new booking's date, resource name and employee number.
                                drP["NewBookingDate"] = searchBooking.Date;
                                drP["NewBookingResource"] = searchBooking.Resource.Name;
                                drP["NewBookingEmployeeNo"] = searchBooking.EmployeeNo;
                            
                            }
                        }

                        // For rows with a recall, the next recall date is the booking date plus
                        // RecallInterval months: 10 Jan with 6 gives 10 Jul. RecallInterval must
                        // parse as an integer.
                        if (isSaveSuccessFull && dr["RecallGUID"] != DBNull.Value)
                        {
                            DateTime tempDate = searchBooking.Date.AddMonths(int.Parse(drP["RecallInterval"].ToString()));
                            OpusGlobal.Instance().SchedulerWebService.UpdateNextRecall((string)drP["RecallGUID"], tempDate);
                            // The active customer is refreshed when the booked patient is the one
                            // currently open.
                            if (((int)drP["ActorID"]) == OpusGlobal.Instance().ActiveCustomer.ActorID)
                            { OpusGlobal.Instance().RefreshActiveCustomer(this); }
                        }
                        // Ends the while after the first saved booking, so each recall row gets at
                        // most one booking.
                        break;
                    } //searchbooking end
                    dr = null;
                } //doassign
                bm = null;
            }

            #endregion
            // The summary shows saved bookings out of all rows in the view, skipped rows included,
            // for example 12 of 15.
            UserMessage.ShowInformation(Properties.Resources.frmBookRecall_msgRecallDone1 + "\n\n" +
                String.Format(Properties.Resources.frmBookRecall_msgRecallDone2, recallsCount, dvRecall.Count) + "\n\n" +
                Properties.Resources.frmBookRecall_msgRecallDone3 + "\n" +
                Properties.Resources.frmBookRecall_msgRecallDone4 + "\n" +
                Properties.Resources.frmBookRecall_msgRecallDone5 + "\n" +
                Properties.Resources.frmBookRecall_msgRecallDone6 + "\n" +
                Properties.Resources.frmBookRecall_msgRecallDone7 + "\n\n" +
                Properties.Resources.frmBookRecall_msgRecallDone8 + "\n\n" +
                Properties.Resources.frmBookRecall_msgRecallDone9
                );
            // Refreshes the scheduler forms so that the new bookings appear.
            OpusGlobal.Instance().DoRefreshSchedulerForms(this);
            // Always null. Callers read the results from the view rows and datasets instead.
            return null;
        }
    }
}
