/*
 * Prints a list of bookings from the "Booking" table of a DataSet, one detail row per booking,
 * with an optional booking-history subreport and a patient-printout variant that hides and shifts
 * columns. The constructor sets the layout and label texts. ReportStart fills the business
 * print-info lines and logo, and ReportHeader_Format fills the active customer's address block.
 * For each record, FetchData copies fields into instance fields that Detail_Format then writes
 * into the row's controls, so those fields carry state from one record's fetch to its formatting.
 * BeforePrint and AfterPrint stretch the grid lines to the detail's current height.
 */
using OPUS.Data.Main;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;

using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;
using OPUS.Global;

namespace OPUS.UI.Scheduler.Reports
{
    public partial class rptAppointments : ActiveReport
    {
        #region Class Variables

        /// <summary>
        /// Bound as DataSource; also read directly for the "BookingHistory" table and for treatment
        /// child rows.
        /// </summary>
        private DataSet _ds;
        /// <summary>
        /// Reset at the start of every FetchData so one record's text never leaks into the next
        /// row.
        /// </summary>
        private string _description = "";
        private string _treatments = "";
        
        private bool _patientPrintout;
        private bool _showDescriptionText;
        private bool _quickCall;
        private bool _showProvider;
        private bool _showDuration;
        /// <summary>
        /// Starts at -1 and is set in FetchData; Detail_Format uses it to filter history rows by
        /// "originalbooking_ID".
        /// </summary>
        private int _bookingID;
        private DateTime _start;
        private DateTime _announcedDate;
        private DateTime _endTime;
        private bool _announced;

        private bool _includeHistory;
        #endregion

        /// <summary>
        /// from and to each append a phrase to the type label; when both are false the label is
        /// hidden instead.
        /// </summary>
        public rptAppointments(DataSet ds, bool from, bool to, bool patientPrintout, 
                                    bool showDescriptionText, bool includeHistory, bool displayBusinessName)
        {
            InitializeComponent();

            _ds = ds;
            this.DataSource = _ds;
            this.DataMember = "Booking";
            _patientPrintout = patientPrintout;
            _showDescriptionText = showDescriptionText;
            _quickCall = false;
            _bookingID = -1;

            _includeHistory = includeHistory;

            _patientPrintout = patientPrintout;

            // This must come after _patientPrintout is assigned, since the layout change depends
            // on it.
            if (_patientPrintout) {setPatientPrintoutLayout();}

            // Translate overwrites the label texts, so the appends to the type and print-date
            // labels must come after it or they would be lost.
            Translate();

            if (from)
            {
                arlblTypeOfBookings.Text += " " + Properties.Resources.ResText_FromToday;
            }
            if (to)
            {
                arlblTypeOfBookings.Text += " " + Properties.Resources.ResText_ToToday;
            }
            if (from == false && to == false)
            {
                arlblTypeOfBookings.Visible = false;
            }

            // In a patient printout, description visibility follows displayBusinessName alone and
            // the showDescriptionText argument is ignored; _showDescriptionText still holds the
            // argument.
            if (_patientPrintout)
            {
                showDescriptionText = true;
                if (!displayBusinessName)
                {
                    showDescriptionText = false;
                }
            }

            this.artxtDescription.Visible = showDescriptionText;
            this.arlblDescription.Visible = showDescriptionText;

            arlblPrintDate.Text += DateTime.Today.ToShortDateString();
        }


