/*
 * Turns rows of the scheduler's booking DataSet into Booking objects, and builds or trims lists of
 * free time slots. ConvertDataRowToBooking reads one booking row and follows its DataSet relations
 * (BookingHistory, SMS, User, Period, lnkBookingTreatment, and Record under a treatment) to fill
 * in status, SMS flags, staff positions, periods, treatments and a summed cost.
 * ConvertDataSearchEmptyEmployeeToTimeSlots and ConvertDataToRecallTimeDesiresTimeSlots each map
 * one named table to a new TimeSlots list of FreeSlot items numbered from 1.
 * RemoveEmptyEmployeeToTimeSlots cuts a booked interval out of an employee's free slots. It
 * collects removals and additions during the scan and applies them afterwards, so the list is not
 * changed while it is being indexed.
 */
using System;
using System.Collections.Generic;
using System.Collections;
using System.ComponentModel;
using System.Data;
using System.Drawing;
using System.Linq;

using OPUS.Global;
using OPUS.Main;
using OPUS.BusinessLogic;
using OPUS.Data.Main;
using OPUS.UI.General;
using OPUS.UI.Main;
using System.Windows.Forms;

using log4net;
using log4net.Repository;
using log4net.Config;

namespace OPUS.UI.Scheduler
{
	public partial class UIScheduler : BaseUI
	{

