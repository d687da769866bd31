namespace Rallavik.UI.Wpf.Reports
{
    public partial class rpt_Dialogue
    {
        private DataDynamics.ActiveReports.Detail detail;
        private DataDynamics.ActiveReports.Line line4;
        private DataDynamics.ActiveReports.TextBox txtHistoryHeaderDesc;
        private DataDynamics.ActiveReports.TextBox txtHistoryMainContent;
        private DataDynamics.ActiveReports.TextBox txtDialogueTypeHistoryHeader;
        private DataDynamics.ActiveReports.TextBox txtDialogueTypeHistory;
        private DataDynamics.ActiveReports.TextBox txtMessageDateHistoryHeader;
        private DataDynamics.ActiveReports.TextBox txtMessageDateHistory;
        private DataDynamics.ActiveReports.TextBox txtFromHistory;
        private DataDynamics.ActiveReports.TextBox txtFromHistoryDesc;
        private DataDynamics.ActiveReports.ReportHeader reportHeader1;
        private DataDynamics.ActiveReports.TextBox txtSenderOrgName;
        private DataDynamics.ActiveReports.TextBox txtSenderOrgNr;
        private DataDynamics.ActiveReports.TextBox txtSenderTreaterName;
        private DataDynamics.ActiveReports.TextBox txtPatientName;
        private DataDynamics.ActiveReports.TextBox txtPatientAddress;
        private DataDynamics.ActiveReports.TextBox txtPatientAddress2;
        private DataDynamics.ActiveReports.TextBox txtSenderTreaterHERID;
        private DataDynamics.ActiveReports.TextBox txtOrgNameDesc;
        private DataDynamics.ActiveReports.TextBox txtPatientEMail;
        private DataDynamics.ActiveReports.Line line1;
        private DataDynamics.ActiveReports.TextBox txtReceiverHeading;
        private DataDynamics.ActiveReports.TextBox txtKopiHeading;
        private DataDynamics.ActiveReports.TextBox txtReceiverOrgName;
        private DataDynamics.ActiveReports.TextBox txtReceiverOrgNr;
        private DataDynamics.ActiveReports.TextBox txtReceiverTreaterName;
        private DataDynamics.ActiveReports.TextBox txtK1;
        private DataDynamics.ActiveReports.TextBox txtK2;
        private DataDynamics.ActiveReports.TextBox txtK3;
        private DataDynamics.ActiveReports.TextBox txtReceiverTreaterHERID;
        private DataDynamics.ActiveReports.TextBox txtK4;
        private DataDynamics.ActiveReports.Line line2;
        private DataDynamics.ActiveReports.Line line3;
        private DataDynamics.ActiveReports.Line line5;
        private DataDynamics.ActiveReports.Line line6;
        private DataDynamics.ActiveReports.TextBox txtPatientSSN;
        private DataDynamics.ActiveReports.TextBox txtSenderHeader;
        private DataDynamics.ActiveReports.TextBox txtPatientHeader;
        private DataDynamics.ActiveReports.TextBox txtOrgIDDesc;
        private DataDynamics.ActiveReports.TextBox txtTreaterNameDesc;
        private DataDynamics.ActiveReports.TextBox txtTreaterHERIDDesc;
        private DataDynamics.ActiveReports.TextBox txtReceiverOrgNRDesc;
        private DataDynamics.ActiveReports.TextBox txtReceiverTreaterHERIDDesc;
        private DataDynamics.ActiveReports.TextBox txtReceiverTreaterNameDesc;
        private DataDynamics.ActiveReports.TextBox txtReceiverOrgNameDesc;
        private DataDynamics.ActiveReports.TextBox txtDetailHeader;
        private DataDynamics.ActiveReports.TextBox txtDetailMainContent;
        private DataDynamics.ActiveReports.TextBox txtDialogueTypeHeader;
        private DataDynamics.ActiveReports.TextBox txtDialogueType;
        private DataDynamics.ActiveReports.TextBox txtMessageDateHeader;
        private DataDynamics.ActiveReports.TextBox txtMessageDate;
        private DataDynamics.ActiveReports.TextBox txtDialolgueTypeDesc;
        private DataDynamics.ActiveReports.ReportFooter reportFooter1;
        private DataDynamics.ActiveReports.TextBox textBox1;
        private DataDynamics.ActiveReports.TextBox txtPagedec;
        private DataDynamics.ActiveReports.TextBox txtPage;

        protected override void Dispose(bool disposing)
        {
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.line4 = new DataDynamics.ActiveReports.Line();
            this.detail = new DataDynamics.ActiveReports.Detail();
            this.txtHistoryHeaderDesc = new DataDynamics.ActiveReports.TextBox();
            this.txtHistoryMainContent = new DataDynamics.ActiveReports.TextBox();
            this.txtDialogueTypeHistoryHeader = new DataDynamics.ActiveReports.TextBox();
            this.txtDialogueTypeHistory = new DataDynamics.ActiveReports.TextBox();
            this.txtMessageDateHistoryHeader = new DataDynamics.ActiveReports.TextBox();
            this.txtMessageDateHistory = new DataDynamics.ActiveReports.TextBox();
            this.txtFromHistory = new DataDynamics.ActiveReports.TextBox();
            this.txtFromHistoryDesc = new DataDynamics.ActiveReports.TextBox();
            this.reportHeader1 = new DataDynamics.ActiveReports.ReportHeader();
            this.txtSenderOrgName = new DataDynamics.ActiveReports.TextBox();
            this.txtSenderOrgNr = new DataDynamics.ActiveReports.TextBox();
            this.txtSenderTreaterName = new DataDynamics.ActiveReports.TextBox();
            this.txtPatientName = new DataDynamics.ActiveReports.TextBox();
            this.txtPatientAddress = new DataDynamics.ActiveReports.TextBox();
            this.txtPatientAddress2 = new DataDynamics.ActiveReports.TextBox();
            this.txtSenderTreaterHERID = new DataDynamics.ActiveReports.TextBox();
            this.txtOrgNameDesc = new DataDynamics.ActiveReports.TextBox();
            this.txtPatientEMail = new DataDynamics.ActiveReports.TextBox();
            this.line1 = new DataDynamics.ActiveReports.Line();
            this.txtReceiverHeading = new DataDynamics.ActiveReports.TextBox();
            this.txtKopiHeading = new DataDynamics.ActiveReports.TextBox();
            this.txtReceiverOrgName = new DataDynamics.ActiveReports.TextBox();
            this.txtReceiverOrgNr = new DataDynamics.ActiveReports.TextBox();
            this.txtReceiverTreaterName = new DataDynamics.ActiveReports.TextBox();
            this.txtK1 = new DataDynamics.ActiveReports.TextBox();
            this.txtK2 = new DataDynamics.ActiveReports.TextBox();
            this.txtK3 = new DataDynamics.ActiveReports.TextBox();
            this.txtReceiverTreaterHERID = new DataDynamics.ActiveReports.TextBox();
            this.txtK4 = new DataDynamics.ActiveReports.TextBox();
            this.line2 = new DataDynamics.ActiveReports.Line();
            this.line3 = new DataDynamics.ActiveReports.Line();
            this.line5 = new DataDynamics.ActiveReports.Line();
            this.line6 = new DataDynamics.ActiveReports.Line();
            this.txtPatientSSN = new DataDynamics.ActiveReports.TextBox();
            this.txtSenderHeader = new DataDynamics.ActiveReports.TextBox();
            this.txtPatientHeader = new DataDynamics.ActiveReports.TextBox();
            this.txtOrgIDDesc = new DataDynamics.ActiveReports.TextBox();
            this.txtTreaterNameDesc = new DataDynamics.ActiveReports.TextBox();
            this.txtTreaterHERIDDesc = new DataDynamics.ActiveReports.TextBox();
            this.txtReceiverOrgNRDesc = new DataDynamics.ActiveReports.TextBox();
            this.txtReceiverTreaterHERIDDesc = new DataDynamics.ActiveReports.TextBox();
            this.txtReceiverTreaterNameDesc = new DataDynamics.ActiveReports.TextBox();
            this.txtReceiverOrgNameDesc = new DataDynamics.ActiveReports.TextBox();
            this.txtDetailHeader = new DataDynamics.ActiveReports.TextBox();
            this.txtDetailMainContent = new DataDynamics.ActiveReports.TextBox();
            this.txtDialogueTypeHeader = new DataDynamics.ActiveReports.TextBox();
            this.txtDialogueType = new DataDynamics.ActiveReports.TextBox();
            this.txtMessageDateHeader = new DataDynamics.ActiveReports.TextBox();
            this.txtMessageDate = new DataDynamics.ActiveReports.TextBox();
            this.txtDialolgueTypeDesc = new DataDynamics.ActiveReports.TextBox();
            this.reportFooter1 = new DataDynamics.ActiveReports.ReportFooter();
            this.textBox1 = new DataDynamics.ActiveReports.TextBox();
            this.txtPagedec = new DataDynamics.ActiveReports.TextBox();
            this.txtPage = new DataDynamics.ActiveReports.TextBox();
            ((System.ComponentModel.ISupportInitialize)(this.txtHistoryHeaderDesc)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtHistoryMainContent)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDialogueTypeHistoryHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDialogueTypeHistory)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMessageDateHistoryHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMessageDateHistory)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFromHistory)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFromHistoryDesc)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSenderOrgName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSenderOrgNr)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSenderTreaterName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientAddress)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientAddress2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSenderTreaterHERID)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtOrgNameDesc)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientEMail)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverHeading)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtKopiHeading)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverOrgName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverOrgNr)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverTreaterName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtK1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtK2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtK3)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverTreaterHERID)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtK4)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientSSN)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSenderHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtOrgIDDesc)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTreaterNameDesc)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTreaterHERIDDesc)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverOrgNRDesc)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverTreaterHERIDDesc)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverTreaterNameDesc)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverOrgNameDesc)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDetailHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDetailMainContent)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDialogueTypeHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDialogueType)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMessageDateHeader)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMessageDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDialolgueTypeDesc)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPagedec)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPage)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // line4
            // 
            this.line4.Height = 2.54165F;
            this.line4.Left = 0F;
            this.line4.LineWeight = 1F;
            this.line4.Name = "line4";
            this.line4.Top = 0.0003499985F;
            this.line4.Width = 4.916638E-05F;
            this.line4.X1 = 0F;
            this.line4.X2 = 4.916638E-05F;
            this.line4.Y1 = 2.542F;
            this.line4.Y2 = 0.0003499985F;
            // 
            // detail
            // 
            this.detail.ColumnSpacing = 0F;
            this.detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.txtHistoryHeaderDesc,
            this.txtHistoryMainContent,
            this.txtDialogueTypeHistoryHeader,
            this.txtDialogueTypeHistory,
            this.txtMessageDateHistoryHeader,
            this.txtMessageDateHistory,
            this.txtFromHistory,
            this.txtFromHistoryDesc,
            this.textBox1});
            this.detail.Height = 1.322816F;
            this.detail.Name = "detail";
            // 
            // txtHistoryHeaderDesc
            // 
            this.txtHistoryHeaderDesc.DataField = "Header";
            this.txtHistoryHeaderDesc.Height = 0.1875656F;
            this.txtHistoryHeaderDesc.Left = 0.02F;
            this.txtHistoryHeaderDesc.Name = "txtHistoryHeaderDesc";
            this.txtHistoryHeaderDesc.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0";
            this.txtHistoryHeaderDesc.Text = null;
            this.txtHistoryHeaderDesc.Top = 0.6960002F;
            this.txtHistoryHeaderDesc.Width = 6.509F;
            // 
            // txtHistoryMainContent
            // 
            this.txtHistoryMainContent.DataField = "MainContent";
            this.txtHistoryMainContent.Height = 0.1875656F;
            this.txtHistoryMainContent.Left = 0.02F;
            this.txtHistoryMainContent.Name = "txtHistoryMainContent";
            this.txtHistoryMainContent.Text = null;
            this.txtHistoryMainContent.Top = 0.9350001F;
            this.txtHistoryMainContent.Width = 6.509F;
            // 
            // txtDialogueTypeHistoryHeader
            // 
            this.txtDialogueTypeHistoryHeader.Height = 0.1979167F;
            this.txtDialogueTypeHistoryHeader.Left = 0.03100018F;
            this.txtDialogueTypeHistoryHeader.Name = "txtDialogueTypeHistoryHeader";
            this.txtDialogueTypeHistoryHeader.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0";
            this.txtDialogueTypeHistoryHeader.Text = "Dialogue type";
            this.txtDialogueTypeHistoryHeader.Top = 0.146F;
            this.txtDialogueTypeHistoryHeader.Width = 1.01F;
            // 
            // txtDialogueTypeHistory
            // 
            this.txtDialogueTypeHistory.DataField = "MessageTypeStringRepresentation";
            this.txtDialogueTypeHistory.Height = 0.1979167F;
            this.txtDialogueTypeHistory.Left = 1.041F;
            this.txtDialogueTypeHistory.Name = "txtDialogueTypeHistory";
            this.txtDialogueTypeHistory.Style = "font-size: 8.25pt; font-weight: normal; ddo-char-set: 0";
            this.txtDialogueTypeHistory.Text = null;
            this.txtDialogueTypeHistory.Top = 0.146F;
            this.txtDialogueTypeHistory.Width = 2.385F;
            // 
            // txtMessageDateHistoryHeader
            // 
            this.txtMessageDateHistoryHeader.Height = 0.1979167F;
            this.txtMessageDateHistoryHeader.Left = 3.594F;
            this.txtMessageDateHistoryHeader.Name = "txtMessageDateHistoryHeader";
            this.txtMessageDateHistoryHeader.Style = "font-family: Arial; font-size: 8.25pt; font-weight: bold; ddo-char-set: 0";
            this.txtMessageDateHistoryHeader.Text = "Message date";
            this.txtMessageDateHistoryHeader.Top = 0.146F;
            this.txtMessageDateHistoryHeader.Width = 1.01F;
            // 
            // txtMessageDateHistory
            // 
            this.txtMessageDateHistory.DataField = "= MessageDate.ToString()";
            this.txtMessageDateHistory.Height = 0.1979167F;
            this.txtMessageDateHistory.Left = 4.593003F;
            this.txtMessageDateHistory.Name = "txtMessageDateHistory";
            this.txtMessageDateHistory.Style = "font-size: 8.25pt; font-weight: normal; ddo-char-set: 0";
            this.txtMessageDateHistory.Text = null;
            this.txtMessageDateHistory.Top = 0.146F;
            this.txtMessageDateHistory.Width = 1.934997F;
            // 
            // txtFromHistory
            // 
            this.txtFromHistory.Height = 0.1979167F;
            this.txtFromHistory.Left = 3.605F;
            this.txtFromHistory.Name = "txtFromHistory";
            this.txtFromHistory.Style = "font-family: Arial; font-size: 8.25pt; font-weight: bold; ddo-char-set: 0";
            this.txtFromHistory.Text = "From";
            this.txtFromHistory.Top = 0.417F;
            this.txtFromHistory.Width = 1.01F;
            // 
            // txtFromHistoryDesc
            // 
            this.txtFromHistoryDesc.DataField = "SenderReferringTreaterName";
            this.txtFromHistoryDesc.Height = 0.1979167F;
            this.txtFromHistoryDesc.Left = 4.604003F;
            this.txtFromHistoryDesc.Name = "txtFromHistoryDesc";
            this.txtFromHistoryDesc.Style = "font-size: 8.25pt; font-weight: normal; ddo-char-set: 0";
            this.txtFromHistoryDesc.Text = null;
            this.txtFromHistoryDesc.Top = 0.417F;
            this.txtFromHistoryDesc.Width = 1.923997F;
            // 
            // reportHeader1
            // 
            this.reportHeader1.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.txtSenderOrgName,
            this.txtSenderOrgNr,
            this.txtSenderTreaterName,
            this.txtPatientName,
            this.txtPatientAddress,
            this.txtPatientAddress2,
            this.txtSenderTreaterHERID,
            this.txtOrgNameDesc,
            this.txtPatientEMail,
            this.line1,
            this.txtReceiverHeading,
            this.txtKopiHeading,
            this.txtReceiverOrgName,
            this.txtReceiverOrgNr,
            this.txtReceiverTreaterName,
            this.txtK1,
            this.txtK2,
            this.txtK3,
            this.txtReceiverTreaterHERID,
            this.txtK4,
            this.line2,
            this.line3,
            this.line5,
            this.line6,
            this.txtPatientSSN,
            this.txtSenderHeader,
            this.txtPatientHeader,
            this.txtOrgIDDesc,
            this.txtTreaterNameDesc,
            this.txtTreaterHERIDDesc,
            this.txtReceiverOrgNRDesc,
            this.txtReceiverTreaterHERIDDesc,
            this.txtReceiverTreaterNameDesc,
            this.txtReceiverOrgNameDesc,
            this.txtDetailHeader,
            this.txtDetailMainContent,
            this.txtDialogueTypeHeader,
            this.txtDialogueType,
            this.txtMessageDateHeader,
            this.txtMessageDate,
            this.txtDialolgueTypeDesc,
            this.line4});
            this.reportHeader1.Height = 3.841066F;
            this.reportHeader1.Name = "reportHeader1";
            // 
            // txtSenderOrgName
            // 
            this.txtSenderOrgName.Height = 0.1875656F;
            this.txtSenderOrgName.Left = 1.051213F;
            this.txtSenderOrgName.Name = "txtSenderOrgName";
            this.txtSenderOrgName.Text = null;
            this.txtSenderOrgName.Top = 0.279F;
            this.txtSenderOrgName.Width = 2.396F;
            // 
            // txtSenderOrgNr
            // 
            this.txtSenderOrgNr.Height = 0.1875656F;
            this.txtSenderOrgNr.Left = 1.051213F;
            this.txtSenderOrgNr.Name = "txtSenderOrgNr";
            this.txtSenderOrgNr.Text = null;
            this.txtSenderOrgNr.Top = 0.4664015F;
            this.txtSenderOrgNr.Width = 2.396F;
            // 
            // txtSenderTreaterName
            // 
            this.txtSenderTreaterName.Height = 0.1875656F;
            this.txtSenderTreaterName.Left = 1.051213F;
            this.txtSenderTreaterName.Name = "txtSenderTreaterName";
            this.txtSenderTreaterName.Text = null;
            this.txtSenderTreaterName.Top = 0.6538028F;
            this.txtSenderTreaterName.Width = 2.396F;
            // 
            // txtPatientName
            // 
            this.txtPatientName.Height = 0.1875656F;
            this.txtPatientName.Left = 3.604213F;
            this.txtPatientName.Name = "txtPatientName";
            this.txtPatientName.Text = null;
            this.txtPatientName.Top = 0.28F;
            this.txtPatientName.Width = 2.843788F;
            // 
            // txtPatientAddress
            // 
            this.txtPatientAddress.Height = 0.1875656F;
            this.txtPatientAddress.Left = 3.604F;
            this.txtPatientAddress.Name = "txtPatientAddress";
            this.txtPatientAddress.Text = null;
            this.txtPatientAddress.Top = 0.659F;
            this.txtPatientAddress.Width = 2.844F;
            // 
            // txtPatientAddress2
            // 
            this.txtPatientAddress2.Height = 0.1875656F;
            this.txtPatientAddress2.Left = 3.604F;
            this.txtPatientAddress2.Name = "txtPatientAddress2";
            this.txtPatientAddress2.Text = null;
            this.txtPatientAddress2.Top = 0.8470001F;
            this.txtPatientAddress2.Width = 2.844F;
            // 
            // txtSenderTreaterHERID
            // 
            this.txtSenderTreaterHERID.Height = 0.1875656F;
            this.txtSenderTreaterHERID.Left = 1.051F;
            this.txtSenderTreaterHERID.Name = "txtSenderTreaterHERID";
            this.txtSenderTreaterHERID.Text = null;
            this.txtSenderTreaterHERID.Top = 0.845F;
            this.txtSenderTreaterHERID.Width = 2.396F;
            // 
            // txtOrgNameDesc
            // 
            this.txtOrgNameDesc.Height = 0.1875656F;
            this.txtOrgNameDesc.Left = 0.04121257F;
            this.txtOrgNameDesc.Name = "txtOrgNameDesc";
            this.txtOrgNameDesc.Text = "Org.Name";
            this.txtOrgNameDesc.Top = 0.2792363F;
            this.txtOrgNameDesc.Width = 1.01F;
            // 
            // txtPatientEMail
            // 
            this.txtPatientEMail.Height = 0.1875656F;
            this.txtPatientEMail.Left = 3.604F;
            this.txtPatientEMail.Name = "txtPatientEMail";
            this.txtPatientEMail.Text = null;
            this.txtPatientEMail.Top = 1.035F;
            this.txtPatientEMail.Width = 2.844F;
            // 
            // line1
            // 
            this.line1.Height = 0.0003319979F;
            this.line1.Left = 4.916667E-05F;
            this.line1.LineWeight = 1F;
            this.line1.Name = "line1";
            this.line1.Top = 1.281F;
            this.line1.Width = 6.527951F;
            this.line1.X1 = 4.916667E-05F;
            this.line1.X2 = 6.528F;
            this.line1.Y1 = 1.281332F;
            this.line1.Y2 = 1.281F;
            // 
            // txtReceiverHeading
            // 
            this.txtReceiverHeading.Height = 0.1875656F;
            this.txtReceiverHeading.Left = 0.05196854F;
            this.txtReceiverHeading.Name = "txtReceiverHeading";
            this.txtReceiverHeading.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0";
            this.txtReceiverHeading.Text = "Receiver:";
            this.txtReceiverHeading.Top = 1.389699F;
            this.txtReceiverHeading.Width = 3.395244F;
            // 
            // txtKopiHeading
            // 
            this.txtKopiHeading.Height = 0.1875656F;
            this.txtKopiHeading.Left = 3.603212F;
            this.txtKopiHeading.Name = "txtKopiHeading";
            this.txtKopiHeading.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0";
            this.txtKopiHeading.Text = "Copy to:";
            this.txtKopiHeading.Top = 1.39F;
            this.txtKopiHeading.Width = 2.844513F;
            // 
            // txtReceiverOrgName
            // 
            this.txtReceiverOrgName.Height = 0.1875656F;
            this.txtReceiverOrgName.Left = 1.051213F;
            this.txtReceiverOrgName.Name = "txtReceiverOrgName";
            this.txtReceiverOrgName.Text = null;
            this.txtReceiverOrgName.Top = 1.608F;
            this.txtReceiverOrgName.Width = 2.396F;
            // 
            // txtReceiverOrgNr
            // 
            this.txtReceiverOrgNr.Height = 0.1875656F;
            this.txtReceiverOrgNr.Left = 1.051213F;
            this.txtReceiverOrgNr.Name = "txtReceiverOrgNr";
            this.txtReceiverOrgNr.Text = null;
            this.txtReceiverOrgNr.Top = 1.795402F;
            this.txtReceiverOrgNr.Width = 2.396F;
            // 
            // txtReceiverTreaterName
            // 
            this.txtReceiverTreaterName.Height = 0.1875656F;
            this.txtReceiverTreaterName.Left = 1.051213F;
            this.txtReceiverTreaterName.Name = "txtReceiverTreaterName";
            this.txtReceiverTreaterName.Text = null;
            this.txtReceiverTreaterName.Top = 1.982804F;
            this.txtReceiverTreaterName.Width = 2.396F;
            // 
            // txtK1
            // 
            this.txtK1.Height = 0.1875656F;
            this.txtK1.Left = 3.603487F;
            this.txtK1.Name = "txtK1";
            this.txtK1.Text = null;
            this.txtK1.Top = 1.607899F;
            this.txtK1.Width = 2.844513F;
            // 
            // txtK2
            // 
            this.txtK2.Height = 0.1875656F;
            this.txtK2.Left = 3.603487F;
            this.txtK2.Name = "txtK2";
            this.txtK2.Text = null;
            this.txtK2.Top = 1.795301F;
            this.txtK2.Width = 2.844513F;
            // 
            // txtK3
            // 
            this.txtK3.Height = 0.1875656F;
            this.txtK3.Left = 3.603487F;
            this.txtK3.Name = "txtK3";
            this.txtK3.Text = null;
            this.txtK3.Top = 1.982703F;
            this.txtK3.Width = 2.844513F;
            // 
            // txtReceiverTreaterHERID
            // 
            this.txtReceiverTreaterHERID.Height = 0.1875656F;
            this.txtReceiverTreaterHERID.Left = 1.051213F;
            this.txtReceiverTreaterHERID.Name = "txtReceiverTreaterHERID";
            this.txtReceiverTreaterHERID.Text = null;
            this.txtReceiverTreaterHERID.Top = 2.170206F;
            this.txtReceiverTreaterHERID.Width = 2.396F;
            // 
            // txtK4
            // 
            this.txtK4.Height = 0.1875656F;
            this.txtK4.Left = 3.603487F;
            this.txtK4.Name = "txtK4";
            this.txtK4.Text = null;
            this.txtK4.Top = 2.170105F;
            this.txtK4.Width = 2.844513F;
            // 
            // line2
            // 
            this.line2.Height = 0.0002529621F;
            this.line2.Left = 4.916667E-05F;
            this.line2.LineWeight = 1F;
            this.line2.Name = "line2";
            this.line2.Top = 2.541747F;
            this.line2.Width = 6.527951F;
            this.line2.X1 = 4.916667E-05F;
            this.line2.X2 = 6.528F;
            this.line2.Y1 = 2.541747F;
            this.line2.Y2 = 2.542F;
            // 
            // line3
            // 
            this.line3.Height = 0F;
            this.line3.Left = 0F;
            this.line3.LineWeight = 1F;
            this.line3.Name = "line3";
            this.line3.Top = 0F;
            this.line3.Width = 6.528F;
            this.line3.X1 = 0F;
            this.line3.X2 = 6.528F;
            this.line3.Y1 = 0F;
            this.line3.Y2 = 0F;
            // 
            // line5
            // 
            this.line5.Height = 2.54165F;
            this.line5.Left = 6.528F;
            this.line5.LineWeight = 1F;
            this.line5.Name = "line5";
            this.line5.Top = 0.0003499986F;
            this.line5.Width = 0.000161171F;
            this.line5.X1 = 6.528F;
            this.line5.X2 = 6.528161F;
            this.line5.Y1 = 2.542F;
            this.line5.Y2 = 0.0003499986F;
            // 
            // line6
            // 
            this.line6.Height = 2.541732F;
            this.line6.Left = 3.515637F;
            this.line6.LineWeight = 1F;
            this.line6.Name = "line6";
            this.line6.Top = 0.0002679825F;
            this.line6.Width = 0.001574993F;
            this.line6.X1 = 3.517212F;
            this.line6.X2 = 3.515637F;
            this.line6.Y1 = 2.542F;
            this.line6.Y2 = 0.0002679825F;
            // 
            // txtPatientSSN
            // 
            this.txtPatientSSN.Height = 0.1875656F;
            this.txtPatientSSN.Left = 3.604F;
            this.txtPatientSSN.Name = "txtPatientSSN";
            this.txtPatientSSN.Text = null;
            this.txtPatientSSN.Top = 0.466F;
            this.txtPatientSSN.Width = 2.844F;
            // 
            // txtSenderHeader
            // 
            this.txtSenderHeader.Height = 0.1875656F;
            this.txtSenderHeader.Left = 0.04094493F;
            this.txtSenderHeader.Name = "txtSenderHeader";
            this.txtSenderHeader.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0";
            this.txtSenderHeader.Text = "Sender:";
            this.txtSenderHeader.Top = 0.05236223F;
            this.txtSenderHeader.Width = 3.406268F;
            // 
            // txtPatientHeader
            // 
            this.txtPatientHeader.Height = 0.1875656F;
            this.txtPatientHeader.Left = 3.604213F;
            this.txtPatientHeader.Name = "txtPatientHeader";
            this.txtPatientHeader.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0";
            this.txtPatientHeader.Text = "Patient:";
            this.txtPatientHeader.Top = 0.052F;
            this.txtPatientHeader.Width = 2.843788F;
            // 
            // txtOrgIDDesc
            // 
            this.txtOrgIDDesc.Height = 0.1875656F;
            this.txtOrgIDDesc.Left = 0.04121257F;
            this.txtOrgIDDesc.Name = "txtOrgIDDesc";
            this.txtOrgIDDesc.Text = "Org.Nr";
            this.txtOrgIDDesc.Top = 0.4672363F;
            this.txtOrgIDDesc.Width = 1.01F;
            // 
            // txtTreaterNameDesc
            // 
            this.txtTreaterNameDesc.Height = 0.1875656F;
            this.txtTreaterNameDesc.Left = 0.042F;
            this.txtTreaterNameDesc.Name = "txtTreaterNameDesc";
            this.txtTreaterNameDesc.Text = "Treater.Name";
            this.txtTreaterNameDesc.Top = 0.656F;
            this.txtTreaterNameDesc.Width = 1.01F;
            // 
            // txtTreaterHERIDDesc
            // 
            this.txtTreaterHERIDDesc.Height = 0.1875656F;
            this.txtTreaterHERIDDesc.Left = 0.03F;
            this.txtTreaterHERIDDesc.Name = "txtTreaterHERIDDesc";
            this.txtTreaterHERIDDesc.Text = "Treater.HER-ID";
            this.txtTreaterHERIDDesc.Top = 0.841F;
            this.txtTreaterHERIDDesc.Width = 1.01F;
            // 
            // txtReceiverOrgNRDesc
            // 
            this.txtReceiverOrgNRDesc.Height = 0.1875656F;
            this.txtReceiverOrgNRDesc.Left = 0.04121257F;
            this.txtReceiverOrgNRDesc.Name = "txtReceiverOrgNRDesc";
            this.txtReceiverOrgNRDesc.Text = "Org.Nr";
            this.txtReceiverOrgNRDesc.Top = 1.795339F;
            this.txtReceiverOrgNRDesc.Width = 1.01F;
            // 
            // txtReceiverTreaterHERIDDesc
            // 
            this.txtReceiverTreaterHERIDDesc.Height = 0.1875656F;
            this.txtReceiverTreaterHERIDDesc.Left = 0.05221257F;
            this.txtReceiverTreaterHERIDDesc.Name = "txtReceiverTreaterHERIDDesc";
            this.txtReceiverTreaterHERIDDesc.Text = "Treater.HER-ID";
            this.txtReceiverTreaterHERIDDesc.Top = 2.170339F;
            this.txtReceiverTreaterHERIDDesc.Width = 1.01F;
            // 
            // txtReceiverTreaterNameDesc
            // 
            this.txtReceiverTreaterNameDesc.Height = 0.1875656F;
            this.txtReceiverTreaterNameDesc.Left = 0.04121257F;
            this.txtReceiverTreaterNameDesc.Name = "txtReceiverTreaterNameDesc";
            this.txtReceiverTreaterNameDesc.Text = "Treater.Name";
            this.txtReceiverTreaterNameDesc.Top = 1.983339F;
            this.txtReceiverTreaterNameDesc.Width = 1.01F;
            // 
            // txtReceiverOrgNameDesc
            // 
            this.txtReceiverOrgNameDesc.Height = 0.1875656F;
            this.txtReceiverOrgNameDesc.Left = 0.04121257F;
            this.txtReceiverOrgNameDesc.Name = "txtReceiverOrgNameDesc";
            this.txtReceiverOrgNameDesc.Text = "Org.Name";
            this.txtReceiverOrgNameDesc.Top = 1.608339F;
            this.txtReceiverOrgNameDesc.Width = 1.01F;
            // 
            // txtDetailHeader
            // 
            this.txtDetailHeader.Height = 0.1875656F;
            this.txtDetailHeader.Left = 0.03021271F;
            this.txtDetailHeader.Name = "txtDetailHeader";
            this.txtDetailHeader.Style = "font-size: 9.75pt; font-weight: bold; ddo-char-set: 0";
            this.txtDetailHeader.Text = null;
            this.txtDetailHeader.Top = 3.227F;
            this.txtDetailHeader.Width = 6.498787F;
            // 
            // txtDetailMainContent
            // 
            this.txtDetailMainContent.Height = 0.1875656F;
            this.txtDetailMainContent.Left = 0.03021271F;
            this.txtDetailMainContent.Name = "txtDetailMainContent";
            this.txtDetailMainContent.Text = null;
            this.txtDetailMainContent.Top = 3.466F;
            this.txtDetailMainContent.Width = 6.497788F;
            // 
            // txtDialogueTypeHeader
            // 
            this.txtDialogueTypeHeader.Height = 0.1979167F;
            this.txtDialogueTypeHeader.Left = 0.04121289F;
            this.txtDialogueTypeHeader.Name = "txtDialogueTypeHeader";
            this.txtDialogueTypeHeader.Style = "font-size: 8.25pt; font-weight: bold; ddo-char-set: 0";
            this.txtDialogueTypeHeader.Text = "Dialogue type";
            this.txtDialogueTypeHeader.Top = 2.677F;
            this.txtDialogueTypeHeader.Width = 1.01F;
            // 
            // txtDialogueType
            // 
            this.txtDialogueType.Height = 0.1979167F;
            this.txtDialogueType.Left = 1.051213F;
            this.txtDialogueType.Name = "txtDialogueType";
            this.txtDialogueType.Style = "font-size: 8.25pt; font-weight: normal; ddo-char-set: 0";
            this.txtDialogueType.Text = null;
            this.txtDialogueType.Top = 2.677F;
            this.txtDialogueType.Width = 2.385F;
            // 
            // txtMessageDateHeader
            // 
            this.txtMessageDateHeader.Height = 0.1979167F;
            this.txtMessageDateHeader.Left = 3.593212F;
            this.txtMessageDateHeader.Name = "txtMessageDateHeader";
            this.txtMessageDateHeader.Style = "font-family: Arial; font-size: 8.25pt; font-weight: bold; ddo-char-set: 0";
            this.txtMessageDateHeader.Text = "Message date";
            this.txtMessageDateHeader.Top = 2.677F;
            this.txtMessageDateHeader.Width = 1.01F;
            // 
            // txtMessageDate
            // 
            this.txtMessageDate.Height = 0.1979167F;
            this.txtMessageDate.Left = 4.603216F;
            this.txtMessageDate.Name = "txtMessageDate";
            this.txtMessageDate.Style = "font-size: 8.25pt; font-weight: normal; ddo-char-set: 0";
            this.txtMessageDate.Text = null;
            this.txtMessageDate.Top = 2.677F;
            this.txtMessageDate.Width = 1.924784F;
            // 
            // txtDialolgueTypeDesc
            // 
            this.txtDialolgueTypeDesc.Height = 0.1979167F;
            this.txtDialolgueTypeDesc.Left = 0.03021271F;
            this.txtDialolgueTypeDesc.Name = "txtDialolgueTypeDesc";
            this.txtDialolgueTypeDesc.Style = "font-size: 8.25pt; font-weight: normal; ddo-char-set: 0";
            this.txtDialolgueTypeDesc.Text = null;
            this.txtDialolgueTypeDesc.Top = 2.937F;
            this.txtDialolgueTypeDesc.Width = 3.395F;
            // 
            // reportFooter1
            // 
            this.reportFooter1.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.txtPagedec,
            this.txtPage});
            this.reportFooter1.Height = 0.25F;
            this.reportFooter1.Name = "reportFooter1";
            this.reportFooter1.Format += new System.EventHandler(this.reportFooter1_Format);
            // 
            // textBox1
            // 
            this.textBox1.DataField = "=(MessageType ==\"DIALOGUE_RESPONSE\")?TemaKodetDN:TypeForespDN;";
            this.textBox1.Height = 0.1979167F;
            this.textBox1.Left = 0F;
            this.textBox1.Name = "textBox1";
            this.textBox1.Style = "font-size: 8.25pt; font-weight: normal; ddo-char-set: 0";
            this.textBox1.Text = null;
            this.textBox1.Top = 0.417F;
            this.textBox1.Width = 3.425F;
            // 
            // txtPagedec
            // 
            this.txtPagedec.Height = 0.1979167F;
            this.txtPagedec.Left = 5.511F;
            this.txtPagedec.Name = "txtPagedec";
            this.txtPagedec.Style = "font-family: Arial; font-size: 8.25pt; font-weight: bold; ddo-char-set: 0";
            this.txtPagedec.Text = "Page";
            this.txtPagedec.Top = 0.03F;
            this.txtPagedec.Width = 0.385F;
            // 
            // txtPage
            // 
            this.txtPage.Height = 0.1979167F;
            this.txtPage.Left = 5.896F;
            this.txtPage.Name = "txtPage";
            this.txtPage.Style = "font-size: 8.25pt; font-weight: normal; ddo-char-set: 0";
            this.txtPage.Text = null;
            this.txtPage.Top = 0.03F;
            this.txtPage.Width = 0.6429992F;
            // 
            // rpt_Dialogue
            // 
            this.MasterReport = false;
            this.PageSettings.PaperHeight = 11F;
            this.PageSettings.PaperWidth = 8.5F;
            this.PrintWidth = 6.977001F;
            this.Sections.Add(this.reportHeader1);
            this.Sections.Add(this.detail);
            this.Sections.Add(this.reportFooter1);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
            this.ReportStart += new System.EventHandler(this.rpt_Dialogue_ReportStart);
            ((System.ComponentModel.ISupportInitialize)(this.txtHistoryHeaderDesc)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtHistoryMainContent)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDialogueTypeHistoryHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDialogueTypeHistory)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMessageDateHistoryHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMessageDateHistory)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFromHistory)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFromHistoryDesc)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSenderOrgName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSenderOrgNr)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSenderTreaterName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientAddress)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientAddress2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSenderTreaterHERID)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtOrgNameDesc)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientEMail)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverHeading)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtKopiHeading)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverOrgName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverOrgNr)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverTreaterName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtK1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtK2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtK3)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverTreaterHERID)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtK4)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientSSN)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSenderHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPatientHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtOrgIDDesc)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTreaterNameDesc)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtTreaterHERIDDesc)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverOrgNRDesc)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverTreaterHERIDDesc)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverTreaterNameDesc)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtReceiverOrgNameDesc)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDetailHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDetailMainContent)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDialogueTypeHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDialogueType)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMessageDateHeader)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMessageDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDialolgueTypeDesc)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.textBox1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPagedec)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPage)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();
        }
    }
}