        /** LIFE CYCLE EVENT HANDLERS **/
        private void rptAppointments_FetchData(object sender, FetchEventArgs eArgs)
        {
            // No source or an empty Booking table leaves every per-record field as it was.
            if (this.DataSource == null) 
            {
                return;
            }
            DataSet ds = (this.DataSource as DataSet);

            if (ds.Tables["Booking"].Rows.Count < 1)
            {
                return;
            }

            // A DBNull OriginalBookingID turns into "" and fails to parse, so BookingID is used;
            // for example, a booking with no original gets history keyed to its own id. If both
            // parses fail, TryParse leaves _bookingID at 0.
            if (!int.TryParse(this.Fields["OriginalBookingID"].Value.ToString(), out _bookingID))
            {
                int.TryParse(this.Fields["BookingID"].Value.ToString(), out _bookingID);
            }

            _start = (DateTime)this.Fields["Start"].Value;

            // A missing column or a DBNull value defaults to showing the provider.
            if (this.Fields["AppDisplProvider"] != null && this.Fields["AppDisplProvider"].Value != DBNull.Value)
            {
                _showProvider = (bool)this.Fields["AppDisplProvider"].Value;
            }
            else
            {
                _showProvider = true;
            }
            

            // _endTime is only computed when the display flag has a value; otherwise duration
            // display defaults to true.
            if (this.Fields["AppDisplDuration"] != null && this.Fields["AppDisplDuration"].Value != DBNull.Value)
            {
                _showDuration = (bool)this.Fields["AppDisplDuration"].Value;
                _endTime = _start.AddMinutes((int)this.Fields["Duration"].Value);
            }
            else
            {
                _showDuration = true;
            }
            
            // The date is parsed from its string form; _announced tells Detail_Format whether to
            // print it or clear the cell.
            if ((this.Fields["AnnouncedDidNotTurnedUp"].Value != DBNull.Value))
            {
                _announcedDate = DateTime.Parse(this.Fields["AnnouncedDidNotTurnedUp"].Value.ToString());
                _announced = true;
            }
            else
            {
                _announced = false;
            }
            if ((this.Fields["QuickCallSystem"].Value != DBNull.Value))
            {
                // Only the exact string "1" counts as quick call; "0" or any other text gives
                // false.
                if (this.Fields["QuickCallSystem"].Value.ToString() == "1")
                {
                    _quickCall = true;
                }
                else
                {
                    _quickCall = false;
                }
            }
            else
            {
                _quickCall = false;
            }

            _description = "";
            _treatments = "";
            // Patient printouts show the business name instead of the booking description; a
            // DBNull name becomes "".
            if (_patientPrintout)
            {
                _description = this.Fields["BusinessName"].Value.ToString();
            }
            else if (this.Fields["Description"].Value != DBNull.Value)
            {
                _description = this.Fields["Description"].Value.ToString();
            }

            

            DataTable dt = _ds.Tables["Booking"];
            // The current booking row is looked up again by BookingID so its "lnkBookingTreatment"
            // child rows can be read. Names "A" and "B" give "* A\n* B", and a null name gives a
            // bare "* " line.
            DataRow[] res = dt.Select("BookingID = " + int.Parse(this.Fields["BookingID"].Value.ToString()).ToString());
            if (res.Length > 0)
            {
                DataRow[] relations = res[0].GetChildRows("lnkBookingTreatment");
                foreach (DataRow row in relations)
                {
                    string name = "";
                    if (row["Name"] != DBNull.Value)
                    {
                        name = row["Name"].ToString();
                    }
                    if (_treatments == "")
                    {
                        _treatments = "* " + name;
                    }
                    else
                    {
                        _treatments += "\n* " + name;
                    }
                }
            }
        }

        /// <summary>
        /// A new history subreport is built for each detail row that has history rows, sorted by
        /// Date over a read-only view. Such rows get a Gainsboro background; other rows hide the
        /// subreport and reset to transparent, so the shading does not carry over to later rows.
        /// </summary>
        private void Detail_Format(object sender, EventArgs eArgs)
        {
            DataView dv = new DataView();
            dv.Table = _ds.Tables["BookingHistory"];
            dv.RowFilter = "originalbooking_ID=" + _bookingID.ToString();
            
            if (_includeHistory && dv.Count > 0)
            {
                rptBookingHistory bookingHistory = new rptBookingHistory();
                dv.AllowDelete = false;
                dv.AllowEdit = false;
                dv.AllowNew = false;
                dv.Sort = "Date";
                bookingHistory.DataSource = dv;
                this.subReportBookingHistory.Report = bookingHistory;
                this.subReportBookingHistory.Visible = true;
                Detail.BackColor = System.Drawing.Color.Gainsboro;
            }
            else
            {
                this.subReportBookingHistory.Visible = false;
                Detail.BackColor = System.Drawing.Color.Transparent;
            }

            // Formats follow the current culture: "t" is the short time and "dddd" the full
            // weekday name.
            artxtDate.Text = _start.ToShortDateString();
            artxtTime.Text = _start.ToString("t");
            artxtDayOfWeek.Text = _start.ToString("dddd");

            arChkQC.Checked = _quickCall;

            // With description "Cleaning" and treatments "* X", the cell reads "Cleaning\n* X";
            // with an empty description only the treatment list is shown.
            if (_description == "")
            {
                artxtDescription.Text = _treatments;
            }
            else
            {
                artxtDescription.Text = _description + "\n" + _treatments;
            }

            // The reminder text is set when a date exists and cleared otherwise, so a row without
            // one does not keep the text set for an earlier row.
            if (_announced)
            {
                artxtAnnounced.Text = _announcedDate.ToShortDateString();
            }
            else
            {
                artxtAnnounced.Text = "";
            }

            // Duration visibility is toggled only in patient printouts; otherwise the designer
            // setting stays.
            if (_patientPrintout)
            {
                if (_showDuration)
                {
                    this.artxtDuration.Visible = true;
                }
                else
                {
                    this.artxtDuration.Visible = false;
                }
            }
        }

