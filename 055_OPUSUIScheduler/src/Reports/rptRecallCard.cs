/*
 * Builds a one-page recall or appointment card from a DataSet table chosen by DataMember, with a
 * sender block, a recipient address, a header and a message. The constructor binds the data, shows
 * at most one postage image and loads translated captions. For each record, FetchData runs first
 * and works out the guardian line, the appointment text and the provider and duration flags.
 * Detail_Format then reads those fields to fill the sender block, choose the controls for the
 * three data modes and move the address lines up into the space left by empty parts. When
 * DataMember is "Booking", a hidden Business_ID label can send the sender details to a different
 * business.
 */
namespace OPUS.UI.Scheduler.Reports
{
    using DataDynamics.ActiveReports;
    using DataDynamics.ActiveReports.Document;
    using log4net;
    using OPUS.BusinessLogic.Controllers;
    using OPUS.Global;
    using OPUS.Main;
    using OPUS.UI.General;
    using System;
    using System.ComponentModel;
    using System.Data;
    using System.Drawing;
    using System.Globalization;
    using System.IO;
    using System.Linq;
    using System.Threading;

    public class rptRecallCard : ActiveReport
    {
        /// <summary>
        /// Starts from the age the person reaches this calendar year, minus one, and adds one back
        /// once the birthday has come. Example: born in May of year Y, and today is in June of year
        /// Y+14: 14 - 1 = 13, then May is before June, so the result is 14. In the same month, the
        /// day decides, and a birthday falling today counts. If an exception is thrown, the error
        /// is shown and the method returns 0, which FetchData treats as under 16.
        /// </summary>
        public int calculateAge(DateTime birthDate)
        {
            int age = -1;
            try
            {
                age = DateTime.Now.Year - (birthDate.Year + 1);
                if (birthDate.Month < DateTime.Now.Month)
                {
                    age++;
                    return age;
                }
                if (birthDate.Month == DateTime.Now.Month)
                {
                    if (birthDate.Day <= DateTime.Now.Day)
                    {
                        age++;
                    }
                    return age;
                }
                return age;
            }
            catch (Exception exception)
            {
                UserMessage.ShowError(exception.Message);
                return 0;
            }
        }