        /// <summary>
        /// Converts a DataRow containg bookingdata to a Booking object
        /// </summary>
        public Booking ConvertDataRowToBooking(DataRow dr, Resource resource, string _caption, Patient patient, string employeeNo)
        {
            // Optional text columns fall back to an empty string and optional IDs to 0 when the
            // column holds DBNull, so only plain values reach the Booking constructor.
            string _description = "";
            if (dr["Description"] != DBNull.Value)
                _description = dr["Description"].ToString();

            int businessID = 0;
            if (dr["Business_ID"] != DBNull.Value)
                businessID = (int)dr["Business_ID"];

            string recallBathGUID = "";
            if (dr["RecallBatch_GUID"] != DBNull.Value)
                recallBathGUID = dr["RecallBatch_GUID"].ToString();
            string recallGUID = "";
            if (dr["Recall_GUID"] != DBNull.Value)
                recallGUID = dr["Recall_GUID"].ToString();

            int RespEmployeeID = 0;
            // A DBNull or non-numeric RespEmployee_ID fails the parse instead of throwing, and the
            // responsible employee stays 0.
            int.TryParse(dr["RespEmployee_ID"].ToString(), out RespEmployeeID);



            // The columns cast directly here (TS_Booking, BookingID, Start, Duration, Busy,
            // BookingHistoryNewBookingID) must hold values of exactly these CLR types. DBNull or a
            // different numeric type makes the unboxing cast throw InvalidCastException, and the
            // whole conversion fails.
            Booking booking = new Booking((byte[])dr["TS_Booking"], resource, patient, (int)dr["BookingID"], RespEmployeeID,businessID
                                            , recallGUID, recallBathGUID,
                                            (DateTime)dr["Start"], (int)dr["Duration"],
                                            _caption, _description, defaultColour, Color.White, Color.LightBlue, (bool)dr["Busy"], employeeNo, (int)dr["BookingHistoryNewBookingID"]);

            // DentalRecordOK is true only for a Journal value above zero; DBNull, zero and
            // negative values all give false.
            if (dr["Journal"] != DBNull.Value)
            {
                if ((int)dr["Journal"] > 0)
                    booking.DentalRecordOK = true;
                else
                    booking.DentalRecordOK = false;
            }
            else
            {
                booking.DentalRecordOK = false;
            }

            if (dr["RegByUser_ID"] != DBNull.Value)
                booking.RegByUserID = (int)dr["RegByUser_ID"];
            // RegDate, IsRecurring, Private and AllDayEvent are cast without a DBNull check, so
            // the query must always fill them.
            booking.CreationTime = (DateTime)dr["RegDate"];

            booking.IsRecurring = (bool)dr["IsRecurring"];

            booking.Private = (bool)dr["Private"];

            booking.AllDayEvent = (bool)dr["AllDayEvent"];

            booking.Status = (eBookingStatus)Convert.ToInt32(dr["Status"]);

			// Deleted_ID is tested through its string form, so a DBNull value, which converts to
			// an empty string, leaves Deleted_ID untouched.
			if (dr["Deleted_ID"].ToString() != "")
				booking.Deleted_ID = int.Parse(dr["Deleted_ID"].ToString());

            // When the booking has a category, the category helper sets the booking's
            // category-related values. IsAvailable, DemandCustomer and ValidFor are read from the
            // row only when there is no category, and only if the table actually has those
            // columns.
            if (dr["BookingCategory_GUID"] != DBNull.Value)
            {
                SetBookingCatergoryOnBooking(dr["BookingCategory_GUID"].ToString(), ref booking);
            }
            else
            {
                if (dr.Table.Columns.Contains("IsAvailable") && dr["IsAvailable"] != DBNull.Value)
                {
                    booking.IsAvailable = (bool)dr["IsAvailable"];
                }

                if (dr.Table.Columns.Contains("DemandCustomer") && dr["DemandCustomer"] != DBNull.Value)
                {
                    booking.DemandCustomer = (bool)dr["DemandCustomer"];
                }

                if (dr.Table.Columns.Contains("ValidFor") && dr["ValidFor"] != DBNull.Value)
                {
                    booking.ValidFor = Convert.ToInt16(dr["ValidFor"]);
                }
            }


			// PreStatus starts as Confirmed and is replaced below only when the newest history
			// entry is one of the three move types.
			booking.PreStatus = OPUS.Main.eBookingStatus.Confirmed;

            // The history table is found through the BookingHistory relation of this row's table,
            // then filtered to this booking and sorted newest first. For example, BookingID 1234
            // gives the filter "NewBooking_ID=1234". RowFilter and Sort are set on the table's
            // shared DefaultView, so each call replaces the filter the previous booking left
            // there.
            DataTable dt = dr.Table.DefaultView.Table.ChildRelations["BookingHistory"].ChildTable;
            dt.DefaultView.RowFilter = string.Format("NewBooking_ID={0}", (int)dr["BookingID"]);
            dt.DefaultView.Sort = "Date DESC";

            if (dt.DefaultView.Count != 0)
            {
                // Only the first, most recent row is examined, because every path through the body
                // ends in break. For example, if the newest entry is MovedPatient, PreStatus
                // becomes MovedPatient. If the newest entry is any other type, PreStatus stays
                // Confirmed even when an older entry was a move, and a DBNull Type also leaves it
                // unchanged.
                foreach (DataRowView drvhisory in dt.DefaultView)
                {
                    if (drvhisory["Type"] == DBNull.Value)
                        break;

                    eBookingHistoryType et = (eBookingHistoryType)int.Parse(drvhisory["Type"].ToString());

                    if (et == eBookingHistoryType.MovedClinic)
                    {
                        booking.PreStatus = eBookingStatus.MovedClinic;
                        break;
                    }
                    else if (et == eBookingHistoryType.MovedPatient)
                    {
                        booking.PreStatus = eBookingStatus.MovedPatient;
                        break;
                    }
                    else if (et == eBookingHistoryType.MovedQuickCallSystem)
                    {
                        booking.PreStatus = eBookingStatus.MovedQuickCallSystem;
                        break;
                    }

                    break;
                }
            }
            if (dr["OriginalBookingID"] != DBNull.Value)
                booking.OriginalBookingID = (int)dr["OriginalBookingID"];
            booking.SetToBeCalled = (bool)dr["SetToBeCalled"];
            booking.Called = (bool)dr["Called"];

            // DeliveryMessageType must hold a number: its text is parsed as Int16 and cast to the
            // enum.
            booking.DeliveryMessageType = (DeliveryMessageType)Int16.Parse(dr["DeliveryMessageType"].ToString());


            // A DBNull CreatedInWorkScheduleMode has an empty string form and is read as false.
            if (dr["CreatedInWorkScheduleMode"].ToString() == "")
                booking.CreatedInWorkScheduleMode = false;
            else
                booking.CreatedInWorkScheduleMode = (bool)dr["CreatedInWorkScheduleMode"];

            // The column holds the date of the announced no-show, so its presence alone sets the
            // flag, and its value becomes the date.
            if (dr["AnnouncedDidNotTurnedUp"] != DBNull.Value)
            {
                booking.AnnouncedDidNotTurnUp = true;
                booking.AnnouncedDidNotTurnUpDate = (DateTime)dr["AnnouncedDidNotTurnedUp"];
            }
            else
            {
                booking.AnnouncedDidNotTurnUp = false;
            }

            booking.QuickCallSystem = (bool)dr["QuickCallSystem"];
            if (dr["PatientHasArrived"] != DBNull.Value)
                booking.PatientHasArrived = (DateTime)dr["PatientHasArrived"];

            if (dr["Business_ID"] != DBNull.Value)
                booking.BusinessID = (int)dr["Business_ID"];

            bool IsBlock = false;
            // A booking whose resource ID is 0 is treated as a block. That flag, together with the
            // patient's health group on the booking date, chooses PatientColor below.
            if (booking.Resource.ID == 0)
                IsBlock = true;

            if (dr["RevDate"] != DBNull.Value)
            {
                booking.LastModificationTime = (DateTime)dr["RevDate"];
            }

            if (dr["BookingCode"] != DBNull.Value)
            {
                booking.BookingCode = Convert.ToInt32(dr["BookingCode"]);
            }

            booking.PatientColor = GetPatientColour(IsBlock, booking.GetPatientHealthGroup(booking.Date));


            if (dr["BookingModel_ID"] != DBNull.Value)
                booking.BookingModel_ID = (int)dr["BookingModel_ID"];
            booking.ChangeInWeb = (bool)dr["ChangeInWeb"];
            booking.CancelInWeb = (bool)dr["CancelInWeb"];


            // The SMS counters and flags are reset first, so a booking without SMS rows reports
            // nothing sent or pending.
            booking.SMS = 0;
            booking.SMSSent = 0;
            booking.LatestSMSSent = false;
            // The SMS child rows are copied into a new table in descending SMS_ID order, so the
            // first row of each kind seen is the one with the highest ID. CopyToDataTable throws
            // on an empty sequence, which is why the length is checked first.
            DataRow[] drSMS = dr.GetChildRows("SMS");
            if (drSMS.Length != 0)
            {
                DataTable dtSMSBooking = drSMS.OrderByDescending(row => row["SMS_ID"]).CopyToDataTable();
                // These two flags make the delivery, error and expiry checks apply only to the
                // highest-ID dental-type SMS and the highest-ID calling-card SMS. The type flags
                // set just below, and the bit sums at the end of the loop, run for every row.
                bool isDentalSms = false;
                bool isCrSms = false;
                foreach (DataRow dri in dtSMSBooking.Rows)
                {
                    SMS_Status stat = (SMS_Status)(int.Parse(dri["Status"].ToString()));
                    // Type stays -1 when the column is DBNull, so that row matches none of the
                    // type comparisons and only its status is read.
                    SMS_Type typ = (SMS_Type)(-1);

                    if (dri["Type"] != DBNull.Value)
                    {
                        typ = (SMS_Type)dri["Type"];

                        if (typ == SMS_Type.ThankYouForVisiting)
                        {
                            booking.ThankYouForVisitingSms = true;

                            // Any of these six statuses counts as the thank-you SMS having been
                            // sent. Any other status sets only ThankYouForVisitingSms.
                            if (stat == SMS_Status.SMSDelivered || stat == SMS_Status.SMSSent || stat == SMS_Status.Ok || stat == SMS_Status.SendingToServer || stat == SMS_Status.SentToServerOK || stat == SMS_Status.SMSDeliveredOK)
                                booking.IsThankYouForVisitingSmsSent = true;
                        }

                        if (typ == SMS_Type.ZalroMexSalesOffer)
                        {
                            booking.HasSalesOfferSms = true;
                        }

                        if (typ == SMS_Type.CallingCard)
                        {
                            booking.HasRecallSms = true;
                        }

                    }


                    if (!isDentalSms)
                    {
                        if (typ == SMS_Type.DentalInvitation || typ == SMS_Type.DentalReminder || typ == SMS_Type.DentalConfirmation || typ == SMS_Type.Paging)
                        {
                            isDentalSms = true;

                            // A DeliveryStatus of "4" on the newest dental SMS marks the booking's
                            // SMS as delivered. The switch reads Type again from the row, and here
                            // it can only hold one of the four dental types.
                            if (dri["DeliveryStatus"] != DBNull.Value && dri["DeliveryStatus"].ToString() == "4")
                            {
                                if (dri["Type"] != null)
                                {
                                    switch ((SMS_Type)dri["Type"])
                                    {
                                        case SMS_Type.DentalInvitation:
                                        case SMS_Type.DentalReminder:
                                        case SMS_Type.DentalConfirmation:
                                        case SMS_Type.ThankYouForVisiting:
                                        case SMS_Type.Paging:
                                            booking.SmsDelivered = true;
                                            break;
                                    }

                                }

                            }
                            else
                            {
                                // When the newest dental SMS is not delivered, its status sets at
                                // most one of the error and expiry flags. The sent check below can
                                // still add SMSWaiting, or set SMSExpired from the stored expiry
                                // time.
                                if (stat == SMS_Status.FailureSendSMSToServer || stat == SMS_Status.FailureToSendSMSNoResend || stat == SMS_Status.WaitingResendOfSMS)
                                {
                                    booking.SMSSendError = true;
                                }
                                else if (stat == SMS_Status.Expired)
                                {
                                    booking.SMSExpired = true;
                                }



                                // For a sent or delivered SMS, the full record is fetched from the
                                // web service by SMS_ID. This happens at most once per booking,
                                // because isDentalSms is already set.
                                if (stat == SMS_Status.Ok || stat == SMS_Status.SMSDelivered || stat == SMS_Status.SMSSent)
                                {
                                    booking.LatestSMSSent = true;
                                    DataSet dsSMS = OpusGlobal.Instance().MainWebService.GetSMSBySMSID((int)dri["SMS_ID"]);
                                    if (dsSMS != null && dsSMS.Tables[0].Rows.Count > 0 && dsSMS.Tables[0].Rows[0]["Sent"] != DBNull.Value)
                                    {
                                        // Sent and Expire are parsed from their string form with
                                        // the current culture. SMSWaiting is set once an hour has
                                        // passed since sending; for example, Sent 09:00 means
                                        // waiting from 10:00 on. SMSExpired is set from four hours
                                        // before Expire; for example, Expire 18:00 means expired
                                        // from 14:00 on.
                                        DateTime dtSent = DateTime.Parse(dsSMS.Tables[0].Rows[0]["Sent"].ToString());

                                        if (DateTime.Now >= dtSent.AddHours(1))
                                            booking.SMSWaiting = true;

                                        if (dsSMS.Tables[0].Rows[0]["Expire"] != DBNull.Value)
                                        {
                                            DateTime dtExpire = DateTime.Parse(dsSMS.Tables[0].Rows[0]["Expire"].ToString());

                                            if (DateTime.Now >= dtExpire.AddHours(-4))
                                                booking.SMSExpired = true;
                                        }
                                    }
                                }
                            }

                        }
                    }

                    if (!isCrSms)
                    {
                        if (typ == SMS_Type.CallingCard)
                        {
                            isCrSms = true;

                            // Only the highest-ID calling-card SMS is checked, and a
                            // DeliveryStatus of "4" marks it delivered.
                            if (dri["DeliveryStatus"] != DBNull.Value && dri["DeliveryStatus"].ToString() == "4")
                            {
                                booking.SMSCallingCardDelivered = true;
                            }
                        }
                    }

                    // SMSSent and SMS are summed as bit values: invitation 1, reminder 2,
                    // confirmation 4, paging 8. Delivered, Sent and SendToMobileOperator statuses
                    // add to SMSSent, and every other status adds to SMS. For example, a sent
                    // invitation plus a reminder that is still pending give SMSSent 1 and SMS 2.
                    if (typ == SMS_Type.DentalInvitation || typ == SMS_Type.DentalReminder || typ == SMS_Type.DentalConfirmation || typ == SMS_Type.Paging)
                    {
                        if (stat == SMS_Status.SMSDelivered || stat == SMS_Status.SMSSent || stat == SMS_Status.SendToMobileOperator)
                        {
                            switch (typ)
                            {
                                case SMS_Type.DentalInvitation:
                                    booking.SMSSent += 1;
                                    break;
                                case SMS_Type.DentalReminder:
                                    booking.SMSSent += 2;
                                    break;
                                case SMS_Type.DentalConfirmation:
                                    booking.SMSSent += 4;
                                    break;
                                case SMS_Type.Paging:
                                    booking.SMSSent += 8;
                                    break;
                            }
                        }
                        else
                        {
                            switch (typ)
                            {
                                case SMS_Type.DentalInvitation:
                                    booking.SMS += 1;
                                    break;
                                case SMS_Type.DentalReminder:
                                    booking.SMS += 2;
                                    break;
                                case SMS_Type.DentalConfirmation:
                                    booking.SMS += 4;
                                    break;
                                case SMS_Type.Paging:
                                    booking.SMS += 8;
                                    break;
                            }
                        }
                    }

                }
            }


            // The raw column value is assigned as it is, so SMSReminder can receive DBNull.
            booking.SMSReminder = dr["SMSReminder"];
            booking.RegByUserName = "";
            // The first linked user gives the short name of the registering user. The booking is
            // marked as booked from BELSAVEL only when that user's ID equals the BELSAVEL user.
            DataRow[] dr2 = dr.GetChildRows("User");
            if (dr2.Length != 0)
            {
                DataRow drUser = dr2[0];
                if (drUser["ShortName"] != DBNull.Value)
                {
                    booking.RegByUserName = drUser["ShortName"].ToString();
                }

                if (SchedulerUI.BELSAVELUserId != null)
                {
                    // UserID is cast without a DBNull check, and the comparison runs only when a
                    // BELSAVEL user ID is configured.
                    booking.BookedFromBELSAVEL = ((int)drUser["UserID"] == SchedulerUI.BELSAVELUserId);
                }
            }

            // Each Period child row becomes a Period in the order GetChildRows returns them, and
            // each row is given one of four display positions.
            DataRow[] drChildRows = dr.GetChildRows("Period");

            // iPos is the next free position, and ID1 to ID4 hold the employee already placed in
            // each position. A repeated employee reuses its earlier position. Because unused IDs
            // are 0, a period with no employee matches the first still-empty position without
            // using it up. For example, employees 7, 9, 7, none get pos1, pos2, pos1, pos3.
            int iPos = 1;

            int ID1 = 0;
            int ID2 = 0;
            int ID3 = 0;
            int ID4 = 0;



            foreach (DataRow dr1 in drChildRows)
            {
                ePosition eBookingPosition = ePosition.pos1;
                bool foundPosition = true;

                int EmployeeID = 0;
                if (dr1["Employee_ID"] != DBNull.Value)
                    EmployeeID = (int)dr1["Employee_ID"];

                if (ID1 == EmployeeID)
                {
                    foundPosition = false;
                    eBookingPosition = ePosition.pos1;
                }
                else if (ID2 == EmployeeID)
                {
                    foundPosition = false;
                    eBookingPosition = ePosition.pos2;
                }
                else if (ID3 == EmployeeID)
                {
                    foundPosition = false;
                    eBookingPosition = ePosition.pos3;
                }
                else if (ID4 == EmployeeID)
                {
                    foundPosition = false;
                    eBookingPosition = ePosition.pos4;
                }

                // A fifth distinct employee matches no case, keeps the default pos1, and still
                // advances iPos.
                if (foundPosition)
                {
                    switch (iPos)
                    {
                        case 1:
                            ID1 = EmployeeID;
                            eBookingPosition = ePosition.pos1;
                            break;
                        case 2:
                            ID2 = EmployeeID;
                            eBookingPosition = ePosition.pos2;
                            break;
                        case 3:
                            ID3 = EmployeeID;
                            eBookingPosition = ePosition.pos3;
                            break;
                        case 4:
                            ID4 = EmployeeID;
                            eBookingPosition = ePosition.pos4;
                            break;

                    }

                    iPos++;

                }

                DateTime dtPeriodStart = (DateTime)dr1["PeriodStart"];

                ePride _pride = ePride.None;

                Color color = Color.Black;

                Color BackColorPeriod = defaultColour;

                // The employee's colours are looked up globally. A period with no employee uses
                // the Free1 or Free2 pride colour, or otherwise keeps defaultColour.
                if (dr1["Employee_ID"] != DBNull.Value)
                {
                    OpusGlobal.Instance().SetColorOnEmployee((int)dr1["Employee_ID"], ref color, ref BackColorPeriod);
                }

                if (dr1["Pride"] != DBNull.Value)
                    _pride = (ePride)Convert.ToInt32(dr1["Pride"]);

                if (dr1["Employee_ID"] == DBNull.Value)
                {
                    if (_pride == ePride.Free1)
                        BackColorPeriod = OPUSColours.PrideColourFree1;
                    else if (_pride == ePride.Free2)
                        BackColorPeriod = OPUSColours.PrideColourFree2;
                }

                // Only the hour and minute of PeriodStart are passed to the Period; its date part
                // is not used here.
                Period newPeriod = new Period((int)dr1["PeriodID"], booking, dtPeriodStart.Hour, dtPeriodStart.Minute, (int)dr1["PeriodDuration"], eBookingPosition, "", BackColorPeriod, _pride);

                if (dr1["Employee_ID"] == DBNull.Value)
                {
                    newPeriod.EmployeeID = 0;
                }
                else
                {
                    newPeriod.EmployeeID = (int)dr1["Employee_ID"];
                }
                booking.Periods.Add(newPeriod);


            }

            // TreatmentColor stays white unless a main treatment has a scheduler colour. If
            // several main treatments have colours, the last one read wins.
            Color col = Color.White;


            DataRow[] drChildTreatment = dr.GetChildRows("lnkBookingTreatment");

            // Cost is the sum of every treatment's Amount, with a DBNull amount counting as 0.
            decimal cost = 0;
            foreach (DataRow dr12 in drChildTreatment)
            {
                decimal BookingTreatmentCost = 0;
                string BookingTreattText = "";
                string BookingTreattName = "";
                bool BookingTreattMain = false;

                if (dr12["Amount"] != DBNull.Value)
                {
                    BookingTreatmentCost = (decimal)dr12["Amount"];
                }

                if (dr12["Text"] != DBNull.Value)
                {
                    BookingTreattText = dr12["Text"].ToString();
                }

                if (dr12["Name"] != DBNull.Value)
                {
                    BookingTreattName = dr12["Name"].ToString();
                }

                if (dr12["IsMain"] != DBNull.Value)
                {
                    BookingTreattMain = (bool)dr12["IsMain"];

                    if (BookingTreattMain && dr12["ColourInScheduler"] != DBNull.Value)
                    {
                        // The stored integer is read as a packed ARGB value.
                        col = Color.FromArgb((int)dr12["ColourInScheduler"]);
                    }
                }

                // lnkBookingTreatmentID and ItemCodeGroup_ID are cast without a DBNull check and
                // must be filled.
                Treatment tre = new Treatment((int)dr12["lnkBookingTreatmentID"], dr12["Treatment_GUID"].ToString(),
                    BookingTreattText, BookingTreattName, BookingTreatmentCost, BookingTreattMain, (int)dr12["ItemCodeGroup_ID"]);

                if (dr12["PriceRateType"] != DBNull.Value)
                {
                    tre.PriceRateType = (ePriceRate)Convert.ToInt32(dr12["PriceRateType"]);
                }

                if (dr12["PriceList_GUID"] != DBNull.Value)
                {
                    tre.PriceList_GUID = dr12["PriceList_GUID"].ToString();
                }

                if (dr12["InsurancePriceList_GUID"] != DBNull.Value)
                {
                    tre.InsurancePriceList_GUID = dr12["InsurancePriceList_GUID"].ToString();
                }

                if (dr12["OldRecord_ID"] != DBNull.Value)
                {
                    tre.OldRecord_ID = (int)dr12["OldRecord_ID"];
                }

                if (dr12["DentalRecord_ID"] != DBNull.Value)
                {
                    tre.DentalRecord_ID = (int)dr12["DentalRecord_ID"];
                    // Only the first Record child row is used to build the treatment's record
                    // data; further rows are ignored.
                    DataRow[] dataRowsRecord = dr12.GetChildRows("Record");

                    if (dataRowsRecord.Length != 0)
                    {
                        DataRow dataRowRecord = dataRowsRecord[0];

                        DataBookingTreatmentRecord dbtr = new DataBookingTreatmentRecord();

                        if (dataRowRecord["User_ID"] != DBNull.Value)
                        {
                            dbtr.UserID = (int)dataRowRecord["User_ID"];
                        }
                        // These record columns are cast or converted without a DBNull check. For
                        // the GUID and Status columns, DBNull becomes an empty string.
                        dbtr.CustomerID = (int)dataRowRecord["CustomerID"];
                        dbtr.EmployeeLicenseID = (int)dataRowRecord["EmployeeLicenseID"];
                        dbtr.BusinessLicenseID = (int)dataRowRecord["BusinessLicenseID"];
                        dbtr.InsurancePriceListGUID = dataRowRecord["InsurancePriceList_GUID"].ToString();
                        dbtr.PriceListGUID = dataRowRecord["PriceList_GUID"].ToString();
                        dbtr.RecordID = (int)dataRowRecord["RecordID"];
                        dbtr.Status = dataRowRecord["Status"].ToString();
                        dbtr.TreatmentGUID = dataRowRecord["Treatment_GUID"].ToString();

                        if (dataRowRecord["Amount"] != DBNull.Value)
                        {
                            dbtr.Amount = Convert.ToDecimal(dataRowRecord["Amount"]);
                        }

                        // The single-letter price rate maps to the enum. Any other letter, or
                        // DBNull, leaves dbtr.PriceRate at its initial value.
                        switch (dataRowRecord["PriceRate"].ToString())
                        {
                            case "H":
                                dbtr.PriceRate = ePriceRate.High;
                                break;
                            case "M":
                                dbtr.PriceRate = ePriceRate.Medium;
                                break;
                            case "L":
                                dbtr.PriceRate = ePriceRate.Low;
                                break;
                            case "E":
                                dbtr.PriceRate = ePriceRate.Emergency;
                                break;
                        }

                        tre.DataBookingTreatmentItem = dbtr;
                    }
                }

                booking.Treatments.Add(tre);

                cost += BookingTreatmentCost;

            }
            booking.Cost = cost;
            booking.TreatmentColor = col;


            return booking;

        }