        /// <summary>
        /// The address block comes from the globally active customer; Address2 appears only when it
        /// is not blank, and postal code and city are joined by two spaces.
        /// </summary>
        private void ReportHeader_Format(object sender, EventArgs eArgs)
        {
            Customer p = OpusGlobal.Instance().ActiveCustomer;

            this.arlblCustomerNumber.Text = OPUS.UI.General.Properties.Resources.ResText_PatientNumber + " " + p.CustomerNumber.ToString();
            List<string> custInfo = new List<string>();
            custInfo.Add(p.DisplayedName);
            custInfo.Add(p.Address1);
            if (!string.IsNullOrWhiteSpace(p.Address2))
            {
                custInfo.Add(p.Address2);
            }
            custInfo.Add(p.PostalCode + "  " + p.City);
            this.arlblCustomer.Text = string.Join("\n", custInfo);
        }

        /// <summary>
        /// The business print-info lines fill six header labels; the logo is set only when one
        /// exists, so the picture otherwise stays empty.
        /// </summary>
        private void rptAppointments_ReportStart(object sender, EventArgs eArgs)
        {
            OpusGlobal.GetPrintInfo printInfo = new OpusGlobal.GetPrintInfo(OpusGlobal.Instance().ActiveBusiness.ActorID);
            arlblPrintInfo1.Text = printInfo.Line1;
            arlblPrintInfo2.Text = printInfo.Line2;
            arlblPrintInfo3.Text = printInfo.Line3;
            arlblPrintInfo4.Text = printInfo.Line4;

            arlblPrintInfo5.Text = printInfo.Line5;
            arlblPrintInfo6.Text = printInfo.Line6;

            if (printInfo.LogoType != null)
            {
                arpictureLogo.Image = printInfo.LogoType;
            }
        }
        #region helper methods
        /// <summary>
        /// Stretches the vertical column separators from the top to the current detail height and
        /// moves the bottom rule to 0.01 above the bottom edge. Separators line17, line20 and
        /// line24 are stretched only outside patient printouts, so in that layout they keep their
        /// design height.
        /// </summary>
        private void resizeDetailSection()
        {
            line14.Y1 = (float)Detail.Height - 0.01f;
            line14.Y2 = (float)Detail.Height - 0.01f;

            line15.Y1 = 0;
            line15.Y2 = (float)Detail.Height;

            line16.Y1 = 0;
            line16.Y2 = (float)Detail.Height;

            line18.Y1 = 0;
            line18.Y2 = (float)Detail.Height;

            line19.Y1 = 0;
            line19.Y2 = (float)Detail.Height;

            line21.Y1 = 0;
            line21.Y2 = (float)Detail.Height;

            line22.Y1 = 0;
            line22.Y2 = (float)Detail.Height;

            line23.Y1 = 0;
            line23.Y2 = (float)Detail.Height;

            line25.Y1 = 0;
            line25.Y2 = (float)Detail.Height;

            if (!_patientPrintout)
            {
                line17.Y1 = 0;
                line17.Y2 = (float)Detail.Height;

                line18.Y1 = 0;
                line18.Y2 = (float)Detail.Height;

                line19.Y1 = 0;
                line19.Y2 = (float)Detail.Height;

                line20.Y1 = 0;
                line20.Y2 = (float)Detail.Height;

                line21.Y1 = 0;
                line21.Y2 = (float)Detail.Height;

                line22.Y1 = 0;
                line22.Y2 = (float)Detail.Height;

                line23.Y1 = 0;
                line23.Y2 = (float)Detail.Height;

                line24.Y1 = 0;
                line24.Y2 = (float)Detail.Height;
            }

        }

