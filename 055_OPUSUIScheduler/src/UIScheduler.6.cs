using System;
using System.Collections.Generic;
using System.Linq;
using System.Data;
using System.Data.SqlClient;
using System.Windows.Forms;
using System.Collections;
using OPUS.Global;
using OPUS.Main;
using OPUS.General;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.Data;
using OPUS.Data.Scheduler;
using OPUS.Data.Main;
using OPUS.UI.Scheduler.Properties;

namespace OPUS.UI.Scheduler
{
    public partial class UIScheduler : BaseUI
    {
        #region Methods


        internal bool SaveBooking(System.Windows.Forms.Form parentForm, ArrayList arrBookings, ArrayList arrBookingHistory, bool validateBooking, bool showWarningPartOfAppmt, bool okToBookPartOfAppmt, DataSet dsBooking, bool acceptChanges, bool showMessages, bool recall, bool tagAutoInvoice = false)
        {
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor;
            bool retVal = false;
            SetEmptyBookingPeriodsToDentist(arrBookings);
            bool dataOk;

            if (validateBooking) // manual booking
                dataOk = ValidateBookings(parentForm, arrBookings, okToBookPartOfAppmt, showWarningPartOfAppmt, true, recall, showMessages);
            else // automatic returbooking
                dataOk = true;

            if (dataOk == true)
            {
                Int32 mainAppmtId = -1;

                if (arrBookings != null)
                {
                    foreach (Booking booking in arrBookings)
                    {
                        if (booking != null)
                        {
                            if (booking.BookingID > 0)
                            {
                                DataRow[] rows = dsBooking.Tables["Booking"].Select("BookingID = " + booking.BookingID);
                                if (rows.Length == 0) // not fetched
                                {
                                    DataSet ds = OpusGlobal.Instance().SchedulerWebService.GetBookingDynamicById(
                                                    BookingDataSelection.BOOKING |
                                                    BookingDataSelection.TREATMENT |
                                                    BookingDataSelection.LINKED_FORM,
                                                    booking.BookingID);

                                    dsBooking.Merge(ds);
                                    dsBooking.AcceptChanges();

                                    rows = dsBooking.Tables["Booking"].Select("BookingID = " + booking.BookingID);

                                    if(rows.Length > 0)
                                        rows[0] = ConvertBookingToDataSet(rows[0], booking, dsBooking);
                                }
                                else
                                    rows[0] = ConvertBookingToDataSet(rows[0], booking, dsBooking);
                            }
                            else
                            {
                                DataRow row = dsBooking.Tables["Booking"].NewRow();

                                row = ConvertBookingToDataSet(row, booking, dsBooking);

                                mainAppmtId = (int)row["BookingID"];

                                dsBooking.Tables["Booking"].Rows.Add(row);
                            }

                            if (arrBookingHistory != null)
                            {
                                foreach (BookingHistory bookingHistory in arrBookingHistory)
                                {
                                    if (bookingHistory.NewBooking_ID == booking.BookingID)
                                    {
                                        DataRow[] rows = dsBooking.Tables["BookingHistory"].Select("BookingHistoryID = " + bookingHistory.BookingHistoryID);

                                        DataRow row;

                                        if (rows.Length > 0 && bookingHistory.BookingHistoryID != -1)
                                        {
                                            row = rows[0];
                                            row["NewBooking_ID"] = mainAppmtId;
                                        }
                                        else
                                        {
                                            // add row
                                            row = dsBooking.Tables["BookingHistory"].NewRow();

                                            // check booking history type, if type = "absentee", existing id is used
                                            if (bookingHistory.Type == eBookingHistoryType.Absentee
                                                || bookingHistory.Type == eBookingHistoryType.CanceledClinic
                                                || bookingHistory.Type == eBookingHistoryType.CanceledPatient)
                                            {
                                                row["BookingHistoryID"] = bookingHistory.BookingHistoryID;
                                                row["NewBooking_ID"] = mainAppmtId;

                                            }
                                            else
                                            {
                                                row["NewBooking_ID"] = mainAppmtId;
                                                row["OldBooking_ID"] = bookingHistory.OldBooking_ID; 
                                                row["OnPatientsDemand"] = bookingHistory.OnPatientsDemand;
                                                row["Type"] = bookingHistory.Type;
                                                row["OriginalBooking_ID"] = bookingHistory.OriginalBooking_ID;
                                                row["Reason"] = bookingHistory.Reason;
                                                row["User_ID"] = bookingHistory.User_ID;
                                                row["TS_Booking"] = booking.TsBooking;
                                            }
                                            row["RescheduledBy"] = OpusGlobal.Instance().ActiveUser.FullName;
                                            dsBooking.Tables["BookingHistory"].Rows.Add(row);
                                        }
                                    }
                                }
                            }
                        }
                    }
                }

                SaveBookingDynamic(dsBooking, acceptChanges);

                if (tagAutoInvoice && dsBooking.Tables["lnkBookingTreatment"].Rows.Count > 0)
                {
                    DataRow[] dRows = dsBooking.Tables["Booking"].Select("BookingModel_ID <> 0 ", "BookingID DESC ");
                    AddRowsToAutoInvoiceAndDoInvoice((int)dRows[0]["BookingID"]);
                }
                retVal = true;
            }

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default;
            return retVal;
        }

        #endregion
    }
}