        /// <summary>
        /// Builds one FreeSlot per row of EmptyBlocksEmployee. A null DataSet returns an empty
        /// list, but the table itself must exist. IDs run 1, 2, 3 in row order.
        /// </summary>
        internal TimeSlots ConvertDataSearchEmptyEmployeeToTimeSlots(DataSet ds)
        {
            TimeSlots resultSS = new TimeSlots();

            if (!(ds == null) && ds.Tables["EmptyBlocksEmployee"].Rows.Count != 0)
            {

                int i = 1;
                foreach (DataRow dr in ds.Tables["EmptyBlocksEmployee"].Rows)
                {
                    FreeSlot fs;

                    DateTime PS = (DateTime)dr["PeriodStart"];
                    DateTime PE = (DateTime)dr["PeriodEnd"];


                    // The duration is the whole number of minutes between PeriodStart and
                    // PeriodEnd; for example, 08:00 to 09:30 gives 90. TotalMinutes is turned into
                    // text and parsed as an int, so the span must be a whole number of minutes.
                    fs = new FreeSlot(PS.Hour, PS.Minute, int.Parse((PE - PS).TotalMinutes.ToString()));
                    fs.Date = PS;

                    fs.RespEmployeeID = (int)dr["Employee_ID"];
                    fs.ID = i;
                    resultSS.Add(fs);
                    i++;
                }
            }
            return resultSS;

        }

