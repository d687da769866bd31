#region Description
/*
 * Report for printing absentee letters
 * 
 * Date:    October 12. 2010
*/
#endregion Description

#region Using Directives

using System;
using System.Collections.Generic;
using System.ComponentModel;
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;
using System.Data;

#endregion Using Directives
namespace OPUS.UI.Scheduler.Reports
{
    /// <summary>
    /// Lays out a one-page absentee letter from a DataSet and two caller-supplied strings. The
    /// constructor stores the data, sets the provider and appointment text and applies resource
    /// captions. When the report starts, the ReportStart handler fills the sender block and logo
    /// from the active business's print info, then fills the recipient and letter text from the
    /// first rows of the "Patient" and "rptTekster" tables. It then moves the header controls, and
    /// that move depends on the name just filled in. A guardian line appears only when the
    /// patient's computed age is under 16.
    /// </summary>
    public class rptAbsenteeLetter : DataDynamics.ActiveReports.ActiveReport
    {
        /// <summary>
        /// Kept from the constructor until ReportStart. An absent or empty table leaves the
        /// matching labels with their designer text.
        /// </summary>
        DataSet _dsData;
        private DataDynamics.ActiveReports.PageHeader pageHeader;
        private DataDynamics.ActiveReports.Detail detail;
        private DataDynamics.ActiveReports.PageFooter pageFooter;
        private System.ComponentModel.Container components = null;
        private Picture arpicLogo;
        private Label arlblPrintInfo1;
        private Label arlblPrintInfo2;
        private Label arlblPrintInfo3;
        private Label arlblPrintInfo4;
        private Label arlblPrintInfo5;
        private Label arlblPrintInfo6;
        private Label arlblTodayDate;
        private Label arlblPrintDate;
        private Label arlblName;
        private Label arlblAddress1;
        private Label arlblAddress2;
        private Label arlblPostalCode;
        private Label arlblCity;
        private Label arlblHeader;
        private Label arlblProvider;
        private Label arlblAppointmentDate;
        private TextBox artxtLetterText;
        private TextBox arlblGuardian;

        public rptAbsenteeLetter(DataSet dsData, string providerString, string appointmentDateString)
        {
            // Must run first, because it creates every control assigned below and wires the
            // ReportStart handler.
            InitializeComponent();

            _dsData = dsData;
            arlblProvider.Text = providerString;
            arlblAppointmentDate.Text = appointmentDateString;

            Translate();
        }

        /// <summary>
        /// Runs when the report starts
        /// </summary>
        private void rptAbsenteeLetter_ReportStart(object sender, EventArgs e)
        {
            /* PrintDate */
            arlblTodayDate.Text = DateTime.Today.ToShortDateString();

            /* Printing info */
            OPUS.Global.OpusGlobal.GetPrintInfo prInfo = new OPUS.Global.OpusGlobal.GetPrintInfo(Global.OpusGlobal.Instance().ActiveBusiness.ActorID);

            arlblPrintInfo1.Text = prInfo.Line1;
            arlblPrintInfo2.Text = prInfo.Line2;
            arlblPrintInfo3.Text = prInfo.Line3;
            arlblPrintInfo4.Text = prInfo.Line4;
            arlblPrintInfo5.Text = prInfo.Line5;
            arlblPrintInfo6.Text = prInfo.Line6;
            arpicLogo.Image = prInfo.LogoType;

            // Filling must come before adjusting, since AdjustReportFields sizes arlblName from
            // the text set here.
            fillReportFields();
            AdjustReportFields();
        }

        /// <summary>
        /// Adjust report positions.
        /// </summary>
        private void AdjustReportFields()
        {
            float name_height_additio = 0;

            // A name over 30 characters gets a two-line label, and the address lines drop by one
            // line to make room. For example, a 35-character name moves the postal code from 1.294
            // to 1.294 + 0.02 + 0.17 = 1.484.
            if (arlblName.Text.Length > 30)
            {
                arlblName.Height = 0.34f;
                name_height_additio = 0.17f;
            }
            else
            {
                arlblName.Height = 0.17f;
            }

            float topAdd = 0.02f;

            // The guardian line and the name sit above the address, so they only take the small
            // common offset.
            arlblGuardian.Top += topAdd;
            arlblName.Top += topAdd;
            arlblPostalCode.Top += topAdd + name_height_additio;
            arlblAddress1.Top += topAdd + name_height_additio;
            arlblAddress2.Top += topAdd + name_height_additio;
            arlblCity.Top += topAdd + name_height_additio;
            arlblName.Width = 2.89f;

            float leftAdd = 1.021f;

            // Moves the recipient block from the designer's left of 4.5 to about where the sender
            // lines start. City stays 0.35 to the right of the postal code on the same row.
            arlblGuardian.Left = leftAdd;
            arlblName.Left = leftAdd;
            arlblPostalCode.Left = leftAdd;
            arlblAddress1.Left = leftAdd;
            arlblAddress2.Left = leftAdd;
            arlblCity.Left = leftAdd + 0.35f;

            float add = 3.47f;

            // Shifts the sender block and logo right by 3.47, so the print-info lines start near
            // 4.49 and the recipient and sender swap sides.
            arlblPrintInfo1.Left += add;
            arlblPrintInfo2.Left += add;
            arlblPrintInfo3.Left += add;
            arlblPrintInfo4.Left += add;
            arlblPrintInfo5.Left += add;
            arlblPrintInfo6.Left += add;
            arpicLogo.Left += add;

            // Drops both date labels by a full inch, from about 0.198 to 1.198.
            arlblPrintDate.Top += 1;
            arlblTodayDate.Top += 1;
        }

