/*
 * Builds a landscape report of the "ReimbursedClaim" table from a supplied DataSet, with one
 * detail row per record. ReportStart fills the header labels from the first row of a
 * "PaymentSpecificationResponse" table when that table has rows. FetchData then runs once per
 * record: it shades the row, builds the name, claim ID and correction text, and writes a Status
 * field. The status comes from comparing the record's faktID with the value given to the
 * constructor. _alternate is the only state carried from one FetchData call to the next.
 */
using System;
using System.Data;
using System.Drawing;
using DataDynamics.ActiveReports;

namespace OPUS.UI.Dental
{
	public class rptPaymentSpecification : ActiveReport
	{
		#region Instance variables

		private DataSet _dsSource;
		/// <summary>
		/// Compared with each record's faktID to choose between "Fakturerad" and "Fakturerad
		/// tidigare".
		/// </summary>
		private int _faktID;
        /// <summary>
        /// Starts false, so the first detail row is white and the second is light gray.
        /// </summary>
        private bool _alternate;

		#endregion

		#region Constructor

		public rptPaymentSpecification(DataSet dsDataSource, int faktID)
		{
			InitializeComponent();

			this.DataSource = dsDataSource;
			this.DataMember = "ReimbursedClaim";

			_dsSource = dsDataSource;
			_faktID = faktID;
            _alternate = false;
		}

		#endregion

        #region Event handlers

        private void rptPaymentSpecification_ReportStart(object sender, EventArgs e)
        {
            DataRow row = null;

            // If the table is missing or empty, the header labels keep their designer text. Only
            // row 0 is read, and the cast of IssueDate throws if that column holds DBNull.
            if (_dsSource.Tables.Contains("PaymentSpecificationResponse") && _dsSource.Tables["PaymentSpecificationResponse"].Rows.Count > 0)
            {
                row = _dsSource.Tables["PaymentSpecificationResponse"].Rows[0];

                DateTime dateTime = (DateTime)row["IssueDate"];
                this.arlblIssueDate.Text = "Utfärdad: " + dateTime.ToShortDateString();
                this.arlblPrintDate.Text = "Utskriftsdatum: " + DateTime.Today.ToShortDateString();
                this.arlblClinicID.Text = "KlinikID: " + row["ClinicID"].ToString();
            }
            this.Document.Printer.Landscape = true;
        }

		private void rptPaymentSpecification_FetchData(object sender, DataDynamics.ActiveReports.ActiveReport.FetchEventArgs eArgs)
		{
            if (_alternate)
            {
                this.detail.BackColor = Color.LightGray;
            }
            else 
            {
                this.detail.BackColor = Color.White;
            }
            // The flag flips after the colour is set, so rows 1, 3, 5 are white and rows 2, 4 are
            // gray.
            _alternate = !_alternate;
		
            artxtName.Text =    this.Fields["FirstName"].Value?.ToString() + " " + 
                                this.Fields["LastName"].Value?.ToString();
            // When OriginalClaimID is present it is appended after a slash, for example ClaimID
            // 123 with original 100 shows "123/100".
            artxtClaimID.Text = this.Fields["ClaimID"].Value.ToString();
            if (this.Fields["OriginalClaimID"].Value != DBNull.Value)
            {
                artxtClaimID.Text += "/" + this.Fields["OriginalClaimID"].Value?.ToString();
            }
            if (this.Fields["CorrectionType"].Value != DBNull.Value)
            {
                // CorrectionType 1 shows "Korr.1" and 2 shows "Korr.2". Any other number, or
                // DBNull, leaves the box blank. Text that is not a number makes short.Parse throw.
                switch (short.Parse(this.Fields["CorrectionType"].Value.ToString()))
                {
                    case 1:
                        artxtCorrection.Text = "Korr.1";
                        break;
                    case 2:
                        artxtCorrection.Text = "Korr.2";
                        break;
                    default:
                        artxtCorrection.Text = "";
                        break;
                }
            }
            else
            {
                artxtCorrection.Text = "";
            }

            // A row whose ClaimID equals the string "Summa:" keeps its shading and text but gets
            // no status. A ClaimID that is not a string never matches.
            if ("Summa:".Equals(this.Fields["ClaimID"].Value))
            {
                return;
            }

            // Ta reda på eventuell status
            if (this.Fields["faktID"].Value == DBNull.Value || this.Fields["faktID"].Value == DBNull.Value)
            {
                if (this.Fields.Contains("SeClaimMessageID") && this.Fields["SeClaimMessageID"].Value != DBNull.Value)
                {
                    if (this.Fields["Active"].Value != DBNull.Value && (bool)this.Fields["Active"].Value)
                    {
                        this.Fields["Status"].Value = "OK att fakturera";
                    }
                }
                else
                {
                    this.Fields["Status"].Value = "ClaimID okänt";
                }
            } 
            else
            {
                // A non-null faktID is cast to int. Example with _faktID 42: a record value of -1
                // gives "Abonnemang", 42 gives "Fakturerad", and 17 gives "Fakturerad tidigare".
                if ((int)this.Fields["faktID"].Value == -1)
                {
                    this.Fields["Status"].Value = "Abonnemang";
                }
                else if ((int)this.Fields["faktID"].Value == _faktID)
                {
                    this.Fields["Status"].Value = "Fakturerad";
                }
                else
                {
                    this.Fields["Status"].Value = "Fakturerad tidigare"; 
                }
            }
        }