        /// <summary>
        /// Removes the interval from periodStart to periodEnd from the employee's free slots,
        /// splitting a slot into the parts before and after it. The list passed in is changed in
        /// place and also returned. For example, a free slot from 08:00 to 12:00 and a booking from
        /// 09:00 to 10:00 leave a 60-minute slot at 08:00 and a 120-minute slot at 10:00.
        /// </summary>
        internal TimeSlots RemoveEmptyEmployeeToTimeSlots(TimeSlots tsEmployee, DateTime periodStart, DateTime periodEnd, int employeeID)
        {
            ArrayList remove = new ArrayList();
            ArrayList addSS = new ArrayList();

            FreeSlot fs2 = new FreeSlot();

            for (int i = 0; i < tsEmployee.Count; i++)
            {
                fs2 = (FreeSlot)tsEmployee[i];

                // A slot that starts exactly at periodStart is moved to start at periodEnd. It is
                // queued for removal if its EndDate, checked after the move, is before the new
                // start or equals periodEnd.
                if (DateTime.Compare(fs2.Date, periodStart) == 0)
                {

                    fs2.Date = periodEnd;
                    if (DateTime.Compare(fs2.EndDate, fs2.Date) < 0 || DateTime.Compare(fs2.EndDate, periodEnd) == 0)
                    {
                        fs2.Date = periodEnd;
                        if (!remove.Contains(fs2))
                        {
                            remove.Add(fs2);
                        }
                    }
                    else
                    {
                        fs2.Date = periodEnd;
                    }


                }
                else if (DateTime.Compare(fs2.Date, periodStart) >= 0 || DateTime.Compare(fs2.EndDate, periodStart) >= 0)
                {

                    if (DateTime.Compare(fs2.Date, periodEnd) < 0)
                    {
                        // For a slot starting inside the booking, the leading part has a negative
                        // length and is skipped by the tmpDur check. Only a trailing part from
                        // periodEnd to the slot's end is kept, and only if the slot outlasts the
                        // booking.
                        if (DateTime.Compare(fs2.Date, periodStart) > 0 && DateTime.Compare(fs2.Date, periodEnd) <= 0)
                        {
                            double tmpDur = Math.Floor((periodStart - fs2.Date).TotalMinutes);
                            FreeSlot fSS = new FreeSlot(fs2.Date.Hour, fs2.Date.Minute, (int)tmpDur);
                            fSS.Date = fs2.Date;
                            fSS.RespEmployeeID = employeeID;
                            fSS.ID = tsEmployee.MaxID + 1;
                            if (tmpDur > 0)
                                addSS.Add(fSS);

                            if (DateTime.Compare(fs2.EndDate, periodEnd) > 0)
                            {
                                tmpDur = Math.Floor((fs2.EndDate - periodEnd).TotalMinutes);
                                fSS = new FreeSlot(periodEnd.Hour, periodEnd.Minute, (int)tmpDur);
                                fSS.Date = periodEnd;
                                fSS.RespEmployeeID = employeeID;
                                fSS.ID = tsEmployee.MaxID + 1;
                                addSS.Add(fSS);
                            }


                            if (!remove.Contains(fs2))
                            {
                                remove.Add(fs2);
                            }

                        }
                        else if (DateTime.Compare(fs2.Date, periodStart) < 0 && DateTime.Compare(fs2.Date, periodEnd) <= 0)
                        {
                            double tmpDur = Math.Floor((periodStart - fs2.Date).TotalMinutes);
                            FreeSlot fSS = new FreeSlot(fs2.Date.Hour, fs2.Date.Minute, (int)tmpDur);
                            fSS.Date = fs2.Date;
                            fSS.RespEmployeeID = employeeID;
                            fSS.ID = tsEmployee.MaxID + 1;
                            addSS.Add(fSS);

                            if (DateTime.Compare(fs2.EndDate, periodEnd) > 0)
                            {
                                tmpDur = Math.Floor((fs2.EndDate - periodEnd).TotalMinutes);
                                fSS = new FreeSlot(periodEnd.Hour, periodEnd.Minute, (int)tmpDur);
                                fSS.Date = periodEnd;
                                fSS.RespEmployeeID = employeeID;
                                fSS.ID = tsEmployee.MaxID + 1;
                                addSS.Add(fSS);
                            }

                            if (!remove.Contains(fs2))
                            {
                                remove.Add(fs2);
                            }
                        }

                    }
                }

            }

            // Removals are applied only after the scan, so the indexes used in the loop above stay
            // valid.
            int ii = 0;
            if (remove.Count != 0)
            {
                for (; ii < remove.Count; ii++)
                {
                    tsEmployee.Remove((TimeSlot)remove[ii]);
                }
            }

            ii = 0;
            if (addSS.Count != 0)
            {
                // Each new slot gets a fresh ID, one above the current maximum at the moment it is
                // added, replacing the ID set during the scan. A slot the list already contains is
                // skipped.
                for (; ii < addSS.Count; ii++)
                {

                    ((TimeSlot)addSS[ii]).ID = tsEmployee.MaxID + 1;
                    if (!tsEmployee.Contains((TimeSlot)addSS[ii]))
                    {
                        tsEmployee.Add((TimeSlot)addSS[ii]);
                    }
                }
            }


            return tsEmployee;

        }

