// Members moved unchanged out of frmAppointments.cs: each waits for what its first error names (see the project file).
using System;
using System.Collections;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using DataDynamics.ActiveReports;
using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Controllers;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI;
using OPUS.UI.General;
using OPUS.UI.Main;
using OPUS.UI.Scheduler.Reports;
using Infragistics.Win.UltraWinGrid.ExcelExport;
using Infragistics.Excel;
using OPUS.Original;
using SMS = OPUS.UI.Main.SMS;
using UserMessage = OPUS.UI.General.UserMessage;

namespace OPUS.UI.Scheduler
{
    public partial class frmAppointments : frmBase
    {

        // waits for: PrintOut (below: the report rptAppointments is out)
        private void cmdPrint_Click(object sender, EventArgs e)
        {
            try {
                PrintOut();
            } catch (Exception ex) {
            HandleError(ex);
            }
        }

        // waits for: PatientPrintOut (below: the report rptMiniAppmtCard is out)
        private void cmdPatientPrintout_Click(object sender, EventArgs e)
        {
            try {
                PerformanceLogger.Instance.FeatureStarted("Appointments pat. print","cmdPatientPrintout_Click");
                PatientPrintOut();
                PerformanceLogger.Instance.FeatureEnded("cmdPatientPrintout_Click");
            } catch (Exception ex) {
            HandleError(ex);
            }
        }

        // waits for: PrintAppmtCard (below: another version's MinorApplicationType.Digitalrøntgen, eReportTextType, PrintType.A4_RECEIPT)
        private void ultraGrid1_MouseDown(object sender, MouseEventArgs e)
        {
            if (e.Button == MouseButtons.Right)
            {
                UltraGrid grid = sender as UltraGrid;
                UIElement hoverUIElement = grid.DisplayLayout.UIElement.LastElementEntered;

                RowUIElement hoverRowUIElement = null;

                if (hoverUIElement != null)
                {
                    if (hoverUIElement is RowUIElement)
                    {
                        hoverRowUIElement = (RowUIElement) hoverUIElement;
                    }
                    else
                    {
                        hoverRowUIElement = (RowUIElement) hoverUIElement.GetAncestor(typeof (RowUIElement));
                    }
                }

                if (hoverRowUIElement == null)
                {
                    return;
                }

                UltraGridRow ugr = (UltraGridRow) hoverRowUIElement.GetContext(typeof (UltraGridRow));

                if (ugr == null)
                {
                    return;
                }
                Point p = grid.PointToClient(MousePosition);

                // Ignores clicks on resize areas such as column or row borders, so dragging a
                // border does not open the menu or a booking.
                if (hoverUIElement.AdjustableElementFromPoint(p) != null)
                {
                    return;
                }

                // Only appointment rows have a menu. History cards (band 1) and hidden band 2 rows
                // are skipped.
                if (ugr.Band.Index == 0)
                {
                    // Zero means "no menu choice". It stays zero if the menu is dismissed, and
                    // then nothing but the reload below runs.
                    _menuIndex = 0;

                    cmnuAppointments.Show(this, new Point(p.X + ultraGrid1.Left, p.Y + ultraGrid1.Top));

                    // The context menu's Show returns before the chosen item's Click message has
                    // run. DoEvents lets that handler set _menuIndex before it is read below.
                    Application.DoEvents();

                    if (_menuIndex != 0)
                    {
                        DataSet ds = null;
                        TimeSlots bookings = null;
                        Booking booking = null;
                        DataSet dsTemp = new DataSet();

                        // Printing a card works from the grid row alone. Only select, edit and
                        // delete load the full booking and change the preblock data.
                        if (_menuIndex != 4)
                        {
                            ds = OpusGlobal.Instance().SchedulerWebService.GetBookingDynamicById(BookingDataSelection.Breaktime_BookingTypeCode_DynamicData,
                                Convert.ToInt32(ugr.Cells["BookingID"].Value));

                            bookings = _objUI.ConvertDataToBookings(ds, null, true, true, false, false, this);

                            booking = (Booking)bookings[0];

                            // DataSet.Clone copies only the schema. When the action is done,
                            // dsPreblock is left as an empty set of the same shape, or as an empty
                            // DataSet if it was null before.
                            if (_objUI.dsPreblock != null)
                            {
                                dsTemp = _objUI.dsPreblock.Clone();
                            }

                            // Loads preblocks for the booking's own day and responsible employee,
                            // so the edit or delete dialog checks against the right schedule.
                            _objUI.GetPreblock(booking.Date, booking.Date, booking.RespEmployeeID);
                        }

                        switch (_menuIndex)
                        {
                            case 1:
                                _objUI.DoFindBooking(this, new OpusFindBookingEventArgs((Booking) bookings[0]));
                                // After jumping to the booking this form closes. The return skips
                                // the reload and the preblock reset.
                                Close();
                                return;
                            case 2:
                                _objUI.OpenBooking(this, (Booking)bookings[0], new TimeSlots());
                                break;
                            case 3:
                                _objUI.DeleteBooking(this, (Booking)bookings[0], ds, false);
                                break;
                            case 4:
                                // A card print changes no data, so it returns without reloading
                                // the list.
                                PrintAppmtCard(ref ugr);
                                return;
                        }

                        // Replaces the preblock data loaded for this booking once edit or delete
                        // has finished.
                        _objUI.dsPreblock = dsTemp;
                    }

                    // Reloads even when no item was chosen, so a right-click on a row always
                    // refreshes the list.
                    GetBookings();
                }
            }
        }