        #endregion

        #region Methods

		protected override void Dispose( bool disposing )
		{
			base.Dispose( disposing );
		}

		#endregion

        #region Designer generated code

        #pragma warning disable CS1591

        private DataDynamics.ActiveReports.PageHeader pageHeader = null;
        private DataDynamics.ActiveReports.Detail detail = null;
        private DataDynamics.ActiveReports.PageFooter pageFooter = null;

        /// <summary>
        /// Controls with a DataField are filled by the engine. artxtName, artxtClaimID and
        /// artxtCorrection have none, so FetchData sets them. The FetchData and ReportStart
        /// handlers are attached near the end of this method.
        /// </summary>
        private void InitializeComponent()
		{
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(rptPaymentSpecification));
            this.pageHeader = new DataDynamics.ActiveReports.PageHeader();
            this.arlblClaimID = new DataDynamics.ActiveReports.Label();
            this.lblNotes = new DataDynamics.ActiveReports.Label();
            this.detail = new DataDynamics.ActiveReports.Detail();
            this.artxtClaimID = new DataDynamics.ActiveReports.TextBox();
            this.pageFooter = new DataDynamics.ActiveReports.PageFooter();
            this.arlblPatient = new DataDynamics.ActiveReports.Label();
            this.txtName = new DataDynamics.ActiveReports.Label();
            this.arlblPatientNo = new DataDynamics.ActiveReports.Label();
            this.arlblStatus = new DataDynamics.ActiveReports.Label();
            this.arlblCreatedDate = new DataDynamics.ActiveReports.Label();
            this.arlblOpusResultAmount = new DataDynamics.ActiveReports.Label();
            this.line1 = new DataDynamics.ActiveReports.Line();
            this.artxtName = new DataDynamics.ActiveReports.TextBox();
            this.artxtPatientID = new DataDynamics.ActiveReports.TextBox();
            this.artxtPatno = new DataDynamics.ActiveReports.TextBox();
            this.artxtStatus = new DataDynamics.ActiveReports.TextBox();
            this.artxtCreatedDate = new DataDynamics.ActiveReports.TextBox();
            this.txtNotes = new DataDynamics.ActiveReports.TextBox();
            this.arlblAmountResult = new DataDynamics.ActiveReports.Label();
            this.artxtAmountResult = new DataDynamics.ActiveReports.TextBox();
            this.artxtOpusResultAmount = new DataDynamics.ActiveReports.TextBox();
            this.arlblCorrection = new DataDynamics.ActiveReports.Label();
            this.arlblCorrectionAmount = new DataDynamics.ActiveReports.Label();
            this.artxtCorrection = new DataDynamics.ActiveReports.TextBox();
            this.artxtCorrectionAmount = new DataDynamics.ActiveReports.TextBox();
            this.arlblHeader = new DataDynamics.ActiveReports.Label();
            this.arlblIssueDate = new DataDynamics.ActiveReports.Label();
            this.arlblPrintDate = new DataDynamics.ActiveReports.Label();
            this.arlblClinicID = new DataDynamics.ActiveReports.Label();
            ((System.ComponentModel.ISupportInitialize)(this.arlblClaimID)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblNotes)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtClaimID)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPatient)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPatientNo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblStatus)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblCreatedDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblOpusResultAmount)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtPatientID)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtPatno)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtStatus)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtCreatedDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtNotes)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblAmountResult)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtAmountResult)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtOpusResultAmount)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblCorrection)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblCorrectionAmount)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtCorrection)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtCorrectionAmount)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblIssueDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblClinicID)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // pageHeader
            // 
            this.pageHeader.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.arlblClaimID,
            this.lblNotes,
            this.arlblPatient,
            this.txtName,
            this.arlblPatientNo,
            this.arlblStatus,
            this.arlblCreatedDate,
            this.arlblOpusResultAmount,
            this.line1,
            this.arlblAmountResult,
            this.arlblCorrection,
            this.arlblCorrectionAmount,
            this.arlblHeader,
            this.arlblIssueDate,
            this.arlblPrintDate,
            this.arlblClinicID});
            this.pageHeader.Height = 1.25F;
            this.pageHeader.Name = "pageHeader";
            // 
            // arlblClaimID
            // 
            this.arlblClaimID.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblClaimID.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblClaimID.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblClaimID.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblClaimID.Border.RightColor = System.Drawing.Color.Black;
            this.arlblClaimID.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblClaimID.Border.TopColor = System.Drawing.Color.Black;
            this.arlblClaimID.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblClaimID.Height = 0.1875F;
            this.arlblClaimID.HyperLink = null;
            this.arlblClaimID.Left = 0.02083333F;
            this.arlblClaimID.Name = "arlblClaimID";
            this.arlblClaimID.Style = "vertical-align: middle; ";
            this.arlblClaimID.Text = "ClaimID/Org. claimID";
            this.arlblClaimID.Top = 1.020833F;
            this.arlblClaimID.Width = 1.375F;
            // 
            // lblNotes
            // 
            this.lblNotes.Border.BottomColor = System.Drawing.Color.Black;
            this.lblNotes.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.lblNotes.Border.LeftColor = System.Drawing.Color.Black;
            this.lblNotes.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.lblNotes.Border.RightColor = System.Drawing.Color.Black;
            this.lblNotes.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.lblNotes.Border.TopColor = System.Drawing.Color.Black;
            this.lblNotes.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.lblNotes.Height = 0.1875F;
            this.lblNotes.HyperLink = null;
            this.lblNotes.Left = 6.791667F;
            this.lblNotes.Name = "lblNotes";
            this.lblNotes.Style = "vertical-align: middle; ";
            this.lblNotes.Text = "Notering";
            this.lblNotes.Top = 1.02F;
            this.lblNotes.Width = 0.9375F;
            // 
            // detail
            // 
            this.detail.ColumnSpacing = 0F;
            this.detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.artxtClaimID,
            this.artxtName,
            this.artxtPatientID,
            this.artxtPatno,
            this.artxtStatus,
            this.artxtCreatedDate,
            this.txtNotes,
            this.artxtAmountResult,
            this.artxtOpusResultAmount,
            this.artxtCorrection,
            this.artxtCorrectionAmount});
            this.detail.Height = 0.1979167F;
            this.detail.Name = "detail";
            // 
            // artxtClaimID
            // 
            this.artxtClaimID.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtClaimID.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtClaimID.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtClaimID.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtClaimID.Border.RightColor = System.Drawing.Color.Black;
            this.artxtClaimID.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtClaimID.Border.TopColor = System.Drawing.Color.Black;
            this.artxtClaimID.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtClaimID.Height = 0.1875F;
            this.artxtClaimID.Left = 0.02F;
            this.artxtClaimID.Name = "artxtClaimID";
            this.artxtClaimID.Style = "";
            this.artxtClaimID.Top = 0.01041667F;
            this.artxtClaimID.Width = 1.625F;
            // 
            // pageFooter
            // 
            this.pageFooter.Height = 0.25F;
            this.pageFooter.Name = "pageFooter";
            // 
            // arlblPatient
            // 
            this.arlblPatient.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblPatient.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPatient.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblPatient.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPatient.Border.RightColor = System.Drawing.Color.Black;
            this.arlblPatient.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPatient.Border.TopColor = System.Drawing.Color.Black;
            this.arlblPatient.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPatient.Height = 0.1875F;
            this.arlblPatient.HyperLink = null;
            this.arlblPatient.Left = 3F;
            this.arlblPatient.Name = "arlblPatient";
            this.arlblPatient.Style = "vertical-align: middle; ";
            this.arlblPatient.Text = "Patient";
            this.arlblPatient.Top = 1.02F;
            this.arlblPatient.Width = 0.75F;
            // 
            // txtName
            // 
            this.txtName.Border.BottomColor = System.Drawing.Color.Black;
            this.txtName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.txtName.Border.LeftColor = System.Drawing.Color.Black;
            this.txtName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.txtName.Border.RightColor = System.Drawing.Color.Black;
            this.txtName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.txtName.Border.TopColor = System.Drawing.Color.Black;
            this.txtName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.txtName.Height = 0.1875F;
            this.txtName.HyperLink = null;
            this.txtName.Left = 1.625F;
            this.txtName.Name = "txtName";
            this.txtName.Style = "vertical-align: middle; ";
            this.txtName.Text = "Namn";
            this.txtName.Top = 1.02F;
            this.txtName.Width = 1.25F;
            // 
            // arlblPatientNo
            // 
            this.arlblPatientNo.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblPatientNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPatientNo.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblPatientNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPatientNo.Border.RightColor = System.Drawing.Color.Black;
            this.arlblPatientNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPatientNo.Border.TopColor = System.Drawing.Color.Black;
            this.arlblPatientNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPatientNo.Height = 0.1875F;
            this.arlblPatientNo.HyperLink = null;
            this.arlblPatientNo.Left = 4.041667F;
            this.arlblPatientNo.Name = "arlblPatientNo";
            this.arlblPatientNo.Style = "vertical-align: middle; ";
            this.arlblPatientNo.Text = "Pat.nr";
            this.arlblPatientNo.Top = 1.02F;
            this.arlblPatientNo.Width = 0.5F;
            // 
            // arlblStatus
            // 
            this.arlblStatus.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblStatus.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblStatus.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblStatus.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblStatus.Border.RightColor = System.Drawing.Color.Black;
            this.arlblStatus.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblStatus.Border.TopColor = System.Drawing.Color.Black;
            this.arlblStatus.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblStatus.Height = 0.1875F;
            this.arlblStatus.HyperLink = null;
            this.arlblStatus.Left = 4.6875F;
            this.arlblStatus.Name = "arlblStatus";
            this.arlblStatus.Style = "vertical-align: middle; ";
            this.arlblStatus.Text = "Status";
            this.arlblStatus.Top = 1.02F;
            this.arlblStatus.Width = 0.5F;
            // 
            // arlblCreatedDate
            // 
            this.arlblCreatedDate.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblCreatedDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCreatedDate.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblCreatedDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCreatedDate.Border.RightColor = System.Drawing.Color.Black;
            this.arlblCreatedDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCreatedDate.Border.TopColor = System.Drawing.Color.Black;
            this.arlblCreatedDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCreatedDate.Height = 0.1875F;
            this.arlblCreatedDate.HyperLink = null;
            this.arlblCreatedDate.Left = 5.9375F;
            this.arlblCreatedDate.Name = "arlblCreatedDate";
            this.arlblCreatedDate.Style = "vertical-align: middle; ";
            this.arlblCreatedDate.Text = "Skapad";
            this.arlblCreatedDate.Top = 1F;
            this.arlblCreatedDate.Width = 0.5625F;
            // 
            // arlblOpusResultAmount
            // 
            this.arlblOpusResultAmount.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblOpusResultAmount.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblOpusResultAmount.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblOpusResultAmount.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblOpusResultAmount.Border.RightColor = System.Drawing.Color.Black;
            this.arlblOpusResultAmount.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblOpusResultAmount.Border.TopColor = System.Drawing.Color.Black;
            this.arlblOpusResultAmount.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblOpusResultAmount.Height = 0.1875F;
            this.arlblOpusResultAmount.HyperLink = null;
            this.arlblOpusResultAmount.Left = 8.885417F;
            this.arlblOpusResultAmount.Name = "arlblOpusResultAmount";
            this.arlblOpusResultAmount.Style = "text-align: right; vertical-align: middle; ";
            this.arlblOpusResultAmount.Text = "Ber.av Opus";
            this.arlblOpusResultAmount.Top = 1.020833F;
            this.arlblOpusResultAmount.Width = 0.875F;
            // 
            // line1
            // 
            this.line1.Border.BottomColor = System.Drawing.Color.Black;
            this.line1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line1.Border.LeftColor = System.Drawing.Color.Black;
            this.line1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line1.Border.RightColor = System.Drawing.Color.Black;
            this.line1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line1.Border.TopColor = System.Drawing.Color.Black;
            this.line1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.line1.Height = 0F;
            this.line1.Left = 0.02083333F;
            this.line1.LineWeight = 1F;
            this.line1.Name = "line1";
            this.line1.Top = 1.21875F;
            this.line1.Width = 11.27917F;
            this.line1.X1 = 0.02083333F;
            this.line1.X2 = 11.3F;
            this.line1.Y1 = 1.21875F;
            this.line1.Y2 = 1.21875F;
            // 
            // artxtName
            // 
            this.artxtName.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtName.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtName.Border.RightColor = System.Drawing.Color.Black;
            this.artxtName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtName.Border.TopColor = System.Drawing.Color.Black;
            this.artxtName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtName.Height = 0.1875F;
            this.artxtName.Left = 1.625F;
            this.artxtName.Name = "artxtName";
            this.artxtName.Style = "";
            this.artxtName.Top = 0F;
            this.artxtName.Width = 1.34F;
            // 
            // artxtPatientID
            // 
            this.artxtPatientID.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtPatientID.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtPatientID.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtPatientID.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtPatientID.Border.RightColor = System.Drawing.Color.Black;
            this.artxtPatientID.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtPatientID.Border.TopColor = System.Drawing.Color.Black;
            this.artxtPatientID.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtPatientID.DataField = "PatientIdentity";
            this.artxtPatientID.Height = 0.1875F;
            this.artxtPatientID.Left = 2.989583F;
            this.artxtPatientID.Name = "artxtPatientID";
            this.artxtPatientID.Style = "";
            this.artxtPatientID.Top = 0F;
            this.artxtPatientID.Width = 1F;
            // 
            // artxtPatno
            // 
            this.artxtPatno.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtPatno.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtPatno.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtPatno.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtPatno.Border.RightColor = System.Drawing.Color.Black;
            this.artxtPatno.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtPatno.Border.TopColor = System.Drawing.Color.Black;
            this.artxtPatno.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtPatno.DataField = "CustomerNo";
            this.artxtPatno.Height = 0.1875F;
            this.artxtPatno.Left = 4.041667F;
            this.artxtPatno.Name = "artxtPatno";
            this.artxtPatno.Style = "";
            this.artxtPatno.Top = 0F;
            this.artxtPatno.Width = 0.5F;
            // 
            // artxtStatus
            // 
            this.artxtStatus.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtStatus.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtStatus.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtStatus.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtStatus.Border.RightColor = System.Drawing.Color.Black;
            this.artxtStatus.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtStatus.Border.TopColor = System.Drawing.Color.Black;
            this.artxtStatus.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtStatus.DataField = "status";
            this.artxtStatus.Height = 0.1875F;
            this.artxtStatus.Left = 4.6875F;
            this.artxtStatus.Name = "artxtStatus";
            this.artxtStatus.Style = "";
            this.artxtStatus.Top = 0F;
            this.artxtStatus.Width = 1.1875F;
            // 
            // artxtCreatedDate
            // 
            this.artxtCreatedDate.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtCreatedDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtCreatedDate.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtCreatedDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtCreatedDate.Border.RightColor = System.Drawing.Color.Black;
            this.artxtCreatedDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtCreatedDate.Border.TopColor = System.Drawing.Color.Black;
            this.artxtCreatedDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtCreatedDate.DataField = "createdDate";
            this.artxtCreatedDate.Height = 0.1875F;
            this.artxtCreatedDate.Left = 5.9375F;
            this.artxtCreatedDate.Name = "artxtCreatedDate";
            this.artxtCreatedDate.OutputFormat = resources.GetString("artxtCreatedDate.OutputFormat");
            this.artxtCreatedDate.Style = "";
            this.artxtCreatedDate.Top = 0F;
            this.artxtCreatedDate.Width = 0.75F;
            // 
            // txtNotes
            // 
            this.txtNotes.Border.BottomColor = System.Drawing.Color.Black;
            this.txtNotes.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.txtNotes.Border.LeftColor = System.Drawing.Color.Black;
            this.txtNotes.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.txtNotes.Border.RightColor = System.Drawing.Color.Black;
            this.txtNotes.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.txtNotes.Border.TopColor = System.Drawing.Color.Black;
            this.txtNotes.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.txtNotes.DataField = "Notes";
            this.txtNotes.Height = 0.1875F;
            this.txtNotes.Left = 6.791667F;
            this.txtNotes.Name = "txtNotes";
            this.txtNotes.Style = "";
            this.txtNotes.Top = 0F;
            this.txtNotes.Width = 1.4375F;
            // 
            // arlblAmountResult
            // 
            this.arlblAmountResult.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblAmountResult.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblAmountResult.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblAmountResult.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblAmountResult.Border.RightColor = System.Drawing.Color.Black;
            this.arlblAmountResult.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblAmountResult.Border.TopColor = System.Drawing.Color.Black;
            this.arlblAmountResult.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblAmountResult.Height = 0.1875F;
            this.arlblAmountResult.HyperLink = null;
            this.arlblAmountResult.Left = 8.25F;
            this.arlblAmountResult.Name = "arlblAmountResult";
            this.arlblAmountResult.Style = "text-align: right; vertical-align: middle; ";
            this.arlblAmountResult.Text = "Ers. FK";
            this.arlblAmountResult.Top = 1.020833F;
            this.arlblAmountResult.Width = 0.5625F;
            // 
            // artxtAmountResult
            // 
            this.artxtAmountResult.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtAmountResult.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtAmountResult.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtAmountResult.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtAmountResult.Border.RightColor = System.Drawing.Color.Black;
            this.artxtAmountResult.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtAmountResult.Border.TopColor = System.Drawing.Color.Black;
            this.artxtAmountResult.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtAmountResult.DataField = "ClaimAmount";
            this.artxtAmountResult.Height = 0.1875F;
            this.artxtAmountResult.Left = 8.197917F;
            this.artxtAmountResult.Name = "artxtAmountResult";
            this.artxtAmountResult.Style = "text-align: right; ";
            this.artxtAmountResult.Top = 0F;
            this.artxtAmountResult.Width = 0.625F;
            // 
            // artxtOpusResultAmount
            // 
            this.artxtOpusResultAmount.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtOpusResultAmount.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtOpusResultAmount.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtOpusResultAmount.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtOpusResultAmount.Border.RightColor = System.Drawing.Color.Black;
            this.artxtOpusResultAmount.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtOpusResultAmount.Border.TopColor = System.Drawing.Color.Black;
            this.artxtOpusResultAmount.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtOpusResultAmount.DataField = "OpusClaimAmountResult";
            this.artxtOpusResultAmount.Height = 0.1875F;
            this.artxtOpusResultAmount.Left = 9.0625F;
            this.artxtOpusResultAmount.Name = "artxtOpusResultAmount";
            this.artxtOpusResultAmount.Style = "text-align: right; ";
            this.artxtOpusResultAmount.Top = 0F;
            this.artxtOpusResultAmount.Width = 0.6875F;
            // 
            // arlblCorrection
            // 
            this.arlblCorrection.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblCorrection.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCorrection.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblCorrection.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCorrection.Border.RightColor = System.Drawing.Color.Black;
            this.arlblCorrection.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCorrection.Border.TopColor = System.Drawing.Color.Black;
            this.arlblCorrection.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCorrection.Height = 0.1875F;
            this.arlblCorrection.HyperLink = null;
            this.arlblCorrection.Left = 9.885417F;
            this.arlblCorrection.Name = "arlblCorrection";
            this.arlblCorrection.Style = "text-align: left; vertical-align: middle; ";
            this.arlblCorrection.Text = "Korrigerad";
            this.arlblCorrection.Top = 1.02F;
            this.arlblCorrection.Width = 0.6875F;
            // 
            // arlblCorrectionAmount
            // 
            this.arlblCorrectionAmount.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblCorrectionAmount.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCorrectionAmount.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblCorrectionAmount.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCorrectionAmount.Border.RightColor = System.Drawing.Color.Black;
            this.arlblCorrectionAmount.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCorrectionAmount.Border.TopColor = System.Drawing.Color.Black;
            this.arlblCorrectionAmount.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblCorrectionAmount.Height = 0.1875F;
            this.arlblCorrectionAmount.HyperLink = null;
            this.arlblCorrectionAmount.Left = 10.4375F;
            this.arlblCorrectionAmount.Name = "arlblCorrectionAmount";
            this.arlblCorrectionAmount.Style = "text-align: right; vertical-align: middle; ";
            this.arlblCorrectionAmount.Text = "Korr.belopp";
            this.arlblCorrectionAmount.Top = 1.02F;
            this.arlblCorrectionAmount.Width = 0.875F;
            // 
            // artxtCorrection
            // 
            this.artxtCorrection.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtCorrection.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtCorrection.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtCorrection.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtCorrection.Border.RightColor = System.Drawing.Color.Black;
            this.artxtCorrection.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtCorrection.Border.TopColor = System.Drawing.Color.Black;
            this.artxtCorrection.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtCorrection.Height = 0.1875F;
            this.artxtCorrection.Left = 9.895833F;
            this.artxtCorrection.Name = "artxtCorrection";
            this.artxtCorrection.Style = "text-align: left; ";
            this.artxtCorrection.Top = 0F;
            this.artxtCorrection.Width = 0.625F;
            // 
            // artxtCorrectionAmount
            // 
            this.artxtCorrectionAmount.Border.BottomColor = System.Drawing.Color.Black;
            this.artxtCorrectionAmount.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtCorrectionAmount.Border.LeftColor = System.Drawing.Color.Black;
            this.artxtCorrectionAmount.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtCorrectionAmount.Border.RightColor = System.Drawing.Color.Black;
            this.artxtCorrectionAmount.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtCorrectionAmount.Border.TopColor = System.Drawing.Color.Black;
            this.artxtCorrectionAmount.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.artxtCorrectionAmount.DataField = "CorrectionAmount";
            this.artxtCorrectionAmount.Height = 0.1875F;
            this.artxtCorrectionAmount.Left = 10.625F;
            this.artxtCorrectionAmount.Name = "artxtCorrectionAmount";
            this.artxtCorrectionAmount.Style = "text-align: right; ";
            this.artxtCorrectionAmount.Top = 0F;
            this.artxtCorrectionAmount.Width = 0.6875F;
            // 
            // arlblHeader
            // 
            this.arlblHeader.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblHeader.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblHeader.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblHeader.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblHeader.Border.RightColor = System.Drawing.Color.Black;
            this.arlblHeader.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblHeader.Border.TopColor = System.Drawing.Color.Black;
            this.arlblHeader.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblHeader.Height = 0.3125F;
            this.arlblHeader.HyperLink = null;
            this.arlblHeader.Left = 9.375F;
            this.arlblHeader.Name = "arlblHeader";
            this.arlblHeader.Style = "font-weight: bold; font-size: 12pt; vertical-align: middle; ";
            this.arlblHeader.Text = "Betalningsspecification";
            this.arlblHeader.Top = 0.0625F;
            this.arlblHeader.Width = 1.9375F;
            // 
            // arlblIssueDate
            // 
            this.arlblIssueDate.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblIssueDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblIssueDate.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblIssueDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblIssueDate.Border.RightColor = System.Drawing.Color.Black;
            this.arlblIssueDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblIssueDate.Border.TopColor = System.Drawing.Color.Black;
            this.arlblIssueDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblIssueDate.Height = 0.1875F;
            this.arlblIssueDate.HyperLink = null;
            this.arlblIssueDate.Left = 9.375F;
            this.arlblIssueDate.Name = "arlblIssueDate";
            this.arlblIssueDate.Style = "vertical-align: middle; ";
            this.arlblIssueDate.Text = "Utfärdad:";
            this.arlblIssueDate.Top = 0.4375F;
            this.arlblIssueDate.Width = 1.875F;
            // 
            // arlblPrintDate
            // 
            this.arlblPrintDate.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblPrintDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintDate.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblPrintDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintDate.Border.RightColor = System.Drawing.Color.Black;
            this.arlblPrintDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintDate.Border.TopColor = System.Drawing.Color.Black;
            this.arlblPrintDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblPrintDate.Height = 0.1875F;
            this.arlblPrintDate.HyperLink = null;
            this.arlblPrintDate.Left = 9.375F;
            this.arlblPrintDate.Name = "arlblPrintDate";
            this.arlblPrintDate.Style = "vertical-align: middle; ";
            this.arlblPrintDate.Text = "Utskriftsdatum: ";
            this.arlblPrintDate.Top = 0.625F;
            this.arlblPrintDate.Width = 1.875F;
            // 
            // arlblClinicID
            // 
            this.arlblClinicID.Border.BottomColor = System.Drawing.Color.Black;
            this.arlblClinicID.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblClinicID.Border.LeftColor = System.Drawing.Color.Black;
            this.arlblClinicID.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblClinicID.Border.RightColor = System.Drawing.Color.Black;
            this.arlblClinicID.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblClinicID.Border.TopColor = System.Drawing.Color.Black;
            this.arlblClinicID.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.None;
            this.arlblClinicID.Height = 0.1875F;
            this.arlblClinicID.HyperLink = null;
            this.arlblClinicID.Left = 0F;
            this.arlblClinicID.Name = "arlblClinicID";
            this.arlblClinicID.Style = "font-weight: bold; vertical-align: middle; ";
            this.arlblClinicID.Text = "KlinikID";
            this.arlblClinicID.Top = 0.625F;
            this.arlblClinicID.Width = 1.875F;
            // 
            // rptPaymentSpecification
            // 
            this.MasterReport = false;
            this.PageSettings.Margins.Bottom = 0.3937007F;
            this.PageSettings.Margins.Left = 0.1987402F;
            this.PageSettings.Margins.Right = 0F;
            this.PageSettings.Margins.Top = 0.4F;
            this.PageSettings.Orientation = DataDynamics.ActiveReports.Document.PageOrientation.Landscape;
            this.PageSettings.PaperHeight = 11.69F;
            this.PageSettings.PaperWidth = 8.27F;
            this.PrintWidth = 11.47917F;
            this.Sections.Add(this.pageHeader);
            this.Sections.Add(this.detail);
            this.Sections.Add(this.pageFooter);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font" +
                        "-size: 10pt; color: Black; ddo-char-set: 204; ", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold; ", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic;" +
                        " ", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold; ", "Heading3", "Normal"));
            this.FetchData += new DataDynamics.ActiveReports.ActiveReport.FetchEventHandler(this.rptPaymentSpecification_FetchData);
            this.ReportStart += new System.EventHandler(this.rptPaymentSpecification_ReportStart);
            ((System.ComponentModel.ISupportInitialize)(this.arlblClaimID)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblNotes)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtClaimID)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPatient)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPatientNo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblStatus)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblCreatedDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblOpusResultAmount)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtPatientID)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtPatno)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtStatus)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtCreatedDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtNotes)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblAmountResult)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtAmountResult)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtOpusResultAmount)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblCorrection)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblCorrectionAmount)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtCorrection)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.artxtCorrectionAmount)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblIssueDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblPrintDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.arlblClinicID)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

		}

        #pragma warning restore CS1591

        #endregion

        private Label arlblClaimID;
        private TextBox artxtClaimID;
        private Label lblNotes;
        private Label arlblPatient;
        private Label txtName;
        private Label arlblPatientNo;
        private Label arlblStatus;
        private Label arlblCreatedDate;
        private Label arlblOpusResultAmount;
        private Line line1;
        private TextBox artxtName;
        private TextBox artxtPatientID;
        private TextBox artxtPatno;
        private TextBox artxtStatus;
        private TextBox artxtCreatedDate;
        private Label arlblAmountResult;
        private TextBox txtNotes;
        private TextBox artxtAmountResult;
        private TextBox artxtOpusResultAmount;
        private Label arlblCorrection;
        private Label arlblCorrectionAmount;
        private TextBox artxtCorrection;
        private TextBox artxtCorrectionAmount;
        private Label arlblHeader;
        private Label arlblIssueDate;
        private Label arlblPrintDate;
        private Label arlblClinicID;
    }
}