        /// <summary>
        /// Runs for each record after FetchData, so it relies on _appointmentdate, _showProvider
        /// and the guardian visibility that FetchData set for the same record.
        /// </summary>
        private void Detail_Format(object sender, EventArgs eArgs)
        {
            this.arlblHeader.Text = this.orgHeader;
            this.artxtMessageText.Text = this.orgMessage;
            this.arlblPrintDate.Text = Properties.Resources.rptRecallCard_arlblPrintDate_Text + " " + DateTime.Today.ToShortDateString();
            // The active business is the default sender, so it is used for every DataMember except
            // "Booking".
            int actorID = OpusGlobal.Instance().ActiveBusiness.ActorID;
            // int.TryParse sets actorID to 0 when it fails, so the next line must restore the
            // active business. When parsing succeeds, actorID holds the Business_ID of the booking
            // row.
            if ((base.DataSource != null) && base.DataMember.Equals("Booking") && !int.TryParse(this.arlblBusinessId.Text, out actorID))
            {
                actorID = OpusGlobal.Instance().ActiveBusiness.ActorID;
            }
            OpusGlobal.GetPrintInfo info = new OpusGlobal.GetPrintInfo(actorID, 0);
            string printInfoLine = info.Line1;
            // Only the text before the first comma of Line1 is kept. For example, "Clinic, Main
            // St" gives "Clinic". If the comma is the first character, the index is 0 and the
            // whole line is shown.
            int length = printInfoLine.IndexOf(",");
            if (length > 0)
            {
                this.arlblPrintInfo1.Text = printInfoLine.Substring(0, length);
            }
            else
            {
                this.arlblPrintInfo1.Text = printInfoLine;
            }
            this.arlblPrintInfo2.Text = info.Line2;
            this.arlblPrintInfo3.Text = info.Line3;
            this.arlblPrintInfo4.Text = info.Line4;
            this.arlblPrintInfo5.Text = info.Line5;
            this.arlblPrintInfo6.Text = info.Line6;
            this.arpicLogo.Image = info.LogoType;
            // Outside "Booking" and "rptTekster" there is no appointment, so the date and phone
            // controls are hidden and the current employee is shown as the sender person.
            if ((base.DataMember != "Booking") && (base.DataMember != "rptTekster"))
            {
                this.artxtAppointmentDate.Visible = false;
                this.artxtEmployee.Text = OpusGlobal.Instance().ActiveEmployee.DisplayedTitleFirstNameLastName;
                this.arlblPhone.Visible = false;
                this.arlblPhoneValue.Visible = false;
            }
            // Here the recipient comes from the active customer instead of the data row, and the
            // active business logo replaces the logo taken from the print info.
            if (base.DataMember == "rptTekster")
            {
                this.artxtAppointmentDate.Visible = false;
                this.artxtEmployee.Text = OpusGlobal.Instance().ActiveEmployee.DisplayedTitleFirstNameLastName;
                this.arlblPhone.Visible = false;
                this.arlblPhoneValue.Visible = false;
                this.arpicLogo.Image = OpusGlobal.Instance().ActiveBusiness.LogoType;
                this.artxtCustomerName.Text = OpusGlobal.Instance().ActiveCustomer.DisplayedName;
                this.artxtAddress1.Text = OpusGlobal.Instance().ActiveCustomer.Address1;
                this.artxtAddress2.Text = OpusGlobal.Instance().ActiveCustomer.Address2;
                this.artxtPostalCode.Text = OpusGlobal.Instance().ActiveCustomer.PostalCode;
                this.artxtCity.Text = OpusGlobal.Instance().ActiveCustomer.City;
            }
            if (base.DataMember == "Booking")
            {
                this.artxtAppointmentDate.Text = this._appointmentdate;
                // _showProvider comes from the row's AppDisplProvider field in FetchData. When it
                // is false, the employee name and both phone controls are hidden.
                if (this._showProvider)
                {
                    this.artxtEmployee.Visible = true;
                    this.arlblPhoneValue.Visible = true;
                    if ((this.arlblPhoneValue.Value == null) || (this.arlblPhoneValue.Value == (object)""))
                    {
                        this.arlblPhone.Visible = false;
                    }
                    else
                    {
                        this.arlblPhone.Visible = true;
                    }
                }
                else
                {
                    this.artxtEmployee.Visible = false;
                    this.arlblPhone.Visible = false;
                    this.arlblPhoneValue.Visible = false;
                }
            }
            // Resets the recipient block to its designer positions each time, because _moveTextbox
            // shifts a control from its current Location. Without this, the shifts would add up
            // from one record to the next.
            this.artxtCustomerName.Top = 1.47F;
            this.artxtCustomerName.Height = 0.4F;
            this.artxtAddress1.Top = 1.87F;
            this.artxtAddress2.Top = 2.07F;
            this.artxtPostalCode.Top = 2.27F;
            this.artxtCity.Top = 2.27F;
            // Each skipped part moves the lines below it up by 0.2. Example with all three
            // conditions true: the name moves from 1.47 to 1.27, Address1 from 1.87 to 1.47, and
            // PostalCode and City from 2.27 to 1.67.
            if (!this.artxtGuardian.Visible)
            {
                this._moveTextbox(this.artxtCustomerName, -0.2f);
                this._moveTextbox(this.artxtAddress1, -0.2f);
                this._moveTextbox(this.artxtAddress2, -0.2f);
                this._moveTextbox(this.artxtPostalCode, -0.2f);
                this._moveTextbox(this.artxtCity, -0.2f);
            }
            // A name of fewer than 30 characters is given only a single 0.2 line instead of 0.4,
            // so the address lines move up into the freed line.
            if (this.artxtCustomerName.Text.Length < 30)
            {
                this.artxtCustomerName.Size = new SizeF(this.artxtCustomerName.Size.Width, 0.2f);
                this._moveTextbox(this.artxtAddress1, -0.2f);
                this._moveTextbox(this.artxtAddress2, -0.2f);
                this._moveTextbox(this.artxtPostalCode, -0.2f);
                this._moveTextbox(this.artxtCity, -0.2f);
            }
            if (this.artxtAddress2.Text == "")
            {
                this.artxtAddress2.Visible = false;
                this._moveTextbox(this.artxtPostalCode, -0.2f);
                this._moveTextbox(this.artxtCity, -0.2f);
            }
            else
            {
                this.artxtAddress2.Visible = true;
            }

            // Only for DentalPro in Norway, when the card is for a business other than the active
            // one. That business's own header and message then replace the texts given to the
            // constructor.
            if ((OpusGlobal.Instance().App.MinorType == MinorApplicationType.DentalPro) && (OpusGlobal.Instance().App.Country == OpusCountry.Norway) && (actorID != OpusGlobal.Instance().ActiveBusiness.ActorID))
            {
                DataSet other = OpusGlobal.Instance().MainWebService.GetBusinessByID(actorID);
                DataSet reportTexts = OpusGlobal.Instance().MainWebService.GetReportTexts((int)other.Tables[0].Rows[0]["BusinessLicenseID"], 100);
                // The row whose RID equals the business's BusinessLicenseID is used. If no row
                // matches, the first row of the table is used instead, for both the header and the
                // message.
                string header = reportTexts.Tables[0].AsEnumerable().Where<DataRow>(myRow => myRow.Field<int>("RID") == ((int)other.Tables[0].Rows[0]["BusinessLicenseID"])).Select<DataRow, string>(myRow => myRow.Field<string>("Overskrift")).FirstOrDefault<string>();
                if (header == null)
                {
                    header = reportTexts.Tables[0].AsEnumerable().Select<DataRow, string>(myRow => myRow.Field<string>("Overskrift")).FirstOrDefault<string>();
                }
                string messageText = reportTexts.Tables[0].AsEnumerable().Where<DataRow>(myRow => myRow.Field<int>("RID") == ((int)other.Tables[0].Rows[0]["BusinessLicenseID"])).Select<DataRow, string>(myRow => myRow.Field<string>("Tekst")).FirstOrDefault<string>();
                if (messageText == null)
                {
                    messageText = reportTexts.Tables[0].AsEnumerable().Select<DataRow, string>(myRow => myRow.Field<string>("Tekst")).FirstOrDefault<string>();
                }
                this.arlblHeader.Text = header;
                this.artxtMessageText.Text = messageText;
            }
        }