        /// <summary>
        /// Builds one FreeSlot per RecallTimeDesires row, carrying the row's DayIndex. A null
        /// DataSet returns an empty list, but the table must exist. IDs start at 1, and no
        /// responsible employee is set.
        /// </summary>
        internal TimeSlots ConvertDataToRecallTimeDesiresTimeSlots(DataSet ds)
        {
            TimeSlots resultSS = new TimeSlots();
            if (!(ds == null) && ds.Tables["RecallTimeDesires"].Rows.Count != 0)
            {

                int i = 1;
                foreach (DataRow dr in ds.Tables["RecallTimeDesires"].Rows)
                {
                    FreeSlot fs;

                    DateTime PS = (DateTime)dr["StartTime"];
                    DateTime PE = (DateTime)dr["EndTime"];

                    // The duration uses clock times only, ignoring the dates. For example, 08:15
                    // to 11:45 gives (11×60+45) − (8×60+15) = 705 − 495 = 210 minutes.
                    fs = new FreeSlot(int.Parse(dr["DayIndex"].ToString()), PS.Hour, PS.Minute, (PE.Hour * 60 + PE.Minute) - (PS.Hour * 60 + PS.Minute));
                    fs.Date = PS;

                    fs.ID = i;
                    resultSS.Add(fs);
                    i++;
                }
            }
            return resultSS;

        }
	}


}