        // waits for: CS0246: The type or namespace name 'rptAppointments' could not be found (are you missing a using directive or an assembly reference?)
        private void PrintOut()
        {
            // Adds the cancelled marker to Description in the loaded rows themselves, not in a
            // copy, before printing.
            foreach (DataRow dr in _dataSet.Tables["Booking"].Rows)
            {
                if (System.Convert.ToInt32(dr["Status"]) == (short) eBookingStatus.Cancelled)
                {
                    dr["Description"] = dr["Description"] + " - " + Properties.Resources.ResText_Cancelled;
                }
            }

            PrintUI.PrintReport(new rptAppointments(_dataSet, chkFrom.Checked, chkTo.Checked, false, chkAppointmentText.Checked, true, false), PrintType.A4_PORTRAIT);
        }

        // waits for: CS0117: 'MinorApplicationType' does not contain a definition for 'Digitalrøntgen' (then eReportTextType, PrintType.A4_RECEIPT)
        private void PrintAppmtCard(ref UltraGridRow ugr)
        {
            OpusGlobal og = OpusGlobal.Instance();

            Business b = (Business) og.ActiveBusiness;

            // Company-specific report texts are fetched with the business's ID. Otherwise ID 0
            // selects the shared texts.
            int customID = b.UseCompanySpecificReportTexts || ((og.App.MinorType == MinorApplicationType.Digitalrøntgen) && (og.App.Country == OpusCountry.Denmark))
                ? b.BLID
                : 0;

            DataSet dsReportText = og.MainWebService.GetReportTexts(customID, (int) eReportTextType.MiniAppmt);

            ActiveReport rpt = null;

            List<long> lIDs = new List<long>(1);
            string reportTextHeading = "";
            string reportTextReason = "";
            // The card is built for this single booking only.
            lIDs.Add(Convert.ToInt32(ugr.Cells["BookingID"].Value));
            DataSet dsRC = og.SchedulerWebService.GetBookingsForRecallCard(lIDs);

            // Only the first text row is used. With no rows, heading and text print empty.
            if (dsReportText.Tables["rptTekster"].Rows.Count > 0)
            {
                reportTextHeading = Functions.NotDBNullString(dsReportText.Tables["rptTekster"].Rows[0]["Overskrift"]);

                reportTextReason = reportTextReason = Functions.NotDBNullString(dsReportText.Tables["rptTekster"].Rows[0]["Tekst"]);
            }

            // The report is disposed even if printing throws.
            try
            {
                if (PrintUI.PrintMiniAppmtCard())
                {
                    rpt = new rptMiniAppmtCard(dsRC, reportTextHeading, reportTextReason);
                }
                else
                {
                    rpt = new rptRecallCard(dsRC, "Booking", false, false, reportTextHeading, reportTextReason);
                }

                PrintUI.PrintReport(rpt, PrintType.A4_RECEIPT);

            } finally
            {
                if (rpt != null)
                {
                    rpt.Dispose();
                }
            }
        }

