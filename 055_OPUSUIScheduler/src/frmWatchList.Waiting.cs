// Members moved unchanged out of frmWatchList.cs: each waits for what its first error names (see the project file).
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.Main;
using OPUS.UI.Main.Communication;
using OPUS.UI.General;
using OPUS.UI.Scheduler.Properties;
using OPUS.Data.Scheduler;
using OPUS.DataAccess.Scheduler;
using OPUS.Data.Main;
using OPUS.Main;
using OPUS.Global;
using OPUS.General;
using OPUS.BusinessLogic.Helpers;
using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using OPUS.UI.Scheduler.Reports;
using System.Linq;

namespace OPUS.UI.Scheduler
{
    public partial class frmWatchList : OPUS.UI.General.frmBase
    {

        // waits for: The type or namespace name 'frmChooseAbsenteeLetter' could not be found; UIScheduler.PrintAbsenteeLetter (stands nowhere)
        private void cmdPrintAbsentee_Click(object sender, EventArgs e)
        {
            OpusGlobal _opusGlb = OpusGlobal.Instance();

            if (this.gridWatchList.Rows.Count != 0)
            {
                frmChooseAbsenteeLetter frm;

                frm = new frmChooseAbsenteeLetter();

                if (frm.ShowDialog() != DialogResult.OK) return;

                foreach (Infragistics.Win.UltraWinGrid.UltraGridRow row in this.gridWatchList.Rows)
                {
                    // Only ticked absentee rows get a letter. Other selected rows are skipped
                    // without a message.
                    if ((bool)row.Cells["Choosen"].Value == true && (eWatchList)Convert.ToInt16(row.Cells["GhostType"].Value) == eWatchList.Absentee)
                    {
                        // Sorting by PeriodStart makes rowsPeriod[0] the earliest period of the
                        // ghost booking. A booking without any period is skipped.
                        DataRow[] rowsPeriod = _ghostBookingDS.Tables["Period"].Select("Booking_ID = " + ((int)row.Cells["GhostBookingID"].Value).ToString(), "PeriodStart");

                        if (rowsPeriod.Length > 0)
                        {
                            DataRow rowPeriod = rowsPeriod[0];

                            if (rowPeriod["PeriodStart"] != DBNull.Value)
                            {
                                // Get the original booking
                                DataSet dsBooking = _opusGlb.SchedulerWebService.GetBookingDynamicById(BookingDataSelection.GetBooking | BookingDataSelection.GetProvidedProcedure | BookingDataSelection.GetTreatmentNote, (long)(int)row.Cells["OriginalBooking_ID"].Value);

                                DataRow[] rowArray = dsBooking.Tables["Booking"].Select("BookingID = " + ((int)row.Cells["OriginalBooking_ID"].Value).ToString());

                                DateTime bookingStartDateTime;

                                if (rowArray.Length > 0)
                                {
                                    DataRow dr = rowArray[0];
                                    bookingStartDateTime = (DateTime)dr["Start"];
                                    // Stamps the original booking as announced today and saves it
                                    // before the letter is produced, so the absentee column shows
                                    // the reminder date.
                                    dr["AnnouncedDidNotTurnedUp"] = DateTime.Today;
                                    _schedulerUI.SaveBooking(this, null, null, false, false, true, dsBooking, true, true, false, false);
                                    _schedulerUI.RefreshAppointments(this);
                                }
                                else
                                {
                                    // If the original booking is no longer returned, the
                                    // registration date of the entry stands in as the appointment
                                    // time in the record text.
                                    bookingStartDateTime = (DateTime)row.Cells["RegDate"].Value;
                                }

                                // Record customer to be warned to miss an appointment
                                // ---------------------------------------------------

                                DataRecord rec = new DataRecord();
                                rec.Code = 3100;
                                rec.Status = "U"; // Unread
                                rec.BusinessLicenseID = _opusGlb.ActiveBusiness.BLID;
                                rec.CustomerID = (int)row.Cells["Actor_ID"].Value;
                                rec.EmployeeLicenseID = _opusGlb.ActiveEmployee.ELID;

                                string templateName = "";
                                // Only template letters store the template number and the ghost
                                // booking on the record. SetAbsenteeColumns later reads this back
                                // as AbsentCodeY to show the template name.
                                if (!frm.IsStandard)
                                {
                                    templateName = " " + frm.TemplateName;
                                    rec.CodeY = frm.TemplateNo;
                                    rec.ReferencedID = (int)row.Cells["GhostBookingID"].Value;
                                }

                                string recordText = Properties.Resources.frmCancelBooking_RecordAbsentee + " " + bookingStartDateTime.ToShortDateString() + " " + bookingStartDateTime.ToShortTimeString() + 
                                    " - " + Properties.Resources.frmCancelBooking_SentAbsenteeReminder + templateName + ": " + DateTime.Today.ToShortDateString();
                                rec.RecordText = recordText;

                                rec.Invoiced = true;
                                rec.Amount = 0;

                                // The ID of the new record is handed to the communication form, so
                                // the sent letter is tied to that record.
                                int newRecordID = (int)_opusGlb.InsertRecord(this, rec).Tables[0].Rows[0]["ID"];

                                if (frm.IsStandard)
                                {
                                    DateTime periodStart = (DateTime)rowPeriod["PeriodStart"];
                                    int resEmployeeIDForPrint = (int)row.Cells["RespEmployee_ID"].Value;
                                    int customerIDForPrint = (int)row.Cells["Actor_ID"].Value;

                                    _schedulerUI.PrintAbsenteeLetter(periodStart, resEmployeeIDForPrint, customerIDForPrint);
                                }
                                else
                                {
                                    int ghostBookingID = (int)row.Cells["GhostBookingID"].Value;
                                    int customerID = (int)row.Cells["Actor_ID"].Value;

                                    frmCommunicationItem newFrm = new frmCommunicationItem(frm.TemplateGUID, Guid.Empty, customerID, ghostBookingID, newRecordID);
                                    newFrm.ShowDialog();
                                }
                            }
                        }
                    }
                }
            }

            // The list is reloaded even when the dialog is cancelled and nothing was sent.
            GetWaitingList();
        }


    }
}
