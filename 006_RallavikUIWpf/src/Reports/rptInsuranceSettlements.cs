/*
 * Builds a landscape ActiveReports report that prints one bordered row per InsuranceSettlement,
 * under a grey row of column headers, with business, employee and date labels at the top right.
 * The constructor's order matters. InitializeComponent creates the controls. Translate then sets
 * most header texts from resources. ResizeColumens gives each header label and its detail text box
 * one shared width, based on the header text and on the longest item value. ArrangingColumns then
 * places the columns left to right. numberOfCuts is the state ArrangingColumns shares with
 * IsLableCrossingCutting to push a column into the next page-width band. While printing, each
 * detail row's controls are given one common height.
 */
using System;
using System.Drawing;
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;
using System.Collections.Generic;
using OPUS.BusinessLogic.Entities;


namespace Rallavik.UI.Wpf.Reports {
    public class rptInsuranceSettlements : DataDynamics.ActiveReports.ActiveReport {
        List<InsuranceSettlement> items;
        /// <summary>
        /// Counts the page-width bands in use, starting at 1. A column that crosses band n is moved
        /// to x = 11.5 * n, and the count then grows by one.
        /// </summary>
        int numberOfCuts = 1;
        public rptInsuranceSettlements(List<InsuranceSettlement> items)
			: base() {
			//
			// Required for ActiveReports Designer support
			//
			InitializeComponent();
            // This must run before ResizeColumens, because header widths are computed from the
            // label text lengths it sets.
            Translate();
            this.PageSettings.Orientation = PageOrientation.Landscape;
            this.PageSettings.Margins.Left = 0.5f;
            this.PageSettings.Margins.Right = 0.5f;
            this.PageSettings.Margins.Top = 0.5f;
            this.PageSettings.Margins.Bottom = 0.5f;
            this.items = items;
            // Widths must be final before ArrangingColumns, because each column's x position is
            // the previous column's x plus its width.
            ResizeColumens(items);
            ArrangingColumns();
		}

        /// <summary>
        /// An empty string or "&lt;Alla&gt;" leaves the label at its designer text of "". The date
        /// is always set to today's short date in the current culture.
        /// </summary>
        public void SetHeaders(string business, string employee) {
            if (business != "" && business != "<Alla>") {
                this.headerBusiness.Text = business;
            }
            if (employee != "" && employee != "<Alla>") {
                this.headerEmployee.Text = employee;
            }
            this.headerDate.Text = DateTime.Now.ToShortDateString();
        }

        /// <summary>
        /// lblDekningstype is not set here, so it keeps its designer text "Dekningstype".
        /// </summary>
        private void Translate() {
            lblPatientID.Text = Rallavik.UI.Wpf.Properties.Resources.frmInsurenceSettlement_Header_PatientNumber;
            lblPatientName.Text = Rallavik.UI.Wpf.Properties.Resources.frmInsurenceSettlement_Header_PatientName;
            lblRecordText.Text = Rallavik.UI.Wpf.Properties.Resources.frmInsurenceSettlement_Header_Treatment;
            lblRefundAmount.Text = Rallavik.UI.Wpf.Properties.Resources.frmInsurenceSettlement_Header_RefundAmount;
            lblSettlementDate.Text = Rallavik.UI.Wpf.Properties.Resources.frmInsurenceSettlement_Header_DateSettlement;
        } //Translate