        // waits for: CS0117: 'MinorApplicationType' does not contain a definition for 'Digitalrøntgen' (then eReportTextType, PrintType.A4_RECEIPT)
        private void PatientPrintOut()
        {
            OpusGlobal og = OpusGlobal.Instance();

            Business b = (Business) og.ActiveBusiness;

            int customID = b.UseCompanySpecificReportTexts || ((og.App.MinorType == MinorApplicationType.Digitalrøntgen) && (og.App.Country == OpusCountry.Denmark))
                ? b.BLID
                : 0;

            DataSet dsReportText = og.MainWebService.GetReportTexts(customID, (int) eReportTextType.MiniAppmt_RRR);

            DataSet dsBookings = new DataSet();
            string reportTextHeading = "";
            string reportTextReason = "";

            // Returns when the grid has no rows. No report is built.
            if(ultraGrid1.DisplayLayout.Rows.Count < 1)
            {
                return;
            }

            if (dsReportText.Tables["rptTekster"].Rows.Count > 0)
            {
                reportTextHeading = Functions.NotDBNullString(dsReportText.Tables["rptTekster"].Rows[0]["Overskrift"]);

                reportTextReason = reportTextReason = Functions.NotDBNullString(dsReportText.Tables["rptTekster"].Rows[0]["Tekst"]);
            }
            
            if (PrintUI.PrintMiniAppmtCard())
            {
                List<long> lIDs = new List<long>();
                // With no rows selected, every row counts. Either way only rows with status Booked
                // are printed.
                bool rowsIsSelected = ultraGrid1.Selected.Rows.Count > 0;

                foreach (UltraGridRow ugr in ultraGrid1.Rows)
                {
                    // Uses the same test as AfterSelectChange, so the button is enabled exactly
                    // when this loop finds a row.
                    if ((rowsIsSelected ? ugr.Selected : true) && int.Parse(ugr.Cells["Status"].Value.ToString()) == (int) eBookingStatus.Booked)
                    {
                        lIDs.Add(Convert.ToInt32(ugr.Cells["bookingID"].Value));
                    }
                }
                dsBookings = og.SchedulerWebService.GetBookingsForRecallCard(lIDs);

                PerformanceLogger.Instance.LogPerformance("Prepare rapport - mini card", "Start", "PatientPrintOut");
                rptMiniAppmtCard rpt = new rptMiniAppmtCard(dsBookings, reportTextHeading, reportTextReason);
                PerformanceLogger.Instance.LogPerformance("Print", "Start", "PatientPrintOut");
                PrintUI.PrintReport(rpt, PrintType.A4_RECEIPT);
                PerformanceLogger.Instance.LogPerformance("Print", "End", "PatientPrintOut");
            }
            else
            {
                // Clone copies the Booking table's schema only. Matching rows are then copied into
                // it by value.
                dsBookings.Tables.Add(_dataSet.Tables["Booking"].Clone());
                List<string> alTemp = new List<string>();

                foreach (UltraGridRow ugr in ultraGrid1.Rows)
                {
                    if (ugr.Selected)
                    {
                        alTemp.Add(ugr.Cells["bookingID"].Value.ToString());
                    }
                }

                //Add the selected rows to the dataset that is send to the report
                for (int i = 0; i < _dataSet.Tables["Booking"].Rows.Count; i++)
                {
                    if (int.Parse(_dataSet.Tables["Booking"].Rows[i]["Status"].ToString()) == (int) eBookingStatus.Booked)
                    {
                        // With no selection, every booked row is copied.
                        if (alTemp.Count > 0)
                        {
                            // Compares the row's first column with the grid's bookingID text. The
                            // first column of Booking must therefore hold the booking ID.
                            if (alTemp.Contains(_dataSet.Tables["Booking"].Rows[i].ItemArray[0].ToString()))
                            {
                                dsBookings.Tables[0].Rows.Add(_dataSet.Tables["Booking"].Rows[i].ItemArray);
                            }
                        }
                        else
                        {
                            dsBookings.Tables[0].Rows.Add(_dataSet.Tables["Booking"].Rows[i].ItemArray);
                        }
                    }
                }

                rptAppointments rpt;
                // The flag is read from position 18 of the stored column setting, so that string
                // must be at least 19 characters long.
                bool quickCallSystem = (new OpusSetting()).GetSettingGroup(9000)[OtherSettings.apps__Columns].ValueToString().Substring(18, 1) == "1";

                PerformanceLogger.Instance.LogPerformance("Prepare rapport", "Start", "PatientPrintOut");
                rpt = new rptAppointments(dsBookings, chkFrom.Checked, chkTo.Checked, true, false, false, quickCallSystem);
                
                PerformanceLogger.Instance.LogPerformance("Print", "Start", "PatientPrintOut");
                PrintUI.PrintReport(rpt, PrintType.A4_RECEIPT);
                PerformanceLogger.Instance.LogPerformance("Print", "End", "PatientPrintOut");
            }
        }

    }
}
