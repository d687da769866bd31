/*
 * Prints a small appointment card from the "Booking" table of a DataSet and sizes its custom paper
 * height to fit the content. The constructor binds the data and fills the header, message and
 * patient name. ReportStart shrinks the detail section according to the display flags, fills the
 * print info and logo, and then computes the paper height. FetchData builds the date text and the
 * provider and duration flags for each row, and detail_Format reads them through the shared fields
 * to set the labels and their visibility.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Data;
using System.Text;
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;
using OPUS.UI.General;
using OPUS.Global;
using System.Resources;

namespace OPUS.UI.Scheduler.Reports
{
    public class rptMiniAppmtCard : DataDynamics.ActiveReports.ActiveReport
    {
        /// <summary>
        /// Set in FetchData and read in the following detail_Format, so these hold the values of
        /// the row being formatted.
        /// </summary>
        private string _appointmentDate;
        private bool _showProvider;
        private bool _showDuration;

        #region ActiveReports Designer generated code

        private DataDynamics.ActiveReports.PageHeader pageHeader;
        private DataDynamics.ActiveReports.Detail detail;
        private DataDynamics.ActiveReports.PageFooter pageFooter;

        private float pageSize;
        private System.ComponentModel.Container components = null;
        private Picture arpictureLogo;
        private Label arlblHeader;
        private Label arlblProvider;
        private Label arlblAppmtDate;
        private Label arlblPatient;
        private TextBox artxtMessageText;
        private TextBox artxtPrintInfo1;
        private TextBox artxtPrintInfo2;
        private ReportHeader reportHeader1;
        private ReportFooter reportFooter1;
        private TextBox artxtGuardian;
        private Label lblPhoneWork;
        private Label lblDirectNumber;


        #endregion

        /// <summary>
        /// InitializeComponent must run first because every control assigned below is created
        /// there. setPatientName needs DataSource to be set already.
        /// </summary>
        public rptMiniAppmtCard(DataSet ds, string headerText, string messageText)
        {
            InitializeComponent();
            this.DataSource = ds;
            this.DataMember = "Booking";
            arlblHeader.Text = headerText;
            artxtMessageText.Text = messageText;
            setPatientName();

            Translate();
        }

        private void rptMiniAppmtCard_ReportStart(object sender, EventArgs e)
        {
            // Runs before the height sum below because that sum uses detail.Height, which this
            // call may reduce.
            ReCalculateDetailHeight();

            OPUS.Global.OpusGlobal.GetPrintInfo pi = new OPUS.Global.OpusGlobal.GetPrintInfo(OpusGlobal.Instance().ActiveBusiness.ActorID);
            artxtPrintInfo1.Text = pi.Line1;
            StringBuilder sb = new StringBuilder();
            sb.AppendLine(pi.Line2);
            sb.AppendLine(pi.Line3);
            sb.AppendLine(pi.Line4);
            sb.AppendLine(pi.Line5);
            sb.AppendLine(pi.Line6);
            artxtPrintInfo2.Text = sb.ToString();
            arpictureLogo.Image = pi.LogoType;
            this.Document.Printer.PrinterName = "";

            // Counts every Booking row, because each row adds one detail section to the paper
            // height.
            int rowCount = ((DataSet)this.DataSource).Tables["Booking"].Rows.Count;
            float footerHeight = 0;

            try
            {
                if (!string.IsNullOrEmpty(artxtMessageText.Text))
                {
                    using (rptMeasureText measureMessage = new rptMeasureText(artxtMessageText.Text, artxtMessageText.Width))
                    {
                        // The footer grows by how much the measured message is taller than its
                        // box. For example, 0.9375 + (0.8 - 0.4167) gives 1.3208.
                        footerHeight = reportFooter1.Height + (measureMessage.Measure() - artxtMessageText.Height);
                    }
                }
                else
                {
                    // With no message, only the guardian and patient lines are counted: 0.15625 +
                    // 0.18 = 0.33625.
                    footerHeight = artxtGuardian.Height + arlblPatient.Height;
                }
            }
            catch (ApplicationException)
            {
                //We get this if we have voluminous strings that the estimator can't process.
                footerHeight = ((artxtMessageText.Text.Length / 90f) * artxtMessageText.Height) + (artxtGuardian.Height + arlblPatient.Height);
                // Fallback estimate of about 90 characters per box height. For example, 450
                // characters give 5 × 0.4167 + 0.33625 + 0.65 ≈ 3.07.
                footerHeight = footerHeight + 0.65f;
            }

            // With 2 rows, no message and unchanged sections: 2 × 0.9 + 1.53125 + 0.33625 + 0.2 +
            // 0.2 = 4.0675.
            float height = (detail.Height * rowCount)
                                + reportHeader1.Height
                                + footerHeight
                                + this.PageSettings.Margins.Bottom
                                + this.PageSettings.Margins.Top;

            this.PageSettings.PaperHeight = height;
        }

        /// <summary>
        /// Shrinks the detail section using the flag values that Fields holds at report start. If
        /// both flags are false, it goes from 0.9 to 0.9 - 0.18 - 0.18 - 0.177 = 0.363.
        /// </summary>
        private void ReCalculateDetailHeight()
        {
            if (this.Fields["AppDisplProvider"] != null)
            {
                if (!(bool)this.Fields["AppDisplProvider"].Value)
                {
                    //Subtract where the provider and the phone numbers are (lblPhoneWork and lblDirectNumber)
                    this.detail.Height = this.detail.Height - arlblProvider.Height;
                    this.detail.Height = this.detail.Height - lblPhoneWork.Height;
                }

            }

            if (this.Fields["AppDisplDuration"] != null)
            {
                if (!(bool)this.Fields["AppDisplDuration"].Value)
                {
                    //Subtract where the duration goes
                    arlblAppmtDate.Height = arlblAppmtDate.Height / 2;
                    this.detail.Height = this.detail.Height - arlblAppmtDate.Height;

                    //Move the phone numbers up
                    lblPhoneWork.Top = 0.450f;
                    lblDirectNumber.Top = 0.450f;
                }
            }
        }

        private void Translate()
        {
            // Replaces the designer caption with the localized one.
            lblDirectNumber.Text = Properties.Resources.rptMiniAppmtCard_lblDirectPhone;
        }

        private void rptMiniAppmtCard_FetchData(object sender, FetchEventArgs eArgs)
        {
            // Check for the existence of our Datasource and Return if not there
            if (this.DataSource == null)
            {
                return;
            }

            // Check that there is at least one record and return if not.
            if (((DataSet)this.DataSource).Tables["Booking"].Rows.Count < 1)
            {
                return;
            }

            // Extract appointment date into text.
            DateTime start = (DateTime)this.Fields["Start"].Value;
            System.Globalization.CultureInfo oldCulture = System.Threading.Thread.CurrentThread.CurrentCulture;
            // The date is formatted under the UI culture so that day and month names follow the
            // interface language. The old culture is restored further down.
            System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo(System.Threading.Thread.CurrentThread.CurrentUICulture.Name);

            String formatD = " MMMM";

            // The default gives day name, day and month. Denmark adds the year, and Norway puts a
            // dot after the day number and adds the year.
            if (OpusGlobal.Instance().App.Country == OPUS.Main.OpusCountry.Denmark)
                formatD = " MMMM yyyy";
            else if (OpusGlobal.Instance().App.Country == OPUS.Main.OpusCountry.Norway)
                formatD = ". MMMM yyyy";

            // "t" appends the culture's short time pattern after a localized time word.
            _appointmentDate = start.ToString("dddd d" + formatD) + " "
                + Properties.Resources.rptRecallCard_TimeString + " " + start.ToString("t");

            if (this.Fields["AppDisplProvider"] != null)
            {
                _showProvider = (bool)this.Fields["AppDisplProvider"].Value;
            }
            else
            {
                _showProvider = false;
            }
            if (this.Fields["AppDisplDuration"] != null)
            {
                _showDuration = (bool)this.Fields["AppDisplDuration"].Value;
            }
            else
            {
                _showDuration = false;
            }
            if (_showDuration)
            {
                // This still runs under the UI culture, so the duration is formatted in that
                // culture too.
                _appointmentDate = _appointmentDate + ", " + string.Format(Properties.Resources.rptRecallCard_DurationString,
                    this.Fields["Duration"].Value);
            }

            // Restored before the birth date is parsed, so TryParse uses the original culture.
            System.Threading.Thread.CurrentThread.CurrentCulture = new System.Globalization.CultureInfo(oldCulture.Name);

            if (this.Fields["BirthDate"] != null)
            {
                if (this.Fields["BirthDate"].Value != null)
                {
                    DateTime birthDate = DateTime.MinValue;
                    if (DateTime.TryParse(this.Fields["BirthDate"].Value.ToString(), out birthDate))
                    {
                        // Children under 16 get the guardian line shown above the patient name.
                        int age = calculateAge(birthDate);
                        if (age < 16)
                        {
                            //This is a child and there is a guardian.
                            artxtGuardian.Text = "Til foresatt for: ";
                            artxtGuardian.Visible = true;
                        }
                        else
                        {
                            artxtGuardian.Text = "";
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Runs for each row after FetchData, so it reads that row's date text and provider flag.
        /// </summary>
        private void detail_Format(object sender, EventArgs e)
        {
            arlblAppmtDate.Text = _appointmentDate;
            if (_showProvider)
            {
                arlblProvider.Visible = true;
                //Hide the phone numbers if no number is present (prevents 'Direkte:' only).
                if (lblPhoneWork.Text != null)
                {
                    if (lblPhoneWork.Text.Trim().Length == 0)
                    {
                        lblDirectNumber.Visible = false;
                        lblPhoneWork.Visible = false;
                    }
                    else
                    {
                        lblDirectNumber.Visible = true;
                        lblPhoneWork.Visible = true;
                    }
                }
                else
                {
                    lblDirectNumber.Visible = false;
                    lblPhoneWork.Visible = false;
                }
            }
            else
            {
                arlblProvider.Visible = false;
                lblDirectNumber.Visible = false;
                lblPhoneWork.Visible = false;
                // With no provider line, the date moves to the top and the section shrinks to
                // 0.20.
                this.arlblAppmtDate.Top = 0.10f;
                this.detail.Height = 0.20f;
            }
        }

        /// <summary>
        /// Takes the name from the first Booking row only. The footer shows it once for the whole
        /// card.
        /// </summary>
        private void setPatientName()
        {
            // Check for the existence of our Datasource and Return if not there
            if (this.DataSource == null)
            {
                return;
            }

            // Check that there is at least one record and return if not.
            if (((DataSet)this.DataSource).Tables["Booking"].Rows.Count > 0)
            {
                this.arlblPatient.Text = ((DataSet)this.DataSource).Tables["Booking"].Rows[0]["DisplayedName"].ToString();
            }
        }

        /// <summary>
        /// Starts one year short and adds a year once this year's birthday has been reached.
        /// Example: born in year 10 on month 5 day 10, checked in year 26 on month 5 day 9 gives 26
        /// - 11 = 15 with no increment, because day 10 is after day 9. This returns 0 if an
        /// exception is caught.
        /// </summary>
        private int calculateAge(DateTime birthDate)
        {
            int age = -1;

            try
            {
                age = DateTime.Now.Year - (birthDate.Year + 1);
                if (birthDate.Month < DateTime.Now.Month)
                {
                    age++;
                }
                else if (birthDate.Month == DateTime.Now.Month)
                {
                    if (birthDate.Day <= DateTime.Now.Day)
                    {
                        age++;
                    }
                }
            }
            catch (Exception er)
            {
                UserMessage.ShowError(er.Message);
                return 0;
            }

            return age;
        }

        /// <summary>
        /// Releases the designer container when the report is disposed.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region ActiveReports Designer generated code

        /// <summary>
        /// Lays out the sections: report header, a hidden page header of zero height, detail, a
        /// hidden page footer, and the report footer. The page is custom sized, 3.1 wide, and
        /// limited to one page. ReportStart replaces the paper height set here.
        /// </summary>
        private void InitializeComponent()
        {
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(rptMiniAppmtCard));
            this.pageHeader = new DataDynamics.ActiveReports.PageHeader();
            this.arpictureLogo = new DataDynamics.ActiveReports.Picture();
            this.arlblHeader = new DataDynamics.ActiveReports.Label();
            this.artxtPrintInfo1 = new DataDynamics.ActiveReports.TextBox();
            this.artxtPrintInfo2 = new DataDynamics.ActiveReports.TextBox();
            this.detail = new DataDynamics.ActiveReports.Detail();
            this.arlblProvider = new DataDynamics.ActiveReports.Label();
            this.arlblAppmtDate = new DataDynamics.ActiveReports.Label();
            this.lblPhoneWork = new DataDynamics.ActiveReports.Label();
            this.lblDirectNumber = new DataDynamics.ActiveReports.Label();
            this.pageFooter = new DataDynamics.ActiveReports.PageFooter();
            this.arlblPatient = new DataDynamics.ActiveReports.Label();
            this.artxtMessageText = new DataDynamics.ActiveReports.TextBox();
            this.reportHeader1 = new DataDynamics.ActiveReports.ReportHeader();
            this.reportFooter1 = new DataDynamics.ActiveReports.ReportFooter();
            this.artxtGuardian = new DataDynamics.ActiveReports.TextBox();
            ((System.ComponentModel.ISupportInitialize)(this.arpictureLogo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtPrintInfo1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtPrintInfo2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblAppmtDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPhoneWork)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDirectNumber)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPatient)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtMessageText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtGuardian)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // pageHeader
            // 
            this.pageHeader.Height = 0F;
            this.pageHeader.Name = "pageHeader";
            this.pageHeader.Visible = false;
            // 
            // arpictureLogo
            // 
            this.arpictureLogo.Height = 0.9375F;
            this.arpictureLogo.ImageData = null;
            this.arpictureLogo.Left = 0.03125F;
            this.arpictureLogo.Name = "arpictureLogo";
            this.arpictureLogo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom;
            this.arpictureLogo.Top = 0.07291666F;
            this.arpictureLogo.Width = 0.9375F;
            // 
            // arlblHeader
            // 
            this.arlblHeader.Height = 0.2F;
            this.arlblHeader.HyperLink = null;
            this.arlblHeader.Left = 0.03125F;
            this.arlblHeader.Name = "arlblHeader";
            this.arlblHeader.Style = "";
            this.arlblHeader.Text = "";
            this.arlblHeader.Top = 1.302083F;
            this.arlblHeader.Width = 2.846F;
            // 
            // artxtPrintInfo1
            // 
            this.artxtPrintInfo1.Height = 0.16F;
            this.artxtPrintInfo1.Left = 1.020833F;
            this.artxtPrintInfo1.Name = "artxtPrintInfo1";
            this.artxtPrintInfo1.Style = "font-size: 8pt";
            this.artxtPrintInfo1.Text = null;
            this.artxtPrintInfo1.Top = 0.07291666F;
            this.artxtPrintInfo1.Width = 1.856F;
            // 
            // artxtPrintInfo2
            // 
            this.artxtPrintInfo2.Height = 0.16F;
            this.artxtPrintInfo2.Left = 1.020833F;
            this.artxtPrintInfo2.Name = "artxtPrintInfo2";
            this.artxtPrintInfo2.Style = "font-size: 8pt";
            this.artxtPrintInfo2.Text = null;
            this.artxtPrintInfo2.Top = 0.3125F;
            this.artxtPrintInfo2.Width = 1.856F;
            // 
            // detail
            // 
            this.detail.ColumnSpacing = 0F;
            this.detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.arlblProvider,
            this.arlblAppmtDate,
            this.lblPhoneWork,
            this.lblDirectNumber});
            this.detail.Height = 0.9F;
            this.detail.KeepTogether = true;
            this.detail.Name = "detail";
            this.detail.Format += new System.EventHandler(this.detail_Format);
            // 
            // arlblProvider
            // 
            this.arlblProvider.DataField = "Employee";
            this.arlblProvider.Height = 0.18F;
            this.arlblProvider.HyperLink = null;
            this.arlblProvider.Left = 0.03125F;
            this.arlblProvider.Name = "arlblProvider";
            this.arlblProvider.Style = "";
            this.arlblProvider.Text = "Provider";
            this.arlblProvider.Top = 0.02083333F;
            this.arlblProvider.Width = 2.845834F;
            // 
            // arlblAppmtDate
            // 
            this.arlblAppmtDate.Height = 0.354F;
            this.arlblAppmtDate.HyperLink = null;
            this.arlblAppmtDate.Left = 0.03125F;
            this.arlblAppmtDate.Name = "arlblAppmtDate";
            this.arlblAppmtDate.Style = "font-weight: bold";
            this.arlblAppmtDate.Text = "Appmt date";
            this.arlblAppmtDate.Top = 0.268F;
            this.arlblAppmtDate.Width = 2.846F;
            // 
            // lblPhoneWork
            // 
            this.lblPhoneWork.DataField = "Work";
            this.lblPhoneWork.Height = 0.18F;
            this.lblPhoneWork.HyperLink = null;
            this.lblPhoneWork.Left = 1.052F;
            this.lblPhoneWork.Name = "lblPhoneWork";
            this.lblPhoneWork.Style = "";
            this.lblPhoneWork.Text = "";
            this.lblPhoneWork.Top = 0.62F;
            this.lblPhoneWork.Width = 1.825F;
            // 
            // lblDirectNumber
            // 
            this.lblDirectNumber.Height = 0.18F;
            this.lblDirectNumber.HyperLink = null;
            this.lblDirectNumber.Left = 0.031F;
            this.lblDirectNumber.Name = "lblDirectNumber";
            this.lblDirectNumber.Style = "";
            this.lblDirectNumber.Text = "Phone work:";
            this.lblDirectNumber.Top = 0.62F;
            this.lblDirectNumber.Width = 1.021F;
            // 
            // pageFooter
            // 
            this.pageFooter.CanShrink = true;
            this.pageFooter.Height = 0F;
            this.pageFooter.Name = "pageFooter";
            this.pageFooter.Visible = false;
            // 
            // arlblPatient
            // 
            this.arlblPatient.Height = 0.18F;
            this.arlblPatient.HyperLink = null;
            this.arlblPatient.Left = 0.03125F;
            this.arlblPatient.Name = "arlblPatient";
            this.arlblPatient.Style = "";
            this.arlblPatient.Text = "";
            this.arlblPatient.Top = 0.1458334F;
            this.arlblPatient.Width = 2.846F;
            // 
            // artxtMessageText
            // 
            this.artxtMessageText.CanShrink = true;
            this.artxtMessageText.Height = 0.4166667F;
            this.artxtMessageText.Left = 0.03125F;
            this.artxtMessageText.Name = "artxtMessageText";
            this.artxtMessageText.Text = null;
            this.artxtMessageText.Top = 0.3956693F;
            this.artxtMessageText.Width = 2.846F;
            // 
            // reportHeader1
            // 
            this.reportHeader1.CanShrink = true;
            this.reportHeader1.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.arpictureLogo,
            this.artxtPrintInfo2,
            this.artxtPrintInfo1,
            this.arlblHeader});
            this.reportHeader1.Height = 1.53125F;
            this.reportHeader1.Name = "reportHeader1";
            // 
            // reportFooter1
            // 
            this.reportFooter1.CanShrink = true;
            this.reportFooter1.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.artxtMessageText,
            this.arlblPatient,
            this.artxtGuardian});
            this.reportFooter1.Height = 0.9375F;
            this.reportFooter1.KeepTogether = true;
            this.reportFooter1.Name = "reportFooter1";
            // 
            // artxtGuardian
            // 
            this.artxtGuardian.Height = 0.15625F;
            this.artxtGuardian.Left = 0.03125F;
            this.artxtGuardian.Name = "artxtGuardian";
            this.artxtGuardian.Text = null;
            this.artxtGuardian.Top = 0F;
            this.artxtGuardian.Width = 2.846F;
            // 
            // rptMiniAppmtCard
            // 
            this.MasterReport = false;
            this.MaxPages = 1L;
            this.PageSettings.DefaultPaperSize = false;
            this.PageSettings.Margins.Bottom = 0.2F;
            this.PageSettings.Margins.Left = 0.1F;
            this.PageSettings.Margins.Right = 0F;
            this.PageSettings.Margins.Top = 0.2F;
            this.PageSettings.PaperHeight = 1.53125F;
            this.PageSettings.PaperKind = System.Drawing.Printing.PaperKind.Custom;
            this.PageSettings.PaperWidth = 3.1F;
            this.PrintWidth = 2.991F;
            this.Sections.Add(this.reportHeader1);
            this.Sections.Add(this.pageHeader);
            this.Sections.Add(this.detail);
            this.Sections.Add(this.pageFooter);
            this.Sections.Add(this.reportFooter1);
            this.FetchData += new DataDynamics.ActiveReports.ActiveReport.FetchEventHandler(this.rptMiniAppmtCard_FetchData);
            this.ReportStart += new System.EventHandler(this.rptMiniAppmtCard_ReportStart);
            ((System.ComponentModel.ISupportInitialize)(this.arpictureLogo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtPrintInfo1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtPrintInfo2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblAppmtDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPhoneWork)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDirectNumber)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPatient)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtMessageText)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtGuardian)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

        }
        #endregion
    }
}