        //Resize the colunm according to the length of the column header and length of some wide content found on the list
        private void ResizeColumens(List<InsuranceSettlement> items) {
            //resizing PatinetID column
            float idColumn = this.GetLengthOfHeader("PatinetID");
            // The label and text box always get the same width, so header cells stay aligned with
            // data cells.
            this.lblPatientID.Width = idColumn;
            this.txtPatientID.Width = idColumn;
            //resizing PatientName column
            float patientNameColumn = this.GetLengthOfHeader("PatinetName");
            this.lblPatientName.Width = patientNameColumn;
            this.txtPatientName.Width = patientNameColumn;
            //resizing SettlementDate
            float settlementDateColumn = this.GetLengthOfHeader("SettlementDate");
            this.lblSettlementDate.Width = settlementDateColumn;
            this.txtSettlementDate.Width = settlementDateColumn;
            //resizing coverage type column
            float dekningstypeColumn = this.GetLengthOfHeader("Dekningstype");
            this.lblDekningstype.Width = dekningstypeColumn;
            this.txtDekningstype.Width = dekningstypeColumn;
            //resizing Treatment form
            float recordTextColumn = this.GetLengthOfHeader("RecordText");
            this.lblRecordText.Width = recordTextColumn;
            this.txtRecordText.Width = recordTextColumn;
            //resizing refund amount Column
            float refundAmountColumn = this.GetLengthOfHeader("RefundAmount");
            this.lblRefundAmount.Width = refundAmountColumn;
            this.txtRefundAmount.Width = refundAmountColumn;

            // Widths only grow here, at 0.08 per character of the item's value. For example, with
            // the 9-character header "PatientID" (9 * 0.10 = 0.9), a CustomerNo of 123456 (6 *
            // 0.08 = 0.48) leaves the column at 0.9. SettlementDate takes no part in this loop, so
            // its width comes from its header alone.
            foreach (InsuranceSettlement item in items) {
                float textLength = (float)(item.CustomerNo.ToString().Length * 0.08);
                if (textLength > idColumn) {
                    idColumn = textLength;
                    this.lblPatientID.Width = textLength;
                    this.txtPatientID.Width = textLength;
                }

                textLength = (float)(item.PatientName.Length * 0.08);
                if (textLength > patientNameColumn) {
                    patientNameColumn = textLength;
                    this.lblPatientName.Width = textLength;
                    this.txtPatientName.Width = textLength;
                }

                textLength = (float)(item.Dekningstype.Length * 0.08);
                if (textLength > dekningstypeColumn) {
                    dekningstypeColumn = textLength;
                    this.lblDekningstype.Width = textLength;
                    this.txtDekningstype.Width = textLength;
                }

                textLength = (float)(item.TreatmentForm.Length * 0.08);
                if (textLength > recordTextColumn) {
                    recordTextColumn = textLength;
                    this.lblRecordText.Width = textLength;
                    this.txtRecordText.Width = textLength;
                }

                textLength = (float)(item.RefundAmount.ToString().Length * 0.08);
                if (textLength > refundAmountColumn) {
                    refundAmountColumn = textLength;
                    this.lblRefundAmount.Width = textLength;
                    this.txtRefundAmount.Width = textLength;
                }
            }
            //make some selected columns to fit expecting a cut
            if (patientNameColumn > 2.1f) {
                patientNameColumn = 2.1f;
                this.lblPatientName.Width = 2.1f;
                this.txtPatientName.Width = 2.1f;
            }

            if (dekningstypeColumn > 2.6f) {
                dekningstypeColumn = 2.6f;
                this.lblDekningstype.Width = 2.6f;
                this.txtDekningstype.Width = 2.6f;
            }

            if (recordTextColumn > 3.0f) {
                recordTextColumn = 3.0f;
                this.lblRecordText.Width = 3.0f;
                this.txtRecordText.Width = 3.0f;
            }
        } //resizeColumns