        /// <summary>
        /// Fill report content. 
        /// </summary>
        private void fillReportFields()
        {
            /* Patient */
            if (_dsData.Tables.Contains("Patient") && _dsData.Tables["Patient"].Rows.Count > 0)
            {
                // Only row 0 is read, and first and last name are joined with one space.
                arlblName.Text = OPUS.General.Functions.NotDBNullString(_dsData.Tables["Patient"].Rows[0]["FirstName"]) + " " + OPUS.General.Functions.NotDBNullString(_dsData.Tables["Patient"].Rows[0]["LastName"]);
                arlblAddress1.Text = OPUS.General.Functions.NotDBNullString(_dsData.Tables["Patient"].Rows[0]["Address1"]);
                arlblAddress2.Text = OPUS.General.Functions.NotDBNullString(_dsData.Tables["Patient"].Rows[0]["Address2"]);
                arlblPostalCode.Text = OPUS.General.Functions.NotDBNullString(_dsData.Tables["Patient"].Rows[0]["PostalCode"]);
                arlblCity.Text = OPUS.General.Functions.NotDBNullString(_dsData.Tables["Patient"].Rows[0]["City"]);

                if (_dsData.Tables["Patient"].Rows[0]["BirthDate"].ToString() != null)
                {
                    DateTime patientBirthDate = DateTime.MinValue;

                    // If the value cannot be parsed, arlblGuardian keeps its current visibility,
                    // which the designer sets to false.
                    if (DateTime.TryParse(_dsData.Tables["Patient"].Rows[0]["BirthDate"].ToString(), out patientBirthDate))
                    {
                        if (calculateAge(patientBirthDate) < 16)
                        {
                            arlblGuardian.Visible = true;
                        }
                        else
                        {
                            arlblGuardian.Visible = false;
                        }
                    }
                }
            }

            /* Report text */
            if (_dsData.Tables.Contains("rptTekster") && _dsData.Tables["rptTekster"].Rows.Count > 0)
            {
                // Header and body come from the "Overskrift" and "Tekst" columns of the first
                // "rptTekster" row.
                arlblHeader.Text = OPUS.General.Functions.NotDBNullString(_dsData.Tables["rptTekster"].Rows[0]["Overskrift"]);
                artxtLetterText.Text = OPUS.General.Functions.NotDBNullString(_dsData.Tables["rptTekster"].Rows[0]["Tekst"]);
            }
        }