        /// <summary>
        /// Sets up the page layout in inches on an A4 sheet (8.27 by 11.69). It binds Business_ID,
        /// work, City, PostalCode, Address1, Address2, DisplayedName and Employee to their
        /// controls, and connects the Detail.Format, FetchData and ReportStart handlers. The five
        /// postage images are hidden here, and the constructor turns on at most one of the three it
        /// uses.
        /// </summary>
        public void InitializeComponent()
        {
            ComponentResourceManager resources = new ComponentResourceManager(typeof(rptRecallCard));
            this.Detail = new DataDynamics.ActiveReports.Detail();
            this.arlblPrintInfo6 = new DataDynamics.ActiveReports.Label();
            this.arlblPrintInfo5 = new DataDynamics.ActiveReports.Label();
            this.arlblPrintInfo4 = new DataDynamics.ActiveReports.Label();
            this.arlblPrintInfo3 = new DataDynamics.ActiveReports.Label();
            this.arlblPrintInfo2 = new DataDynamics.ActiveReports.Label();
            this.arlblPrintInfo1 = new DataDynamics.ActiveReports.Label();
            this.arpicLogo = new DataDynamics.ActiveReports.Picture();
            this.artxtGuardian = new DataDynamics.ActiveReports.TextBox();
            this.arlblBusinessId = new DataDynamics.ActiveReports.Label();
            this.arlbl2 = new DataDynamics.ActiveReports.Label();
            this.arlblPhoneValue = new DataDynamics.ActiveReports.Label();
            this.artxtCity = new DataDynamics.ActiveReports.TextBox();
            this.artxtPostalCode = new DataDynamics.ActiveReports.TextBox();
            this.artxtAddress2 = new DataDynamics.ActiveReports.TextBox();
            this.artxtAddress1 = new DataDynamics.ActiveReports.TextBox();
            this.artxtCustomerName = new DataDynamics.ActiveReports.TextBox();
            this.arlblPhone = new DataDynamics.ActiveReports.Label();
            this.artxtAppointmentDate = new DataDynamics.ActiveReports.TextBox();
            this.arlblHeader = new DataDynamics.ActiveReports.Label();
            this.artxtEmployee = new DataDynamics.ActiveReports.TextBox();
            this.artxtMessageText = new DataDynamics.ActiveReports.TextBox();
            this.arlblPrintDate = new DataDynamics.ActiveReports.Label();
            this.arimgPaidSweden = new DataDynamics.ActiveReports.Picture();
            this.arimgPaidNorway = new DataDynamics.ActiveReports.Picture();
            this.arimgB = new DataDynamics.ActiveReports.Picture();
            this.arimgPaidNorwayB = new DataDynamics.ActiveReports.Picture();
            this.arimgBno = new DataDynamics.ActiveReports.Picture();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo6)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo5)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arpicLogo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtGuardian)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblBusinessId)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlbl2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPhoneValue)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtCity)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtPostalCode)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtAddress2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtAddress1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtCustomerName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPhone)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtAppointmentDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtEmployee)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtMessageText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arimgPaidSweden)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arimgPaidNorway)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arimgB)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arimgPaidNorwayB)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arimgBno)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // Detail
            // 
            this.Detail.CanGrow = false;
            this.Detail.ColumnSpacing = 0F;
            this.Detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.arimgB,
            this.arimgPaidNorway,
            this.arimgPaidSweden,
            this.arlblPrintDate,
            this.artxtMessageText,
            this.artxtEmployee,
            this.arlblHeader,
            this.artxtAppointmentDate,
            this.arlblPhone,
            this.artxtCustomerName,
            this.artxtAddress1,
            this.artxtAddress2,
            this.artxtPostalCode,
            this.artxtCity,
            this.arlbl2,
            this.arlblPhoneValue,
            this.arlblPrintInfo1,
            this.arlblPrintInfo2,
            this.arlblPrintInfo3,
            this.arlblPrintInfo4,
            this.arlblPrintInfo5,
            this.arlblBusinessId,
            this.artxtGuardian,
            this.arpicLogo,
            this.arlblPrintInfo6,
            this.arimgPaidNorwayB,
            this.arimgBno});
            this.Detail.Height = 3.811024F;
            this.Detail.Name = "Detail";
            this.Detail.Format += new System.EventHandler(this.Detail_Format);
            // 
            // arlblPrintInfo6
            // 
            this.arlblPrintInfo6.Height = 0.1979167F;
            this.arlblPrintInfo6.HyperLink = null;
            this.arlblPrintInfo6.Left = 1.020833F;
            this.arlblPrintInfo6.Name = "arlblPrintInfo6";
            this.arlblPrintInfo6.Style = "";
            this.arlblPrintInfo6.Text = "";
            this.arlblPrintInfo6.Top = 0.9583333F;
            this.arlblPrintInfo6.Width = 3.75F;
            // 
            // arlblPrintInfo5
            // 
            this.arlblPrintInfo5.Height = 0.1692913F;
            this.arlblPrintInfo5.HyperLink = null;
            this.arlblPrintInfo5.Left = 1.03125F;
            this.arlblPrintInfo5.Name = "arlblPrintInfo5";
            this.arlblPrintInfo5.Style = "ddo-char-set: 0";
            this.arlblPrintInfo5.Text = "";
            this.arlblPrintInfo5.Top = 0.7847764F;
            this.arlblPrintInfo5.Width = 3.75F;
            // 
            // arlblPrintInfo4
            // 
            this.arlblPrintInfo4.Height = 0.1692913F;
            this.arlblPrintInfo4.HyperLink = null;
            this.arlblPrintInfo4.Left = 1.03125F;
            this.arlblPrintInfo4.Name = "arlblPrintInfo4";
            this.arlblPrintInfo4.Style = "ddo-char-set: 0";
            this.arlblPrintInfo4.Text = "";
            this.arlblPrintInfo4.Top = 0.6026084F;
            this.arlblPrintInfo4.Width = 3.75F;
            // 
            // arlblPrintInfo3
            // 
            this.arlblPrintInfo3.Height = 0.1692913F;
            this.arlblPrintInfo3.HyperLink = null;
            this.arlblPrintInfo3.Left = 1.03125F;
            this.arlblPrintInfo3.Name = "arlblPrintInfo3";
            this.arlblPrintInfo3.Style = "ddo-char-set: 0";
            this.arlblPrintInfo3.Text = "";
            this.arlblPrintInfo3.Top = 0.426591F;
            this.arlblPrintInfo3.Width = 3.75F;
            // 
            // arlblPrintInfo2
            // 
            this.arlblPrintInfo2.Height = 0.1692913F;
            this.arlblPrintInfo2.HyperLink = null;
            this.arlblPrintInfo2.Left = 1.03125F;
            this.arlblPrintInfo2.Name = "arlblPrintInfo2";
            this.arlblPrintInfo2.Style = "ddo-char-set: 0";
            this.arlblPrintInfo2.Text = "";
            this.arlblPrintInfo2.Top = 0.250574F;
            this.arlblPrintInfo2.Width = 3.75F;
            // 
            // arlblPrintInfo1
            // 
            this.arlblPrintInfo1.Height = 0.1692913F;
            this.arlblPrintInfo1.HyperLink = null;
            this.arlblPrintInfo1.Left = 1.03125F;
            this.arlblPrintInfo1.Name = "arlblPrintInfo1";
            this.arlblPrintInfo1.Style = "ddo-char-set: 0";
            this.arlblPrintInfo1.Text = "";
            this.arlblPrintInfo1.Top = 0.07455707F;
            this.arlblPrintInfo1.Width = 3.75F;
            // 
            // arpicLogo
            // 
            this.arpicLogo.Height = 1F;
            this.arpicLogo.ImageData = null;
            this.arpicLogo.Left = 0F;
            this.arpicLogo.LineWeight = 0F;
            this.arpicLogo.Name = "arpicLogo";
            this.arpicLogo.SizeMode = DataDynamics.ActiveReports.SizeModes.Zoom;
            this.arpicLogo.Top = 0.09375F;
            this.arpicLogo.Width = 1F;
            // 
            // artxtGuardian
            // 
            this.artxtGuardian.Height = 0.2F;
            this.artxtGuardian.Left = 4.736F;
            this.artxtGuardian.Name = "artxtGuardian";
            this.artxtGuardian.Style = "font-size: 11pt";
            this.artxtGuardian.Text = null;
            this.artxtGuardian.Top = 1.27F;
            this.artxtGuardian.Width = 2.8F;
            // 
            // arlblBusinessId
            // 
            this.arlblBusinessId.DataField = "Business_ID";
            this.arlblBusinessId.Height = 0.1692913F;
            this.arlblBusinessId.HyperLink = null;
            this.arlblBusinessId.Left = 1.03125F;
            this.arlblBusinessId.Name = "arlblBusinessId";
            this.arlblBusinessId.Style = "ddo-char-set: 0";
            this.arlblBusinessId.Text = "";
            this.arlblBusinessId.Top = 0.7847764F;
            this.arlblBusinessId.Visible = false;
            this.arlblBusinessId.Width = 3.75F;
            // 
            // arlbl2
            // 
            this.arlbl2.Height = 0.5659449F;
            this.arlbl2.HyperLink = null;
            this.arlbl2.Left = 4.991F;
            this.arlbl2.Name = "arlbl2";
            this.arlbl2.Style = "ddo-char-set: 0; text-align: center; font-weight: bold; font-size: 48pt; vertical" +
    "-align: middle";
            this.arlbl2.Text = "2";
            this.arlbl2.Top = 0.2982992F;
            this.arlbl2.Visible = false;
            this.arlbl2.Width = 0.492126F;
            // 
            // arlblPhoneValue
            // 
            this.arlblPhoneValue.DataField = "work";
            this.arlblPhoneValue.Height = 0.2F;
            this.arlblPhoneValue.HyperLink = null;
            this.arlblPhoneValue.Left = 1.202264F;
            this.arlblPhoneValue.Name = "arlblPhoneValue";
            this.arlblPhoneValue.Style = "ddo-char-set: 0; font-size: 12pt";
            this.arlblPhoneValue.Text = "";
            this.arlblPhoneValue.Top = 1.89165F;
            this.arlblPhoneValue.Width = 2.783957F;
            // 
            // artxtCity
            // 
            this.artxtCity.CanGrow = false;
            this.artxtCity.DataField = "City";
            this.artxtCity.Height = 0.2F;
            this.artxtCity.Left = 5.333F;
            this.artxtCity.Name = "artxtCity";
            this.artxtCity.Style = "ddo-char-set: 0; font-weight: bold; font-size: 11pt";
            this.artxtCity.Text = null;
            this.artxtCity.Top = 2.27F;
            this.artxtCity.Width = 2.203691F;
            // 
            // artxtPostalCode
            // 
            this.artxtPostalCode.DataField = "PostalCode";
            this.artxtPostalCode.Height = 0.2F;
            this.artxtPostalCode.Left = 4.736F;
            this.artxtPostalCode.Name = "artxtPostalCode";
            this.artxtPostalCode.Style = "ddo-char-set: 0; font-weight: bold; font-size: 11pt";
            this.artxtPostalCode.Text = null;
            this.artxtPostalCode.Top = 2.27F;
            this.artxtPostalCode.Width = 0.5905509F;
            // 
            // artxtAddress2
            // 
            this.artxtAddress2.CanGrow = false;
            this.artxtAddress2.DataField = "Address2";
            this.artxtAddress2.Height = 0.2F;
            this.artxtAddress2.Left = 4.736F;
            this.artxtAddress2.Name = "artxtAddress2";
            this.artxtAddress2.Style = "ddo-char-set: 0; font-weight: bold; font-size: 11pt";
            this.artxtAddress2.Text = null;
            this.artxtAddress2.Top = 2.07F;
            this.artxtAddress2.Width = 2.800394F;
            // 
            // artxtAddress1
            // 
            this.artxtAddress1.CanGrow = false;
            this.artxtAddress1.DataField = "Address1";
            this.artxtAddress1.Height = 0.2F;
            this.artxtAddress1.Left = 4.736F;
            this.artxtAddress1.Name = "artxtAddress1";
            this.artxtAddress1.Style = "ddo-char-set: 0; font-weight: bold; font-size: 11pt";
            this.artxtAddress1.Top = 1.87F;
            this.artxtAddress1.Width = 2.800393F;
            // 
            // artxtCustomerName
            // 
            this.artxtCustomerName.CanGrow = false;
            this.artxtCustomerName.DataField = "DisplayedName";
            this.artxtCustomerName.Height = 0.4F;
            this.artxtCustomerName.Left = 4.736F;
            this.artxtCustomerName.Name = "artxtCustomerName";
            this.artxtCustomerName.Style = "ddo-char-set: 0; font-weight: bold; font-size: 11pt";
            this.artxtCustomerName.Top = 1.47F;
            this.artxtCustomerName.Width = 2.8F;
            // 
            // arlblPhone
            // 
            this.arlblPhone.Height = 0.2007874F;
            this.arlblPhone.HyperLink = null;
            this.arlblPhone.Left = 0F;
            this.arlblPhone.Name = "arlblPhone";
            this.arlblPhone.Style = "ddo-char-set: 0; font-size: 12pt";
            this.arlblPhone.Text = "Phone:";
            this.arlblPhone.Top = 1.89165F;
            this.arlblPhone.Width = 1.18143F;
            // 
            // artxtAppointmentDate
            // 
            this.artxtAppointmentDate.Height = 0.2F;
            this.artxtAppointmentDate.Left = 0F;
            this.artxtAppointmentDate.Name = "artxtAppointmentDate";
            this.artxtAppointmentDate.Style = "ddo-char-set: 0; font-weight: bold; font-size: 12pt";
            this.artxtAppointmentDate.Text = null;
            this.artxtAppointmentDate.Top = 1.685449F;
            this.artxtAppointmentDate.Width = 4.694554F;
            // 
            // arlblHeader
            // 
            this.arlblHeader.Height = 0.2F;
            this.arlblHeader.HyperLink = null;
            this.arlblHeader.Left = 0F;
            this.arlblHeader.Name = "arlblHeader";
            this.arlblHeader.Style = "ddo-char-set: 0; font-size: 12pt";
            this.arlblHeader.Text = "Appointment reservation:";
            this.arlblHeader.Top = 1.284531F;
            this.arlblHeader.Width = 3.998606F;
            // 
            // artxtEmployee
            // 
            this.artxtEmployee.CanGrow = false;
            this.artxtEmployee.DataField = "Employee";
            this.artxtEmployee.Height = 0.2F;
            this.artxtEmployee.Left = 0F;
            this.artxtEmployee.MultiLine = false;
            this.artxtEmployee.Name = "artxtEmployee";
            this.artxtEmployee.Style = "ddo-char-set: 0; font-size: 12pt; white-space: nowrap";
            this.artxtEmployee.Text = null;
            this.artxtEmployee.Top = 1.486467F;
            this.artxtEmployee.Width = 4.694489F;
            // 
            // artxtMessageText
            // 
            this.artxtMessageText.CanGrow = false;
            this.artxtMessageText.CanShrink = true;
            this.artxtMessageText.Height = 1.684028F;
            this.artxtMessageText.Left = 0F;
            this.artxtMessageText.Name = "artxtMessageText";
            this.artxtMessageText.Style = "ddo-char-set: 0";
            this.artxtMessageText.Text = null;
            this.artxtMessageText.Top = 2.113927F;
            this.artxtMessageText.Width = 4.371527F;
            // 
            // arlblPrintDate
            // 
            this.arlblPrintDate.Height = 0.1968504F;
            this.arlblPrintDate.HyperLink = null;
            this.arlblPrintDate.Left = 4.52756F;
            this.arlblPrintDate.Name = "arlblPrintDate";
            this.arlblPrintDate.Style = "ddo-char-set: 0";
            this.arlblPrintDate.Text = "Print date:";
            this.arlblPrintDate.Top = 3.196687F;
            this.arlblPrintDate.Width = 2.606299F;
            // 
            // arimgPaidSweden
            // 
            this.arimgPaidSweden.Height = 0.9350396F;
            this.arimgPaidSweden.HyperLink = null;
            this.arimgPaidSweden.ImageData = ((System.IO.Stream)(resources.GetObject("arimgPaidSweden.ImageData")));
            this.arimgPaidSweden.Left = 6.197001F;
            this.arimgPaidSweden.LineColor = System.Drawing.Color.Black;
            this.arimgPaidSweden.LineWeight = 1F;
            this.arimgPaidSweden.Name = "arimgPaidSweden";
            this.arimgPaidSweden.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch;
            this.arimgPaidSweden.Top = 0.129F;
            this.arimgPaidSweden.Visible = false;
            this.arimgPaidSweden.Width = 0.9842521F;
            // 
            // arimgPaidNorway
            // 
            this.arimgPaidNorway.Height = 0.766F;
            this.arimgPaidNorway.HyperLink = null;
            this.arimgPaidNorway.ImageData = ((System.IO.Stream)(resources.GetObject("arimgPaidNorway.ImageData")));
            this.arimgPaidNorway.Left = 6.058F;
            this.arimgPaidNorway.LineColor = System.Drawing.Color.Black;
            this.arimgPaidNorway.LineWeight = 1F;
            this.arimgPaidNorway.Name = "arimgPaidNorway";
            this.arimgPaidNorway.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch;
            this.arimgPaidNorway.Top = 0.298F;
            this.arimgPaidNorway.Visible = false;
            this.arimgPaidNorway.Width = 1.12304F;
            // 
            // arimgB
            // 
            this.arimgB.Height = 0.5409722F;
            this.arimgB.HyperLink = null;
            this.arimgB.ImageData = ((System.IO.Stream)(resources.GetObject("arimgB.ImageData")));
            this.arimgB.Left = 4.991F;
            this.arimgB.LineColor = System.Drawing.Color.Black;
            this.arimgB.LineWeight = 1F;
            this.arimgB.Name = "arimgB";
            this.arimgB.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch;
            this.arimgB.Top = 0.317F;
            this.arimgB.Visible = false;
            this.arimgB.Width = 0.4916667F;
            // 
            // arimgPaidNorwayB
            // 
            this.arimgPaidNorwayB.Height = 0.766F;
            this.arimgPaidNorwayB.HyperLink = null;
            this.arimgPaidNorwayB.ImageData = ((System.IO.Stream)(resources.GetObject("arimgPaidNorwayB.ImageData")));
            this.arimgPaidNorwayB.Left = 5.542F;
            this.arimgPaidNorwayB.LineColor = System.Drawing.Color.FromArgb(0, 0, 0);
            this.arimgPaidNorwayB.LineWeight = 1F;
            this.arimgPaidNorwayB.Name = "arimgPaidNorwayB";
            this.arimgPaidNorwayB.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch;
            this.arimgPaidNorwayB.Top = 0.39F;
            this.arimgPaidNorwayB.Visible = false;
            this.arimgPaidNorwayB.Width = 1.59204F;
            // 
            // arimgBno
            // 
            this.arimgBno.Height = 0.369F;
            this.arimgBno.HyperLink = null;
            this.arimgBno.ImageData = ((System.IO.Stream)(resources.GetObject("arimgBno.ImageData")));
            this.arimgBno.Left = 4.771F;
            this.arimgBno.LineColor = System.Drawing.Color.FromArgb(0, 0, 0);
            this.arimgBno.LineWeight = 1F;
            this.arimgBno.Name = "arimgBno";
            this.arimgBno.SizeMode = DataDynamics.ActiveReports.SizeModes.Stretch;
            this.arimgBno.Top = 0.489F;
            this.arimgBno.Visible = false;
            this.arimgBno.Width = 1.704F;
            // 
            // rptRecallCard
            // 
            this.MasterReport = false;
            this.PageSettings.Margins.Bottom = 0F;
            this.PageSettings.Margins.Left = 0.5277778F;
            this.PageSettings.Margins.Right = 0F;
            this.PageSettings.Margins.Top = 0.2F;
            this.PageSettings.PaperHeight = 11.69F;
            this.PageSettings.PaperWidth = 8.27F;
            this.PrintWidth = 7.635417F;
            this.Sections.Add(this.Detail);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; fo" +
            "nt-size: 10pt; color: Black", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: ite" +
            "mic", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
            this.FetchData += new DataDynamics.ActiveReports.ActiveReport.FetchEventHandler(this.rptRecallCard_FetchData);
            this.ReportStart += new EventHandler(this.rptRecallCard_ReportStart);
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo6)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo5)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintInfo1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arpicLogo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtGuardian)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblBusinessId)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlbl2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPhoneValue)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtCity)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtPostalCode)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtAddress2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtAddress1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtCustomerName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPhone)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtAppointmentDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtEmployee)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtMessageText)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arimgPaidSweden)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arimgPaidNorway)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arimgB)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arimgPaidNorwayB)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arimgBno)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();
        }

        /// <summary>
        /// InitializeComponent must run first, because the postage setters and Translate change
        /// controls it creates. The two flags choose one image: letter only, paid only, or both.
        /// When neither flag is set, no postage image is shown.
        /// </summary>
        public rptRecallCard(DataSet ds, string dataMember, bool postageLetter, bool postagePaid, string headerText, string messageText)
        {
            this.InitializeComponent();
            this._ds = ds;
            base.DataSource = this._ds;
            base.DataMember = dataMember;
            this.orgHeader = headerText;
            this.orgMessage = messageText;
            if (postageLetter && !postagePaid)
            {
                this.setPostageLetter();
            }
            if (postagePaid && !postageLetter)
            {
                this.setPostagePaid();
            }
            if (postagePaid && postageLetter)
            {
                this.setPostagePaidBeco();
            }
            this.Translate();
        }

        /// <summary>
        /// Leaves the controls unchanged when there is no data source or the table for DataMember
        /// has no rows.
        /// </summary>
        private void rptRecallCard_FetchData(object sender, FetchEventArgs eArgs)
        {
            if (base.DataSource == null)
            {
                return;
            }
            if (((DataSet)base.DataSource).Tables[base.DataMember].Rows.Count < 1)
            {
                return;
            }

            // A guardian line is shown for anyone under 16. If BirthDate is missing or cannot be
            // parsed, the guardian box keeps whatever state it already had.
            if (base.Fields["BirthDate"] != null && base.Fields["BirthDate"].Value != null)
            {
                DateTime birthDate = DateTime.MinValue;
                if (DateTime.TryParse(base.Fields["BirthDate"].Value.ToString(), out birthDate))
                {
                    if (this.calculateAge(birthDate) < 16)
                    {
                        this.artxtGuardian.Text = "Til foresatt for: ";
                        this.artxtGuardian.Visible = true;
                    }
                    else
                    {
                        this.artxtGuardian.Text = "";
                        this.artxtGuardian.Visible = false;
                    }
                }
            }
            if (base.DataMember == "Booking")
            {
                DateTime appDateTime = (DateTime)base.Fields["Start"].Value;
                CultureInfo currentCulture = Thread.CurrentThread.CurrentCulture;
                Thread.CurrentThread.CurrentCulture = new CultureInfo(Thread.CurrentThread.CurrentUICulture.Name);
                // Chooses the date pattern by country. Denmark uses "dddd d MMMM yyyy", Norway
                // uses "dddd d. MMMM yyyy", and other countries leave out the year. The time word
                // and the short time are then added.
                string restOfDateString = " MMMM";
                if (OpusGlobal.Instance().App.Country == OpusCountry.Denmark)
                {
                    restOfDateString = " MMMM yyyy";
                }
                else if (OpusGlobal.Instance().App.Country == OpusCountry.Norway)
                {
                    restOfDateString = ". MMMM yyyy";
                }
                this._appointmentdate =
                    appDateTime.ToString("dddd d" + restOfDateString) +
                    " " + Properties.Resources.rptRecallCard_TimeString + " " +
                    appDateTime.ToString("t");
                if ((base.Fields["AppDisplProvider"] != null) && (base.Fields["AppDisplProvider"].Value != DBNull.Value))
                {
                    this._showProvider = (bool)base.Fields["AppDisplProvider"].Value;
                }
                else
                {
                    this._showProvider = false;
                }
                if ((base.Fields["AppDisplDuration"] != null) && (base.Fields["AppDisplDuration"].Value != DBNull.Value))
                {
                    this._showDuration = (bool)base.Fields["AppDisplDuration"].Value;
                }
                else
                {
                    this._showDuration = false;
                }

                // Builds the whole string again with ", " and the formatted Duration added,
                // replacing the text set just above.
                if (this._showDuration)
                {
                    this._appointmentdate = string.Concat(
                        appDateTime.ToString("dddd d" + restOfDateString),
                        " ",
                        Properties.Resources.rptRecallCard_TimeString,
                        " ",
                        appDateTime.ToString("t"),
                        ", ",
                        string.Format(Properties.Resources.rptRecallCard_DurationString, base.Fields["Duration"].Value));
                }
                Thread.CurrentThread.CurrentCulture = new CultureInfo(currentCulture.Name);
            }
            // The print date shows only when the scheduler setting converts to true.
            // Convert.ToBoolean throws if the string is not a boolean.
            string s = this.settingController.GetSetting((int)SettingGroup.Scheduler, (byte)PlannerSettings.PlannerEmployeePrintingDate).ToString();
            this.arlblPrintDate.Visible = Convert.ToBoolean(s);
        }

        /// <summary>
        /// Moves a control vertically by an offset and leaves its X unchanged. The default of -0.2
        /// moves it up by one line height.
        /// </summary>
        private void _moveTextbox(TextBox elementToMove, float newYValue = -0.2f)
        {
            PointF ef = new PointF
            {
                X = elementToMove.Location.X,
                Y = elementToMove.Location.Y + newYValue
            };
            elementToMove.Location = ef;
        }

        private void rptRecallCard_ReportStart(object sender, EventArgs eArgs)
        {
        }

        private void setPostagePaid()
        {
            this.arimgPaidNorway.Visible = true;
        }

        private void setPostagePaidBeco()
        {
            this.arimgPaidNorwayB.Visible = true;
        }

        private void setPostageLetter()
        {
            this.arimgBno.Visible = true;
        }

        /// <summary>
        /// Sets the captions from resources. Detail_Format later sets the print date caption again
        /// with today's date added.
        /// </summary>
        private void Translate()
        {
            this.arlblPhone.Text = Properties.Resources.rptRecallCard_arlblPhone_Text;
            this.arlblPrintDate.Text = Properties.Resources.rptRecallCard_arlblPrintDate_Text;
        }

        private OpusCountry _language;
        private DataSet _ds;
        /// <summary>
        /// Set by FetchData and read by Detail_Format for the same record. This holds the text for
        /// the appointment date line.
        /// </summary>
        private string _appointmentdate;
        /// <summary>
        /// Read by Detail_Format to decide whether the employee and phone are shown.
        /// </summary>
        private bool _showProvider;
        private bool _showDuration;
        /// <summary>
        /// The header and message passed to the constructor. Detail_Format puts them back on every
        /// record before any Norwegian replacement.
        /// </summary>
        private string orgHeader;
        private string orgMessage;
        private DataDynamics.ActiveReports.Detail Detail;
        private DataDynamics.ActiveReports.Label arlblPrintInfo6;
        private DataDynamics.ActiveReports.Label arlblPrintInfo5;
        private DataDynamics.ActiveReports.Label arlblPrintInfo4;
        private DataDynamics.ActiveReports.Label arlblPrintInfo3;
        private DataDynamics.ActiveReports.Label arlblPrintInfo2;
        private DataDynamics.ActiveReports.Label arlblPrintInfo1;
        private DataDynamics.ActiveReports.Picture arpicLogo;
        private DataDynamics.ActiveReports.TextBox artxtGuardian;
        private DataDynamics.ActiveReports.Label arlblBusinessId;
        private DataDynamics.ActiveReports.Label arlbl2;
        private DataDynamics.ActiveReports.Label arlblPhoneValue;
        private DataDynamics.ActiveReports.TextBox artxtCity;
        private DataDynamics.ActiveReports.TextBox artxtPostalCode;
        private DataDynamics.ActiveReports.TextBox artxtAddress2;
        private DataDynamics.ActiveReports.TextBox artxtAddress1;
        private DataDynamics.ActiveReports.TextBox artxtCustomerName;
        private DataDynamics.ActiveReports.Label arlblPhone;
        private DataDynamics.ActiveReports.TextBox artxtAppointmentDate;
        private DataDynamics.ActiveReports.Label arlblHeader;
        private DataDynamics.ActiveReports.TextBox artxtEmployee;
        private DataDynamics.ActiveReports.TextBox artxtMessageText;
        private DataDynamics.ActiveReports.Label arlblPrintDate;
        private DataDynamics.ActiveReports.Picture arimgPaidSweden;
        private DataDynamics.ActiveReports.Picture arimgPaidNorway;
        private DataDynamics.ActiveReports.Picture arimgB;
        private DataDynamics.ActiveReports.Picture arimgPaidNorwayB;
        private DataDynamics.ActiveReports.Picture arimgBno;
        /// <summary>
        /// Used by FetchData to read the scheduler's print-date setting for each record.
        /// </summary>
        private SettingController settingController = new SettingController();
    }
}