        //Arranging the colunm on the page with smoth cut if the cloumns are crossing the span of the page
        private void ArrangingColumns() {
            //the starting colunm patientID at very left corner
            this.lblPatientID.Location = new PointF(0f, 0.7f);
            // Header labels sit at y = 0.7 in the page header, and text boxes at y = 0 in the
            // detail section. Both use the same x, so they line up vertically.
            this.txtPatientID.Location = new PointF(0f, 0f);

            //the column PatientName
            this.lblPatientName.Location = new PointF(this.lblPatientID.Width, 0.7f);
            this.txtPatientName.Location = new PointF(this.txtPatientID.Width, 0f);

            //the column SettlementDate
            this.lblSettlementDate.Location = new PointF(this.lblPatientName.Location.X + this.lblPatientName.Width, 0.7f);
            this.txtSettlementDate.Location = new PointF(this.txtPatientName.Location.X + this.txtPatientName.Width, 0f);

            //the column Dekningstype
            this.lblDekningstype.Location = new PointF(this.lblSettlementDate.Location.X + this.lblSettlementDate.Width, 0.7f);
            this.txtDekningstype.Location = new PointF(this.txtSettlementDate.Location.X + this.txtSettlementDate.Width, 0f);

            //column RecoredText
            this.lblRecordText.Location = new PointF(this.lblDekningstype.Location.X + this.lblDekningstype.Width, 0.7f);
            this.txtRecordText.Location = new PointF(this.txtDekningstype.Location.X + this.txtDekningstype.Width, 0f);

            //check if column Recordtext is crossing the span of the page
            if (IsLableCrossingCutting(lblRecordText)) {
                this.lblRecordText.Location = new PointF(11.5f * numberOfCuts, 0.7f);
                this.txtRecordText.Location = new PointF(11.5f * numberOfCuts, 0f);
                numberOfCuts += 1;
            };

            //column refundamount
            this.lblRefundAmount.Location = new PointF(this.lblRecordText.Location.X + this.lblRecordText.Width, 0.7f);
            this.txtRefundAmount.Location = new PointF(this.txtRecordText.Location.X + this.txtRecordText.Width, 0f);

            //check if the column Refundamount is crossing the span of the page
            if (IsLableCrossingCutting(lblRefundAmount)) {
                this.lblRefundAmount.Location = new PointF(11.5f * numberOfCuts, 0.7f);
                this.txtRefundAmount.Location = new PointF(11.5f * numberOfCuts, 0f);
                numberOfCuts += 1;
            };

            // Overrides the designer's PrintWidth of 20.72916, so the report ends at the right
            // edge of the last column.
            this.PrintWidth = lblRefundAmount.Location.X + lblRefundAmount.Width;
        } //ArrangeColumns

        //Find the length of column header
        private float GetLengthOfHeader(String columnName) {
            // Keys must match the callers' spellings exactly, such as "PatinetID"; any other key
            // returns 0. The per-character factor is 0.10, except 0.08 for SettlementDate and
            // RefundAmount. For example, "Dekningstype" has 12 characters, giving 12 * 0.1 = 1.2.
            switch (columnName) {
                case "PatinetID":
                    return (float)(this.lblPatientID.Text.Length * 0.10);

                case "PatinetName":
                    return (float)(this.lblPatientName.Text.Length * 0.10);

                case "SettlementDate":
                    return (float)(this.lblSettlementDate.Text.Length * 0.08);

                case "Dekningstype":
                    return (float)(this.lblDekningstype.Text.Length * 0.1);

                case "RecordText":
                    return (float)(this.lblRecordText.Text.Length * 0.1);

                case "RefundAmount":
                    return (float)(this.lblRefundAmount.Text.Length * 0.08);

                default:
                    return (float)0f;
            } //switch
        } //GetLengthOfHeader

        //Finds out whether a column is crossing the page span
        private bool IsLableCrossingCutting(Label label) {
            // A right edge exactly at numberOfCuts * 11.2 counts as crossing. The threshold is
            // lower than the 11.5 offset a moved column starts at. Only the label is tested; the
            // matching text box has the same x and width, so it would give the same answer.
            if (label.Location.X + label.Width < numberOfCuts * 11.2)
                return false;
            else
                return true;
        } //IsLabel

        private void detail_BeforePrint(object sender, System.EventArgs e) {
            // Runs before each detail row is printed, through the handler that InitializeComponent
            // attaches to detail.BeforePrint.
            float maxHeightOfContent = 0f;
            Detail detail1 = this.detail;
            //finds out the maximum height of a controller i.e hieghts of DateBox and TextBox are differrent, taking
            //the maximum height and set that for all the controller or contente of the rows
            foreach (ARControl control in detail1.Controls) {
                // The first pass finds the tallest control in the row. The second pass sets every
                // control to that height, so the cell borders of the row end on one line.
                if (control.Height > maxHeightOfContent) {
                    maxHeightOfContent = control.Height;
                } //if
            } //foreach
            //Set all  the item of the row to max height
            foreach (ARControl control in detail1.Controls) {
                control.Height = maxHeightOfContent;
            } //foreach
        } //Detail