        /// <summary>
        /// Calculates age out of the birthdate
        /// </summary>
        /// <param name="birthDate">Date to calculate from</param>
        /// <returns>Whole years</returns>
        public int calculateAge(DateTime birthDate)
        {
            // Returns -1 only if no step below runs. An exception returns 0 instead.
            int age = -1;

            try
            {
                // Starts one year short, then adds a year once the birthday has passed this year.
                // For example, with the current year 30 after the birth year, age starts at 29 and
                // becomes 30 in a later month, or in the same month from the birth day onward.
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
            catch (Exception)
            {
                // assume age=0 for now
                return 0;
            }

            return age;
        }

        /// <summary>
        /// Translation
        /// </summary>
        private void Translate()
        {
            arlblPrintDate.Text = OPUS.UI.Scheduler.Properties.Resources.ResText_PrintDate;
            arlblGuardian.Text = OPUS.UI.Scheduler.Properties.Resources.rptAbsenteeLetter_Guardian;
        }

        /// <summary>
        /// Releases the component container, when one exists, before the base report cleans up.
        /// </summary>
        protected override void Dispose(bool disposing)
        {
            if (disposing && this.components != null)
            {
                this.components.Dispose();
            }
            base.Dispose(disposing);
        }

        #region ActiveReports Designer generated code
        /// <summary>
        /// Designer layout: the page header holds the logo, sender lines, dates, recipient and
        /// guardian controls, and the detail section holds the heading, provider, appointment and
        /// letter text. The footer is hidden, the paper is A4 in inches, and ReportStart is hooked
        /// up here.
        /// </summary>
        private void InitializeComponent()
        {
            this.pageHeader = new DataDynamics.ActiveReports.PageHeader();
            this.detail = new DataDynamics.ActiveReports.Detail();
            this.pageFooter = new DataDynamics.ActiveReports.PageFooter();
            this.arpicLogo = new DataDynamics.ActiveReports.Picture();
            this.arlblPrintInfo1 = new DataDynamics.ActiveReports.Label();
            this.arlblPrintInfo2 = new DataDynamics.ActiveReports.Label();
            this.arlblPrintInfo3 = new DataDynamics.ActiveReports.Label();
            this.arlblPrintInfo4 = new DataDynamics.ActiveReports.Label();
            this.arlblPrintInfo5 = new DataDynamics.ActiveReports.Label();
            this.arlblPrintInfo6 = new DataDynamics.ActiveReports.Label();
            this.arlblTodayDate = new DataDynamics.ActiveReports.Label();
            this.arlblPrintDate = new DataDynamics.ActiveReports.Label();
            this.arlblName = new DataDynamics.ActiveReports.Label();
            this.arlblAddress1 = new DataDynamics.ActiveReports.Label();
            this.arlblAddress2 = new DataDynamics.ActiveReports.Label();
            this.arlblPostalCode = new DataDynamics.ActiveReports.Label();
            this.arlblCity = new DataDynamics.ActiveReports.Label();
            this.arlblHeader = new DataDynamics.ActiveReports.Label();
            this.arlblProvider = new DataDynamics.ActiveReports.Label();
            this.arlblAppointmentDate = new DataDynamics.ActiveReports.Label();
            this.artxtLetterText = new DataDynamics.ActiveReports.TextBox();
            this.arlblGuardian = new DataDynamics.ActiveReports.TextBox();
            ((System.ComponentModel.ISupportInitialize)(this.arpicLogo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo5)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo6)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblTodayDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblAddress1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblAddress2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPostalCode)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblCity)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblAppointmentDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtLetterText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblGuardian)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // pageHeader
            // 
            this.pageHeader.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.arpicLogo,
            this.arlblPrintInfo1,
            this.arlblPrintInfo2,
            this.arlblPrintInfo3,
            this.arlblPrintInfo4,
            this.arlblPrintInfo5,
            this.arlblPrintInfo6,
            this.arlblTodayDate,
            this.arlblPrintDate,
            this.arlblName,
            this.arlblAddress1,
            this.arlblAddress2,
            this.arlblPostalCode,
            this.arlblCity,
            this.arlblGuardian});
            this.pageHeader.Height = 2.614583F;
            this.pageHeader.Name = "pageHeader";
            // 
            // detail
            // 
            this.detail.ColumnSpacing = 0F;
            this.detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.arlblHeader,
            this.arlblProvider,
            this.arlblAppointmentDate,
            this.artxtLetterText});
            this.detail.Height = 3.71875F;
            this.detail.Name = "detail";
            // 
            // pageFooter
            // 
            this.pageFooter.Height = 0.07291666F;
            this.pageFooter.Name = "pageFooter";
            this.pageFooter.Visible = false;
            // 
            // arpicLogo
            // 
            this.arpicLogo.Height = 0.9448819F;
            this.arpicLogo.ImageData = null;
            this.arpicLogo.Left = 0.01041667F;
            this.arpicLogo.Name = "arpicLogo";
            this.arpicLogo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom;
            this.arpicLogo.Top = 0.02083333F;
            this.arpicLogo.Width = 0.9448819F;
            // 
            // arlblPrintInfo1
            // 
            this.arlblPrintInfo1.Height = 0.165F;
            this.arlblPrintInfo1.HyperLink = null;
            this.arlblPrintInfo1.Left = 1.020833F;
            this.arlblPrintInfo1.Name = "arlblPrintInfo1";
            this.arlblPrintInfo1.Style = "";
            this.arlblPrintInfo1.Text = "";
            this.arlblPrintInfo1.Top = 0.02083333F;
            this.arlblPrintInfo1.Width = 3.333333F;
            // 
            // arlblPrintInfo2
            // 
            this.arlblPrintInfo2.Height = 0.165F;
            this.arlblPrintInfo2.HyperLink = null;
            this.arlblPrintInfo2.Left = 1.021F;
            this.arlblPrintInfo2.Name = "arlblPrintInfo2";
            this.arlblPrintInfo2.Style = "";
            this.arlblPrintInfo2.Text = "";
            this.arlblPrintInfo2.Top = 0.188F;
            this.arlblPrintInfo2.Width = 3.385417F;
            // 
            // arlblPrintInfo3
            // 
            this.arlblPrintInfo3.Height = 0.165F;
            this.arlblPrintInfo3.HyperLink = null;
            this.arlblPrintInfo3.Left = 1.021F;
            this.arlblPrintInfo3.Name = "arlblPrintInfo3";
            this.arlblPrintInfo3.Style = "";
            this.arlblPrintInfo3.Text = "";
            this.arlblPrintInfo3.Top = 0.353F;
            this.arlblPrintInfo3.Width = 3.354167F;
            // 
            // arlblPrintInfo4
            // 
            this.arlblPrintInfo4.Height = 0.165F;
            this.arlblPrintInfo4.HyperLink = null;
            this.arlblPrintInfo4.Left = 1.021F;
            this.arlblPrintInfo4.Name = "arlblPrintInfo4";
            this.arlblPrintInfo4.Style = "";
            this.arlblPrintInfo4.Text = "";
            this.arlblPrintInfo4.Top = 0.522F;
            this.arlblPrintInfo4.Width = 3.375F;
            // 
            // arlblPrintInfo5
            // 
            this.arlblPrintInfo5.Height = 0.165F;
            this.arlblPrintInfo5.HyperLink = null;
            this.arlblPrintInfo5.Left = 1.021F;
            this.arlblPrintInfo5.Name = "arlblPrintInfo5";
            this.arlblPrintInfo5.Style = "";
            this.arlblPrintInfo5.Text = "";
            this.arlblPrintInfo5.Top = 0.684F;
            this.arlblPrintInfo5.Width = 3.385417F;
            // 
            // arlblPrintInfo6
            // 
            this.arlblPrintInfo6.Height = 0.165F;
            this.arlblPrintInfo6.HyperLink = null;
            this.arlblPrintInfo6.Left = 1.021F;
            this.arlblPrintInfo6.Name = "arlblPrintInfo6";
            this.arlblPrintInfo6.Style = "";
            this.arlblPrintInfo6.Text = "";
            this.arlblPrintInfo6.Top = 0.851F;
            this.arlblPrintInfo6.Width = 3.395833F;
            // 
            // arlblTodayDate
            // 
            this.arlblTodayDate.Height = 0.1574803F;
            this.arlblTodayDate.HyperLink = null;
            this.arlblTodayDate.Left = 5.5F;
            this.arlblTodayDate.Name = "arlblTodayDate";
            this.arlblTodayDate.Style = "";
            this.arlblTodayDate.Text = "";
            this.arlblTodayDate.Top = 0.1979167F;
            this.arlblTodayDate.Width = 0.8125F;
            // 
            // arlblPrintDate
            // 
            this.arlblPrintDate.Height = 0.1574803F;
            this.arlblPrintDate.HyperLink = null;
            this.arlblPrintDate.Left = 4.5F;
            this.arlblPrintDate.Name = "arlblPrintDate";
            this.arlblPrintDate.Style = "";
            this.arlblPrintDate.Text = "Print date";
            this.arlblPrintDate.Top = 0.1979167F;
            this.arlblPrintDate.Width = 0.9583333F;
            // 
            // arlblName
            // 
            this.arlblName.Height = 0.165F;
            this.arlblName.HyperLink = null;
            this.arlblName.Left = 4.5F;
            this.arlblName.Name = "arlblName";
            this.arlblName.Style = "";
            this.arlblName.Text = "";
            this.arlblName.Top = 0.794F;
            this.arlblName.Width = 2.104167F;
            // 
            // arlblAddress1
            // 
            this.arlblAddress1.Height = 0.165F;
            this.arlblAddress1.HyperLink = null;
            this.arlblAddress1.Left = 4.5F;
            this.arlblAddress1.Name = "arlblAddress1";
            this.arlblAddress1.Style = "";
            this.arlblAddress1.Text = "";
            this.arlblAddress1.Top = 0.9590001F;
            this.arlblAddress1.Width = 2.104167F;
            // 
            // arlblAddress2
            // 
            this.arlblAddress2.Height = 0.165F;
            this.arlblAddress2.HyperLink = null;
            this.arlblAddress2.Left = 4.5F;
            this.arlblAddress2.Name = "arlblAddress2";
            this.arlblAddress2.Style = "";
            this.arlblAddress2.Text = "";
            this.arlblAddress2.Top = 1.126F;
            this.arlblAddress2.Width = 2.135417F;
            // 
            // arlblPostalCode
            // 
            this.arlblPostalCode.Height = 0.165F;
            this.arlblPostalCode.HyperLink = null;
            this.arlblPostalCode.Left = 4.5F;
            this.arlblPostalCode.Name = "arlblPostalCode";
            this.arlblPostalCode.Style = "";
            this.arlblPostalCode.Text = "";
            this.arlblPostalCode.Top = 1.294F;
            this.arlblPostalCode.Width = 0.6354167F;
            // 
            // arlblCity
            // 
            this.arlblCity.Height = 0.165F;
            this.arlblCity.HyperLink = null;
            this.arlblCity.Left = 5.167F;
            this.arlblCity.Name = "arlblCity";
            this.arlblCity.Style = "";
            this.arlblCity.Text = "";
            this.arlblCity.Top = 1.294F;
            this.arlblCity.Width = 1.416667F;
            // 
            // arlblHeader
            // 
            this.arlblHeader.Height = 0.1771654F;
            this.arlblHeader.HyperLink = null;
            this.arlblHeader.Left = 0.9375F;
            this.arlblHeader.Name = "arlblHeader";
            this.arlblHeader.Style = "";
            this.arlblHeader.Text = "";
            this.arlblHeader.Top = 0.0625F;
            this.arlblHeader.Width = 2.927083F;
            // 
            // arlblProvider
            // 
            this.arlblProvider.Height = 0.1979167F;
            this.arlblProvider.HyperLink = null;
            this.arlblProvider.Left = 0.9270833F;
            this.arlblProvider.Name = "arlblProvider";
            this.arlblProvider.Style = "font-size: 11pt; font-weight: bold";
            this.arlblProvider.Text = "";
            this.arlblProvider.Top = 0.3125F;
            this.arlblProvider.Width = 3.708333F;
            // 
            // arlblAppointmentDate
            // 
            this.arlblAppointmentDate.Height = 0.1979167F;
            this.arlblAppointmentDate.HyperLink = null;
            this.arlblAppointmentDate.Left = 0.9270833F;
            this.arlblAppointmentDate.Name = "arlblAppointmentDate";
            this.arlblAppointmentDate.Style = "font-size: 11.25pt; font-weight: bold; ddo-char-set: 0";
            this.arlblAppointmentDate.Text = "";
            this.arlblAppointmentDate.Top = 0.5729167F;
            this.arlblAppointmentDate.Width = 3.739583F;
            // 
            // artxtLetterText
            // 
            this.artxtLetterText.Height = 2.65625F;
            this.artxtLetterText.Left = 0.9270833F;
            this.artxtLetterText.Name = "artxtLetterText";
            this.artxtLetterText.Text = null;
            this.artxtLetterText.Top = 0.96875F;
            this.artxtLetterText.Width = 4.96875F;
            // 
            // arlblGuardian
            // 
            this.arlblGuardian.Height = 0.165F;
            this.arlblGuardian.HyperLink = null;
            this.arlblGuardian.Left = 4.5F;
            this.arlblGuardian.Name = "arlblGuardian";
            this.arlblGuardian.Style = "";
            this.arlblGuardian.Text = "";
            this.arlblGuardian.Top = 0.629F;
            this.arlblGuardian.Visible = false;
            this.arlblGuardian.Width = 2.104167F;
            // 
            // rptAbsenteeLetter
            // 
            this.PageSettings.Margins.Bottom = 0.984252F;
            this.PageSettings.Margins.Left = 0.5905512F;
            this.PageSettings.Margins.Right = 0.1968504F;
            this.PageSettings.Margins.Top = 0.7874016F;
            this.PageSettings.PaperHeight = 11.69F;
            this.PageSettings.PaperWidth = 8.27F;
            this.PrintWidth = 6.666667F;
            this.Sections.Add(this.pageHeader);
            this.Sections.Add(this.detail);
            this.Sections.Add(this.pageFooter);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font" +
                        "-size: 10pt; color: Black", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
            this.ReportStart += new System.EventHandler(this.rptAbsenteeLetter_ReportStart);
            ((System.ComponentModel.ISupportInitialize)(this.arpicLogo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo5)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo6)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblTodayDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblAddress1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblAddress2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPostalCode)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblCity)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblAppointmentDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtLetterText)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblGuardian)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

        }
        #endregion ActiveReports Designer generated code
    }
}