        /// <summary>
        /// Each header separator is moved by the same amount as its detail counterpart
        /// (line4/line19, line5/line21, line6/line22, line7/line23, line8/line17, line9/line18),
        /// which keeps the header and row grids aligned. For example, line4 moves from 3.8125 to
        /// 4.3125, following the time column as it shifts by 0.5.
        /// </summary>
        private void setPatientPrintoutLayout()
        {
            
            // Remove all unwanted fields
            arlblQuickCall.Visible = false;
            arChkQC.Visible = false;
            arlblMoves.Visible = false;
            artxtMoved.Visible = false;
            arlblAnnounced.Visible = false;
            artxtAnnounced.Visible = false;

            line7.Visible = false;
            line11.Visible = false;
            line12.Visible = false;
            line20.Visible = false;
            line23.Visible = false;
            line24.Visible = false;

            // Move and resize other fields
            arlblEmployee.Width += 0.4F;
            artxtEmployee.Width += 0.4F;

            arlblDescription.Left += 0.25F;
            artxtDescription.Left += 0.25F;
            artxtDescription.Width += 1;

            arlblDay.Left += 0.4F;
            artxtDayOfWeek.Left += 0.4F;

            arlblDate.Left += 0.45F;
            artxtDate.Left += 0.45F;

            artxtDuration.Left += 0.6F;
            arlblLength.Left += 0.6F;

            artxtTime.Left += 0.5F;
            arlblTime.Left += 0.5F;

            line4.X1 += 0.50F;
            line4.X2 += 0.50F;
            line19.X1 += 0.50F;
            line19.X2 += 0.50F;

            line5.X1 += 0.14F;
            line5.X2 += 0.14F;
            line21.X1 += 0.14F;
            line21.X2 += 0.14F;

            line6.X1 += 0.30F;
            line6.X2 += 0.30F;
            line22.X1 += 0.30F;
            line22.X2 += 0.30F;

            line7.X1 -= 0.35F;
            line7.X2 -= 0.35F;
            line23.X1 -= 0.35F;
            line23.X2 -= 0.35F;

            line8.X1 += 0.39F;
            line8.X2 += 0.39F;
            line17.X1 += 0.39F;
            line17.X2 += 0.39F;

            line9.X1 += 0.40F;
            line9.X2 += 0.40F;
            line18.X1 += 0.40F;
            line18.X2 += 0.40F;
        }

        /// <summary>
        /// The description header depends on _patientPrintout, so this must run after that field is
        /// set.
        /// </summary>
        private void Translate()
        {
            this.arlblHeader.Text = OPUS.UI.Scheduler.Properties.Resources.rptAppointments_arlblHeader_Text;
            this.arlblPrintDate.Text = OPUS.UI.Scheduler.Properties.Resources.rptAppointments_arlbPrintDate_Text;
            this.arlblTypeOfBookings.Text = OPUS.UI.Scheduler.Properties.Resources.rptAppointments_arlbTypeOfBookings_Text;

            this.arlblEmployee.Text = OPUS.UI.Scheduler.Properties.Resources.rptAppointments_arlblEmployeeName_Text;
            this.arlblEmployeeNo.Text = OPUS.UI.Scheduler.Properties.Resources.rptAppointments_arlblEmployeeNo_Text;
            this.arlblDay.Text = OPUS.UI.Scheduler.Properties.Resources.rptAppointments_arlblDay_Text;
            this.arlblDate.Text = OPUS.UI.Scheduler.Properties.Resources.rptAppointments_arlblDate_Text;
            this.arlblTime.Text = OPUS.UI.Scheduler.Properties.Resources.rptPatientToday_arlblTime_Text;
            this.arlblQuickCall.Text = OPUS.UI.Scheduler.Properties.Resources.rptAppointments_arlblQuickCall_Text;
            this.arlblLength.Text = OPUS.UI.Scheduler.Properties.Resources.rptAppointments_arlblLength_Text;
            this.arlblMoves.Text = OPUS.UI.Scheduler.Properties.Resources.rptAppointments_arlblMoves_Text;
            this.arlblAnnounced.Text = OPUS.UI.Scheduler.Properties.Resources.rptAppointments_arlblAnnounced_Text;
            if (_patientPrintout)
            {
                this.arlblDescription.Text = OPUS.UI.Scheduler.Properties.Resources.frmAppointments_gridBusinessName;
            }
                else
            {
                this.arlblDescription.Text = OPUS.UI.Scheduler.Properties.Resources.rptAppointments_arlblDescription_Text;
            }
        }
        #endregion

        /// <summary>
        /// The design height of the detail is about 0.635, so the lines are only re-stretched once
        /// the section has grown past it.
        /// </summary>
        private void Detail_AfterPrint(object sender, EventArgs e)
        {
            if (this.Detail.Height > 0.64) {
                resizeDetailSection();
            }
        }

        /// <summary>
        /// The threshold here is lower than in AfterPrint. Because the detail can shrink, this
        /// resizes any row taller than 0.25 before it is printed.
        /// </summary>
        private void Detail_BeforePrint(object sender, EventArgs e)
        {
            if (this.Detail.Height > 0.25)
            {
                resizeDetailSection();
            }
        }
    }
}