        #region ActiveReports Designer generated code

        protected override void Dispose(bool disposing) {
            base.Dispose(disposing);
        }

        #region Designer Generated Code

        private Detail detail;
        private TextBox txtPatientID;
        private TextBox txtSettlementDate;
        private TextBox txtPatientName;
        private TextBox txtRefundAmount;
        private TextBox txtRecordText;
        private TextBox txtDekningstype;
        private PageHeader pageHeader;
        private Label lblHeader;
        private Label lblRefundAmount;
        private Label lblPatientName;
        private Label lblSettlementDate;
        private Label lblRecordText;
        private Label lblPatientID;
        private Label lblDekningstype;
        private Label headerBusiness;
        private Label headerEmployee;
        private Label headerDate;
        private PageFooter pageFooter;

        /// <summary>
        /// Designer values for Left and Width are replaced afterwards by ResizeColumens and
        /// ArrangingColumns. Each text box's DataField names the InsuranceSettlement property it
        /// prints. The lblDekningstype text and lblHeader's title text are set only here.
        /// </summary>
        private void InitializeComponent() {
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(rptInsuranceSettlements));
            this.detail = new DataDynamics.ActiveReports.Detail();
            this.txtPatientID = new DataDynamics.ActiveReports.TextBox();
            this.txtSettlementDate = new DataDynamics.ActiveReports.TextBox();
            this.txtPatientName = new DataDynamics.ActiveReports.TextBox();
            this.txtRefundAmount = new DataDynamics.ActiveReports.TextBox();
            this.txtRecordText = new DataDynamics.ActiveReports.TextBox();
            this.txtDekningstype = new DataDynamics.ActiveReports.TextBox();
            this.pageHeader = new DataDynamics.ActiveReports.PageHeader();
            this.lblHeader = new DataDynamics.ActiveReports.Label();
            this.lblRefundAmount = new DataDynamics.ActiveReports.Label();
            this.lblPatientName = new DataDynamics.ActiveReports.Label();
            this.lblSettlementDate = new DataDynamics.ActiveReports.Label();
            this.lblRecordText = new DataDynamics.ActiveReports.Label();
            this.lblPatientID = new DataDynamics.ActiveReports.Label();
            this.lblDekningstype = new DataDynamics.ActiveReports.Label();
            this.headerBusiness = new DataDynamics.ActiveReports.Label();
            this.headerEmployee = new DataDynamics.ActiveReports.Label();
            this.headerDate = new DataDynamics.ActiveReports.Label();
            this.pageFooter = new DataDynamics.ActiveReports.PageFooter();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientID)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSettlementDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRefundAmount)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRecordText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDekningstype)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblRefundAmount)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPatientName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSettlementDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblRecordText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPatientID)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDekningstype)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.headerBusiness)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.headerEmployee)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.headerDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            //
            // detail
            //
            this.detail.ColumnSpacing = 0F;
            this.detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
						this.txtPatientID,
						this.txtSettlementDate,
						this.txtPatientName,
						this.txtRefundAmount,
						this.txtRecordText,
						this.txtDekningstype});
            this.detail.Height = 0.2f;
            this.detail.Name = "detail";
            this.detail.BeforePrint += new System.EventHandler(this.detail_BeforePrint);
            //
            // txtPatientID
            //
            this.txtPatientID.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPatientID.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPatientID.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPatientID.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPatientID.DataField = "CustomerNo";
            this.txtPatientID.Height = 0.2f;
            this.txtPatientID.Left = 0f;
            this.txtPatientID.Name = "txtPatientID";
            this.txtPatientID.Style = "vertical-align: top";
            this.txtPatientID.Text = null;
            this.txtPatientID.Top = 0f;
            this.txtPatientID.Width = 1f;
            //
            // txtSettlementDate
            //
            this.txtSettlementDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSettlementDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSettlementDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSettlementDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSettlementDate.DataField = "SettlementDate";
            this.txtSettlementDate.Height = 0.2f;
            this.txtSettlementDate.Left = 2f;
            this.txtSettlementDate.Name = "txtSettlementDate";
            this.txtSettlementDate.Text = null;
            this.txtSettlementDate.Top = 0f;
            this.txtSettlementDate.Width = 1f;
            //
            // txtPatientName
            //
            this.txtPatientName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPatientName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPatientName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPatientName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPatientName.DataField = "PatientName";
            this.txtPatientName.Height = 0.2f;
            this.txtPatientName.Left = 1f;
            this.txtPatientName.Name = "txtPatientName";
            this.txtPatientName.Text = null;
            this.txtPatientName.Top = 0f;
            this.txtPatientName.Width = 1f;
            //
            // txtRefundAmount
            //
            this.txtRefundAmount.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRefundAmount.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRefundAmount.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRefundAmount.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRefundAmount.DataField = "RefundAmount";
            this.txtRefundAmount.Height = 0.2f;
            this.txtRefundAmount.Left = 5f;
            this.txtRefundAmount.Name = "txtRefundAmount";
            this.txtRefundAmount.Style = "text-justify: auto";
            this.txtRefundAmount.Text = null;
            this.txtRefundAmount.Top = 0f;
            this.txtRefundAmount.Width = 1f;
            //
            // txtRecordText
            //
            this.txtRecordText.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRecordText.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRecordText.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRecordText.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRecordText.DataField = "TreatmentForm";
            this.txtRecordText.Height = 0.2f;
            this.txtRecordText.Left = 4f;
            this.txtRecordText.Name = "txtRecordText";
            this.txtRecordText.Text = null;
            this.txtRecordText.Top = 0f;
            this.txtRecordText.Width = 1f;
            //
            // txtDekningstype
            //
            this.txtDekningstype.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDekningstype.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDekningstype.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDekningstype.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDekningstype.DataField = "Dekningstype";
            this.txtDekningstype.Height = 0.2f;
            this.txtDekningstype.Left = 3f;
            this.txtDekningstype.Name = "txtDekningstype";
            this.txtDekningstype.Text = null;
            this.txtDekningstype.Top = 0f;
            this.txtDekningstype.Width = 1f;
            //
            // pageHeader
            //
            this.pageHeader.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
						this.lblHeader,
						this.lblRefundAmount,
						this.lblPatientName,
						this.lblSettlementDate,
						this.lblRecordText,
						this.lblPatientID,
						this.lblDekningstype,
						this.headerBusiness,
						this.headerEmployee,
						this.headerDate});
            this.pageHeader.Height = 0.9065f;
            this.pageHeader.Name = "pageHeader";
            //
            // lblHeader
            //
            this.lblHeader.Height = 0.2f;
            this.lblHeader.HyperLink = null;
            this.lblHeader.Left = 0f;
            this.lblHeader.Name = "lblHeader";
            this.lblHeader.Style = "font-size: 12pt";
            this.lblHeader.Text = "Trygdeoppgjør";
            this.lblHeader.Top = 0.4f;
            this.lblHeader.Width = 3f;
            //
            // lblRefundAmount
            //
            this.lblRefundAmount.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRefundAmount.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRefundAmount.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRefundAmount.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRefundAmount.Height = 0.2f;
            this.lblRefundAmount.HyperLink = null;
            this.lblRefundAmount.Left = 5f;
            this.lblRefundAmount.Name = "lblRefundAmount";
            this.lblRefundAmount.Style = "background-color: LightGrey";
            this.lblRefundAmount.Text = "RefundAmount";
            this.lblRefundAmount.Top = 0.7f;
            this.lblRefundAmount.Width = 1f;
            //
            // lblPatientName
            //
            this.lblPatientName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPatientName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPatientName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPatientName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPatientName.Height = 0.2f;
            this.lblPatientName.HyperLink = null;
            this.lblPatientName.Left = 1f;
            this.lblPatientName.Name = "lblPatientName";
            this.lblPatientName.Style = "background-color: LightGrey";
            this.lblPatientName.Text = "PatientName";
            this.lblPatientName.Top = 0.7f;
            this.lblPatientName.Width = 1f;
            //
            // lblSettlementDate
            //
            this.lblSettlementDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSettlementDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSettlementDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSettlementDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSettlementDate.Height = 0.2f;
            this.lblSettlementDate.HyperLink = null;
            this.lblSettlementDate.Left = 2f;
            this.lblSettlementDate.Name = "lblSettlementDate";
            this.lblSettlementDate.Style = "background-color: LightGrey";
            this.lblSettlementDate.Text = "SettlementDate";
            this.lblSettlementDate.Top = 0.7f;
            this.lblSettlementDate.Width = 1f;
            //
            // lblRecordText
            //
            this.lblRecordText.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRecordText.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRecordText.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRecordText.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRecordText.Height = 0.2f;
            this.lblRecordText.HyperLink = null;
            this.lblRecordText.Left = 4f;
            this.lblRecordText.Name = "lblRecordText";
            this.lblRecordText.Style = "background-color: LightGrey";
            this.lblRecordText.Text = "RecordText";
            this.lblRecordText.Top = 0.7f;
            this.lblRecordText.Width = 1f;
            //
            // lblPatientID
            //
            this.lblPatientID.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPatientID.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPatientID.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPatientID.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPatientID.Height = 0.2f;
            this.lblPatientID.HyperLink = null;
            this.lblPatientID.Left = 0f;
            this.lblPatientID.Name = "lblPatientID";
            this.lblPatientID.Style = "background-color: LightGrey";
            this.lblPatientID.Text = "PatientID";
            this.lblPatientID.Top = 0.7f;
            this.lblPatientID.Width = 1f;
            //
            // lblDekningstype
            //
            this.lblDekningstype.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDekningstype.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDekningstype.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDekningstype.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDekningstype.Height = 0.2f;
            this.lblDekningstype.HyperLink = null;
            this.lblDekningstype.Left = 3f;
            this.lblDekningstype.Name = "lblDekningstype";
            this.lblDekningstype.Style = "background-color: LightGrey";
            this.lblDekningstype.Text = "Dekningstype";
            this.lblDekningstype.Top = 0.7f;
            this.lblDekningstype.Width = 1f;
            //
            // headerBusiness
            //
            this.headerBusiness.Height = 0.2f;
            this.headerBusiness.HyperLink = null;
            this.headerBusiness.Left = 7.031f;
            this.headerBusiness.Name = "headerBusiness";
            this.headerBusiness.Style = "";
            this.headerBusiness.Text = "";
            this.headerBusiness.Top = 0f;
            this.headerBusiness.Width = 3f;
            //
            // headerEmployee
            //
            this.headerEmployee.Height = 0.2f;
            this.headerEmployee.HyperLink = null;
            this.headerEmployee.Left = 7.031f;
            this.headerEmployee.Name = "headerEmployee";
            this.headerEmployee.Style = "";
            this.headerEmployee.Text = "";
            this.headerEmployee.Top = 0.2f;
            this.headerEmployee.Width = 3f;
            //
            // headerDate
            //
            this.headerDate.Height = 0.2f;
            this.headerDate.HyperLink = null;
            this.headerDate.Left = 7.031f;
            this.headerDate.Name = "headerDate";
            this.headerDate.Style = "";
            this.headerDate.Text = "";
            this.headerDate.Top = 0.4f;
            this.headerDate.Width = 3f;
            //
            // pageFooter
            //
            this.pageFooter.Height = 0f;
            this.pageFooter.Name = "pageFooter";
            //
            // rptInsuranceSettlemens
            //
            this.MasterReport = false;
            this.PageSettings.PaperHeight = 11F;
            this.PageSettings.PaperWidth = 8.5F;
            this.PrintWidth = 20.72916f;
            this.Sections.Add(this.pageHeader);
            this.Sections.Add(this.detail);
            this.Sections.Add(this.pageFooter);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weigh" +
                        "t: normal; font-size: 10pt; color: Black", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-styl" +
                        "e: italic", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientID)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSettlementDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRefundAmount)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRecordText)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDekningstype)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblRefundAmount)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPatientName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSettlementDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblRecordText)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPatientID)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDekningstype)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.headerBusiness)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.headerEmployee)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.headerDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();
        }

        #endregion
        #endregion
    }
}
