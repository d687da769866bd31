using System;
using System.ComponentModel;
using DataDynamics.ActiveReports;
using DataDynamics.ActiveReports.Document;

namespace OPUS.UI.General.Reports
{
    public partial class rptArchiveList : DataDynamics.ActiveReports.ActiveReport
    {
        /// <summary>
        /// Builds the archive list layout. Every column header and its data box starts hidden, so
        /// the caller decides per report which columns to show by setting Visible.
        /// </summary>
        public rptArchiveList()
        {
            // This must run before anything touches the controls, because it creates every
            // section, label and text box that the fields below refer to.
            InitializeComponent();
        }

        #region Active Reports local DB - managed code

        /// <summary>
        /// Each column is a header label in pageHeader at Top 1 plus a text box in detail at Top 0.
        /// Both share the same Left value, in whole inches from 0 to 55, and both are 1 inch wide.
        /// Keep the two Left values equal, or headers and values drift apart. A new column should
        /// take the next free inch, for example 56. PrintWidth (56.6) must then grow too, since it
        /// already spans every column and is far wider than the 11-inch paper. detail.BeforePrint
        /// is subscribed here, so this class must define detail_BeforePrint. Each text box reads
        /// the record field named in its DataField. That field name is what must exist in the data
        /// source, not the control name: txtGuardianName reads GuardianName1, and txtQueueCategory
        /// reads QueueName. Sections are added in print order: page header, group header, detail,
        /// group footer, page footer. groupHeader1 has height 0, so it prints nothing and only
        /// pairs with groupFooter1.
        /// </summary>
        private void InitializeComponent()
        {
            System.Resources.ResourceManager resources = new System.Resources.ResourceManager(typeof(rptArchiveList));
            this.pageHeader = new DataDynamics.ActiveReports.PageHeader();
            this.header = new DataDynamics.ActiveReports.Label();
            this.headerPrintedDate = new DataDynamics.ActiveReports.Label();
            this.headerResponsibleEmployee = new DataDynamics.ActiveReports.Label();
            this.lblEmployeeNo = new DataDynamics.ActiveReports.Label();
            this.lblCustomerNo = new DataDynamics.ActiveReports.Label();
            this.lblLastName = new DataDynamics.ActiveReports.Label();
            this.lblFirstName = new DataDynamics.ActiveReports.Label();
            this.lblPersonalNo = new DataDynamics.ActiveReports.Label();
            this.lblWork = new DataDynamics.ActiveReports.Label();
            this.lblHome = new DataDynamics.ActiveReports.Label();
            this.lblBookingDate = new DataDynamics.ActiveReports.Label();
            this.lblBookingEmployee = new DataDynamics.ActiveReports.Label();
            this.lblRecallEmployeeNo = new DataDynamics.ActiveReports.Label();
            this.lblRecallBusinessName = new DataDynamics.ActiveReports.Label();
            this.lblNextRecall = new DataDynamics.ActiveReports.Label();
            this.lblRecallInterval = new DataDynamics.ActiveReports.Label();
            this.lblBookingDuration = new DataDynamics.ActiveReports.Label();
            this.lblSchedulerText = new DataDynamics.ActiveReports.Label();
            this.lblRecallTag = new DataDynamics.ActiveReports.Label();
            this.lblNotes = new DataDynamics.ActiveReports.Label();
            this.lblEmail = new DataDynamics.ActiveReports.Label();
            this.lblAddress1 = new DataDynamics.ActiveReports.Label();
            this.lblCity = new DataDynamics.ActiveReports.Label();
            this.lblPostalCode = new DataDynamics.ActiveReports.Label();
            this.lblProfession = new DataDynamics.ActiveReports.Label();
            this.lblSchool = new DataDynamics.ActiveReports.Label();
            this.lblShowHealthgroup = new DataDynamics.ActiveReports.Label();
            this.lblGuardianName1 = new DataDynamics.ActiveReports.Label();
            this.lblExaminationDate = new DataDynamics.ActiveReports.Label();
            this.lblBWDate = new DataDynamics.ActiveReports.Label();
            this.lblRejected = new DataDynamics.ActiveReports.Label();
            this.lblAbsent = new DataDynamics.ActiveReports.Label();
            this.lblExamined = new DataDynamics.ActiveReports.Label();
            this.lblCompleted = new DataDynamics.ActiveReports.Label();
            this.lblOI = new DataDynamics.ActiveReports.Label();
            this.lblCPITN = new DataDynamics.ActiveReports.Label();
            this.lblST = new DataDynamics.ActiveReports.Label();
            this.lblDT = new DataDynamics.ActiveReports.Label();
            this.lblMT = new DataDynamics.ActiveReports.Label();
            this.lblFT = new DataDynamics.ActiveReports.Label();
            this.lblDMFT = new DataDynamics.ActiveReports.Label();
            this.lblDMFST = new DataDynamics.ActiveReports.Label();
            this.lblRisk = new DataDynamics.ActiveReports.Label();
            this.lblLastCariesRisk = new DataDynamics.ActiveReports.Label();
            this.lblLastParodontitisRisk = new DataDynamics.ActiveReports.Label();
            this.lblLastTechnicalRisk = new DataDynamics.ActiveReports.Label();
            this.lblLastGeneralRisk = new DataDynamics.ActiveReports.Label();
            this.lblLastSubscriptionRisk = new DataDynamics.ActiveReports.Label();
            this.lblCompanyName = new DataDynamics.ActiveReports.Label();
            this.lblMobile = new DataDynamics.ActiveReports.Label();
            this.headerPeriod = new DataDynamics.ActiveReports.Label();
            this.lblBirthDate = new DataDynamics.ActiveReports.Label();
            this.lblDisplayedPersonalNo = new DataDynamics.ActiveReports.Label();
            this.lblHomeName = new DataDynamics.ActiveReports.Label();
            this.lblSectionName = new DataDynamics.ActiveReports.Label();
            this.lblConnectedCounty = new DataDynamics.ActiveReports.Label();
            this.detail = new DataDynamics.ActiveReports.Detail();
            this.txtEmployeeNo = new DataDynamics.ActiveReports.TextBox();
            this.txtCustomerNo = new DataDynamics.ActiveReports.TextBox();
            this.txtLastName = new DataDynamics.ActiveReports.TextBox();
            this.txtFirstName = new DataDynamics.ActiveReports.TextBox();
            this.txtPersonalNo = new DataDynamics.ActiveReports.TextBox();
            this.txtWork = new DataDynamics.ActiveReports.TextBox();
            this.txtHome = new DataDynamics.ActiveReports.TextBox();
            this.txtBookingDate = new DataDynamics.ActiveReports.TextBox();
            this.txtBookingEmployee = new DataDynamics.ActiveReports.TextBox();
            this.txtRecallEmployeeNo = new DataDynamics.ActiveReports.TextBox();
            this.txtRecallBusinessName = new DataDynamics.ActiveReports.TextBox();
            this.txtNextRecall = new DataDynamics.ActiveReports.TextBox();
            this.txtRecallInterval = new DataDynamics.ActiveReports.TextBox();
            this.txtBookingDuration = new DataDynamics.ActiveReports.TextBox();
            this.txtSchedulerText = new DataDynamics.ActiveReports.TextBox();
            this.txtRecallTag = new DataDynamics.ActiveReports.TextBox();
            this.txtNotes = new DataDynamics.ActiveReports.TextBox();
            this.txtEmail = new DataDynamics.ActiveReports.TextBox();
            this.txtAddress1 = new DataDynamics.ActiveReports.TextBox();
            this.txtCity = new DataDynamics.ActiveReports.TextBox();
            this.txtPostalCode = new DataDynamics.ActiveReports.TextBox();
            this.txtProfession = new DataDynamics.ActiveReports.TextBox();
            this.txtSchool = new DataDynamics.ActiveReports.TextBox();
            this.txtShowHealthgroup = new DataDynamics.ActiveReports.TextBox();
            this.txtGuardianName = new DataDynamics.ActiveReports.TextBox();
            this.txtExaminationDate = new DataDynamics.ActiveReports.TextBox();
            this.txtBWDate = new DataDynamics.ActiveReports.TextBox();
            this.txtRejected = new DataDynamics.ActiveReports.TextBox();
            this.txtAbsent = new DataDynamics.ActiveReports.TextBox();
            this.txtExamined = new DataDynamics.ActiveReports.TextBox();
            this.txtCompleted = new DataDynamics.ActiveReports.TextBox();
            this.txtOI = new DataDynamics.ActiveReports.TextBox();
            this.txtCPITN = new DataDynamics.ActiveReports.TextBox();
            this.txtST = new DataDynamics.ActiveReports.TextBox();
            this.txtDT = new DataDynamics.ActiveReports.TextBox();
            this.txtMT = new DataDynamics.ActiveReports.TextBox();
            this.txtFT = new DataDynamics.ActiveReports.TextBox();
            this.txtDMFT = new DataDynamics.ActiveReports.TextBox();
            this.txtDMFST = new DataDynamics.ActiveReports.TextBox();
            this.txtRisk = new DataDynamics.ActiveReports.TextBox();
            this.txtLastCariesRisk = new DataDynamics.ActiveReports.TextBox();
            this.txtLastParodontitisRisk = new DataDynamics.ActiveReports.TextBox();
            this.txtLastTechnicalRisk = new DataDynamics.ActiveReports.TextBox();
            this.txtLastGeneralRisk = new DataDynamics.ActiveReports.TextBox();
            this.txtLastSubscriptionRisk = new DataDynamics.ActiveReports.TextBox();
            this.txtCompanyName = new DataDynamics.ActiveReports.TextBox();
            this.txtMobile = new DataDynamics.ActiveReports.TextBox();
            this.txtBirthDate = new DataDynamics.ActiveReports.TextBox();
            this.txtDisplayedPersonalNo = new DataDynamics.ActiveReports.TextBox();
            this.txtHomeName = new DataDynamics.ActiveReports.TextBox();
            this.txtSectionName = new DataDynamics.ActiveReports.TextBox();
            this.txtConnectedCounty = new DataDynamics.ActiveReports.TextBox();
            this.pageFooter = new DataDynamics.ActiveReports.PageFooter();
            this.groupHeader1 = new DataDynamics.ActiveReports.GroupHeader();
            this.groupFooter1 = new DataDynamics.ActiveReports.GroupFooter();
            this.headerSummaryNoOf = new DataDynamics.ActiveReports.Label();
            this.headerTotalPatients = new DataDynamics.ActiveReports.Label();
            this.headerTotalRev = new DataDynamics.ActiveReports.Label();
            this.lblGuardianName2 = new DataDynamics.ActiveReports.Label();
            this.txtGuardianName2 = new DataDynamics.ActiveReports.TextBox();
            this.lblLevel = new DataDynamics.ActiveReports.Label();
            this.txtLevel = new DataDynamics.ActiveReports.TextBox();
            this.lblQueueCategory = new DataDynamics.ActiveReports.Label();
            this.txtQueueCategory = new DataDynamics.ActiveReports.TextBox();
            this.txtSTBPatientGroup_ID = new DataDynamics.ActiveReports.TextBox();
            this.lblSTBPatientGroup_ID = new DataDynamics.ActiveReports.Label();
            ((System.ComponentModel.ISupportInitialize)(this.header)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.headerPrintedDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.headerResponsibleEmployee)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEmployeeNo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCustomerNo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblLastName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblFirstName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPersonalNo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblWork)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblHome)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblBookingDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblBookingEmployee)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblRecallEmployeeNo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblRecallBusinessName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblNextRecall)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblRecallInterval)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblBookingDuration)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSchedulerText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblRecallTag)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblNotes)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEmail)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblAddress1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCity)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPostalCode)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblProfession)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSchool)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblShowHealthgroup)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblGuardianName1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblExaminationDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblBWDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblRejected)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblAbsent)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblExamined)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCompleted)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOI)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCPITN)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblST)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDT)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblMT)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblFT)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDMFT)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDMFST)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblRisk)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblLastCariesRisk)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblLastParodontitisRisk)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblLastTechnicalRisk)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblLastGeneralRisk)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblLastSubscriptionRisk)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCompanyName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblMobile)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.headerPeriod)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblBirthDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDisplayedPersonalNo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblHomeName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSectionName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblConnectedCounty)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtEmployeeNo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCustomerNo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtLastName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFirstName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPersonalNo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtWork)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtHome)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtBookingDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtBookingEmployee)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRecallEmployeeNo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRecallBusinessName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtNextRecall)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRecallInterval)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtBookingDuration)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSchedulerText)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRecallTag)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtNotes)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtEmail)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtAddress1)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCity)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPostalCode)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtProfession)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSchool)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtShowHealthgroup)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtGuardianName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtExaminationDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtBWDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRejected)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtAbsent)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtExamined)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCompleted)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtOI)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCPITN)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtST)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDT)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMT)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFT)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDMFT)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDMFST)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRisk)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtLastCariesRisk)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtLastParodontitisRisk)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtLastTechnicalRisk)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtLastGeneralRisk)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtLastSubscriptionRisk)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMobile)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtBirthDate)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDisplayedPersonalNo)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtHomeName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSectionName)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtConnectedCounty)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.headerSummaryNoOf)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.headerTotalPatients)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.headerTotalRev)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblGuardianName2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtGuardianName2)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblLevel)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtLevel)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblQueueCategory)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtQueueCategory)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSTBPatientGroup_ID)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSTBPatientGroup_ID)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this)).BeginInit();
            // 
            // pageHeader
            // 
            this.pageHeader.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.header,
            this.headerPrintedDate,
            this.headerResponsibleEmployee,
            this.lblEmployeeNo,
            this.lblCustomerNo,
            this.lblLastName,
            this.lblFirstName,
            this.lblPersonalNo,
            this.lblWork,
            this.lblHome,
            this.lblBookingDate,
            this.lblBookingEmployee,
            this.lblRecallEmployeeNo,
            this.lblRecallBusinessName,
            this.lblNextRecall,
            this.lblRecallInterval,
            this.lblBookingDuration,
            this.lblSchedulerText,
            this.lblRecallTag,
            this.lblNotes,
            this.lblEmail,
            this.lblAddress1,
            this.lblCity,
            this.lblPostalCode,
            this.lblProfession,
            this.lblSchool,
            this.lblShowHealthgroup,
            this.lblGuardianName1,
            this.lblExaminationDate,
            this.lblBWDate,
            this.lblRejected,
            this.lblAbsent,
            this.lblExamined,
            this.lblCompleted,
            this.lblOI,
            this.lblCPITN,
            this.lblST,
            this.lblDT,
            this.lblMT,
            this.lblFT,
            this.lblDMFT,
            this.lblDMFST,
            this.lblRisk,
            this.lblLastCariesRisk,
            this.lblLastParodontitisRisk,
            this.lblLastTechnicalRisk,
            this.lblLastGeneralRisk,
            this.lblLastSubscriptionRisk,
            this.lblCompanyName,
            this.lblMobile,
            this.headerPeriod,
            this.lblBirthDate,
            this.lblDisplayedPersonalNo,
            this.lblHomeName,
            this.lblSectionName,
            this.lblConnectedCounty,
            this.lblGuardianName2,
            this.lblLevel,
            this.lblQueueCategory,
            this.lblSTBPatientGroup_ID});
            this.pageHeader.Height = 1.200167F;
            this.pageHeader.Name = "pageHeader";
            // 
            // header
            // 
            this.header.Height = 0.2F;
            this.header.HyperLink = null;
            this.header.Left = 0F;
            this.header.Name = "header";
            this.header.Style = "font-weight: bold";
            this.header.Text = "ArchiveList";
            this.header.Top = 0F;
            this.header.Width = 2.51F;
            // 
            // headerPrintedDate
            // 
            this.headerPrintedDate.Height = 0.2F;
            this.headerPrintedDate.HyperLink = null;
            this.headerPrintedDate.Left = 0F;
            this.headerPrintedDate.Name = "headerPrintedDate";
            this.headerPrintedDate.Style = OPUS.UI.General.Properties.Resources.ResText_GeneralParentNode_ToolTip;
            this.headerPrintedDate.Text = "Printed date";
            this.headerPrintedDate.Top = 0.2F;
            this.headerPrintedDate.Width = 2.51F;
            // 
            // headerResponsibleEmployee
            // 
            this.headerResponsibleEmployee.Height = 0.2F;
            this.headerResponsibleEmployee.HyperLink = null;
            this.headerResponsibleEmployee.Left = 0F;
            this.headerResponsibleEmployee.Name = "headerResponsibleEmployee";
            this.headerResponsibleEmployee.Style = OPUS.UI.General.Properties.Resources.ResText_GeneralParentNode_ToolTip;
            this.headerResponsibleEmployee.Text = "ResponsibleEmployee";
            this.headerResponsibleEmployee.Top = 0.4F;
            this.headerResponsibleEmployee.Width = 4F;
            // 
            // lblEmployeeNo
            // 
            this.lblEmployeeNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEmployeeNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEmployeeNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEmployeeNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEmployeeNo.Height = 0.2F;
            this.lblEmployeeNo.HyperLink = null;
            this.lblEmployeeNo.Left = 0F;
            this.lblEmployeeNo.Name = "lblEmployeeNo";
            this.lblEmployeeNo.Style = "background-color: LightGrey";
            this.lblEmployeeNo.Text = "EmployeeNo";
            this.lblEmployeeNo.Top = 1F;
            this.lblEmployeeNo.Visible = false;
            this.lblEmployeeNo.Width = 1F;
            // 
            // lblCustomerNo
            // 
            this.lblCustomerNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomerNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomerNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomerNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCustomerNo.Height = 0.2F;
            this.lblCustomerNo.HyperLink = null;
            this.lblCustomerNo.Left = 1F;
            this.lblCustomerNo.Name = "lblCustomerNo";
            this.lblCustomerNo.Style = "background-color: LightGrey";
            this.lblCustomerNo.Text = "CustomerNo";
            this.lblCustomerNo.Top = 1F;
            this.lblCustomerNo.Visible = false;
            this.lblCustomerNo.Width = 1F;
            // 
            // lblLastName
            // 
            this.lblLastName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLastName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLastName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLastName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLastName.Height = 0.2F;
            this.lblLastName.HyperLink = null;
            this.lblLastName.Left = 2F;
            this.lblLastName.Name = "lblLastName";
            this.lblLastName.Style = "background-color: LightGrey";
            this.lblLastName.Text = "LastName";
            this.lblLastName.Top = 1F;
            this.lblLastName.Visible = false;
            this.lblLastName.Width = 1F;
            // 
            // lblFirstName
            // 
            this.lblFirstName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFirstName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFirstName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFirstName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFirstName.Height = 0.2F;
            this.lblFirstName.HyperLink = null;
            this.lblFirstName.Left = 3F;
            this.lblFirstName.Name = "lblFirstName";
            this.lblFirstName.Style = "background-color: LightGrey";
            this.lblFirstName.Text = "FirstName";
            this.lblFirstName.Top = 1F;
            this.lblFirstName.Visible = false;
            this.lblFirstName.Width = 1F;
            // 
            // lblPersonalNo
            // 
            this.lblPersonalNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPersonalNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPersonalNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPersonalNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPersonalNo.Height = 0.2F;
            this.lblPersonalNo.HyperLink = null;
            this.lblPersonalNo.Left = 4F;
            this.lblPersonalNo.Name = "lblPersonalNo";
            this.lblPersonalNo.Style = "background-color: LightGrey";
            this.lblPersonalNo.Text = "PersonalNo";
            this.lblPersonalNo.Top = 1F;
            this.lblPersonalNo.Visible = false;
            this.lblPersonalNo.Width = 1F;
            // 
            // lblWork
            // 
            this.lblWork.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblWork.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblWork.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblWork.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblWork.Height = 0.2F;
            this.lblWork.HyperLink = null;
            this.lblWork.Left = 5F;
            this.lblWork.Name = "lblWork";
            this.lblWork.Style = "background-color: LightGrey";
            this.lblWork.Text = "Work";
            this.lblWork.Top = 1F;
            this.lblWork.Visible = false;
            this.lblWork.Width = 1F;
            // 
            // lblHome
            // 
            this.lblHome.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblHome.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblHome.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblHome.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblHome.Height = 0.2F;
            this.lblHome.HyperLink = null;
            this.lblHome.Left = 6F;
            this.lblHome.Name = "lblHome";
            this.lblHome.Style = "background-color: LightGrey";
            this.lblHome.Text = "Home";
            this.lblHome.Top = 1F;
            this.lblHome.Visible = false;
            this.lblHome.Width = 1F;
            // 
            // lblBookingDate
            // 
            this.lblBookingDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBookingDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBookingDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBookingDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBookingDate.Height = 0.2F;
            this.lblBookingDate.HyperLink = null;
            this.lblBookingDate.Left = 7F;
            this.lblBookingDate.Name = "lblBookingDate";
            this.lblBookingDate.Style = "background-color: LightGrey";
            this.lblBookingDate.Text = "BookingDate";
            this.lblBookingDate.Top = 1F;
            this.lblBookingDate.Visible = false;
            this.lblBookingDate.Width = 1F;
            // 
            // lblBookingEmployee
            // 
            this.lblBookingEmployee.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBookingEmployee.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBookingEmployee.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBookingEmployee.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBookingEmployee.Height = 0.2F;
            this.lblBookingEmployee.HyperLink = null;
            this.lblBookingEmployee.Left = 8F;
            this.lblBookingEmployee.Name = "lblBookingEmployee";
            this.lblBookingEmployee.Style = "background-color: LightGrey";
            this.lblBookingEmployee.Text = "BookingEmployee";
            this.lblBookingEmployee.Top = 1F;
            this.lblBookingEmployee.Visible = false;
            this.lblBookingEmployee.Width = 1F;
            // 
            // lblRecallEmployeeNo
            // 
            this.lblRecallEmployeeNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRecallEmployeeNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRecallEmployeeNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRecallEmployeeNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRecallEmployeeNo.Height = 0.2F;
            this.lblRecallEmployeeNo.HyperLink = null;
            this.lblRecallEmployeeNo.Left = 9F;
            this.lblRecallEmployeeNo.Name = "lblRecallEmployeeNo";
            this.lblRecallEmployeeNo.Style = "background-color: LightGrey";
            this.lblRecallEmployeeNo.Text = "RecallEmployeeNo";
            this.lblRecallEmployeeNo.Top = 1F;
            this.lblRecallEmployeeNo.Visible = false;
            this.lblRecallEmployeeNo.Width = 1F;
            // 
            // lblRecallBusinessName
            // 
            this.lblRecallBusinessName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRecallBusinessName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRecallBusinessName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRecallBusinessName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRecallBusinessName.Height = 0.2F;
            this.lblRecallBusinessName.HyperLink = null;
            this.lblRecallBusinessName.Left = 10F;
            this.lblRecallBusinessName.Name = "lblRecallBusinessName";
            this.lblRecallBusinessName.Style = "background-color: LightGrey";
            this.lblRecallBusinessName.Text = "RecallBusinessName";
            this.lblRecallBusinessName.Top = 1F;
            this.lblRecallBusinessName.Visible = false;
            this.lblRecallBusinessName.Width = 1F;
            // 
            // lblNextRecall
            // 
            this.lblNextRecall.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblNextRecall.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblNextRecall.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblNextRecall.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblNextRecall.Height = 0.2F;
            this.lblNextRecall.HyperLink = null;
            this.lblNextRecall.Left = 11F;
            this.lblNextRecall.Name = "lblNextRecall";
            this.lblNextRecall.Style = "background-color: LightGrey";
            this.lblNextRecall.Text = "NextRecall";
            this.lblNextRecall.Top = 1F;
            this.lblNextRecall.Visible = false;
            this.lblNextRecall.Width = 1F;
            // 
            // lblRecallInterval
            // 
            this.lblRecallInterval.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRecallInterval.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRecallInterval.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRecallInterval.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRecallInterval.Height = 0.2F;
            this.lblRecallInterval.HyperLink = null;
            this.lblRecallInterval.Left = 12F;
            this.lblRecallInterval.Name = "lblRecallInterval";
            this.lblRecallInterval.Style = "background-color: LightGrey";
            this.lblRecallInterval.Text = "RecallInterval";
            this.lblRecallInterval.Top = 1F;
            this.lblRecallInterval.Visible = false;
            this.lblRecallInterval.Width = 1F;
            // 
            // lblBookingDuration
            // 
            this.lblBookingDuration.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBookingDuration.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBookingDuration.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBookingDuration.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBookingDuration.Height = 0.2F;
            this.lblBookingDuration.HyperLink = null;
            this.lblBookingDuration.Left = 13F;
            this.lblBookingDuration.Name = "lblBookingDuration";
            this.lblBookingDuration.Style = "background-color: LightGrey";
            this.lblBookingDuration.Text = "BookingDuration";
            this.lblBookingDuration.Top = 1F;
            this.lblBookingDuration.Visible = false;
            this.lblBookingDuration.Width = 1F;
            // 
            // lblSchedulerText
            // 
            this.lblSchedulerText.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSchedulerText.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSchedulerText.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSchedulerText.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSchedulerText.Height = 0.2F;
            this.lblSchedulerText.HyperLink = null;
            this.lblSchedulerText.Left = 14F;
            this.lblSchedulerText.Name = "lblSchedulerText";
            this.lblSchedulerText.Style = "background-color: LightGrey";
            this.lblSchedulerText.Text = "SchedulerText";
            this.lblSchedulerText.Top = 1F;
            this.lblSchedulerText.Visible = false;
            this.lblSchedulerText.Width = 1F;
            // 
            // lblRecallTag
            // 
            this.lblRecallTag.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRecallTag.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRecallTag.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRecallTag.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRecallTag.Height = 0.2F;
            this.lblRecallTag.HyperLink = null;
            this.lblRecallTag.Left = 15F;
            this.lblRecallTag.Name = "lblRecallTag";
            this.lblRecallTag.Style = "background-color: LightGrey";
            this.lblRecallTag.Text = "RecallTag";
            this.lblRecallTag.Top = 1F;
            this.lblRecallTag.Visible = false;
            this.lblRecallTag.Width = 1F;
            // 
            // lblNotes
            // 
            this.lblNotes.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblNotes.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblNotes.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblNotes.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblNotes.Height = 0.2F;
            this.lblNotes.HyperLink = null;
            this.lblNotes.Left = 16F;
            this.lblNotes.Name = "lblNotes";
            this.lblNotes.Style = "background-color: LightGrey";
            this.lblNotes.Text = "Notes";
            this.lblNotes.Top = 1F;
            this.lblNotes.Visible = false;
            this.lblNotes.Width = 1F;
            // 
            // lblEmail
            // 
            this.lblEmail.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEmail.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEmail.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEmail.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblEmail.Height = 0.2F;
            this.lblEmail.HyperLink = null;
            this.lblEmail.Left = 17F;
            this.lblEmail.Name = "lblEmail";
            this.lblEmail.Style = "background-color: LightGrey";
            this.lblEmail.Text = "Email";
            this.lblEmail.Top = 1F;
            this.lblEmail.Visible = false;
            this.lblEmail.Width = 1F;
            // 
            // lblAddress1
            // 
            this.lblAddress1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblAddress1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblAddress1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblAddress1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblAddress1.Height = 0.2F;
            this.lblAddress1.HyperLink = null;
            this.lblAddress1.Left = 18F;
            this.lblAddress1.Name = "lblAddress1";
            this.lblAddress1.Style = "background-color: LightGrey";
            this.lblAddress1.Text = "Address1";
            this.lblAddress1.Top = 1F;
            this.lblAddress1.Visible = false;
            this.lblAddress1.Width = 1F;
            // 
            // lblCity
            // 
            this.lblCity.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCity.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCity.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCity.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCity.Height = 0.2F;
            this.lblCity.HyperLink = null;
            this.lblCity.Left = 19F;
            this.lblCity.Name = "lblCity";
            this.lblCity.Style = "background-color: LightGrey";
            this.lblCity.Text = "City";
            this.lblCity.Top = 1F;
            this.lblCity.Visible = false;
            this.lblCity.Width = 1F;
            // 
            // lblPostalCode
            // 
            this.lblPostalCode.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPostalCode.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPostalCode.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPostalCode.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblPostalCode.Height = 0.2F;
            this.lblPostalCode.HyperLink = null;
            this.lblPostalCode.Left = 20F;
            this.lblPostalCode.Name = "lblPostalCode";
            this.lblPostalCode.Style = "background-color: LightGrey";
            this.lblPostalCode.Text = "PostalCode";
            this.lblPostalCode.Top = 1F;
            this.lblPostalCode.Visible = false;
            this.lblPostalCode.Width = 1F;
            // 
            // lblProfession
            // 
            this.lblProfession.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProfession.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProfession.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProfession.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblProfession.Height = 0.2F;
            this.lblProfession.HyperLink = null;
            this.lblProfession.Left = 21F;
            this.lblProfession.Name = "lblProfession";
            this.lblProfession.Style = "background-color: LightGrey";
            this.lblProfession.Text = "Profession";
            this.lblProfession.Top = 1F;
            this.lblProfession.Visible = false;
            this.lblProfession.Width = 1F;
            // 
            // lblSchool
            // 
            this.lblSchool.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSchool.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSchool.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSchool.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSchool.Height = 0.2F;
            this.lblSchool.HyperLink = null;
            this.lblSchool.Left = 22F;
            this.lblSchool.Name = "lblSchool";
            this.lblSchool.Style = "background-color: LightGrey";
            this.lblSchool.Text = "School";
            this.lblSchool.Top = 1F;
            this.lblSchool.Visible = false;
            this.lblSchool.Width = 1F;
            // 
            // lblShowHealthgroup
            // 
            this.lblShowHealthgroup.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblShowHealthgroup.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblShowHealthgroup.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblShowHealthgroup.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblShowHealthgroup.Height = 0.2F;
            this.lblShowHealthgroup.HyperLink = null;
            this.lblShowHealthgroup.Left = 23F;
            this.lblShowHealthgroup.Name = "lblShowHealthgroup";
            this.lblShowHealthgroup.Style = "background-color: LightGrey";
            this.lblShowHealthgroup.Text = "ShowHealthGroup";
            this.lblShowHealthgroup.Top = 1F;
            this.lblShowHealthgroup.Visible = false;
            this.lblShowHealthgroup.Width = 1F;
            // 
            // lblGuardianName1
            // 
            this.lblGuardianName1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblGuardianName1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblGuardianName1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblGuardianName1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblGuardianName1.Height = 0.2F;
            this.lblGuardianName1.HyperLink = null;
            this.lblGuardianName1.Left = 24F;
            this.lblGuardianName1.Name = "lblGuardianName1";
            this.lblGuardianName1.Style = "background-color: LightGrey";
            this.lblGuardianName1.Text = "GuardianName";
            this.lblGuardianName1.Top = 1F;
            this.lblGuardianName1.Visible = false;
            this.lblGuardianName1.Width = 1F;
            // 
            // lblExaminationDate
            // 
            this.lblExaminationDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblExaminationDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblExaminationDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblExaminationDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblExaminationDate.Height = 0.2F;
            this.lblExaminationDate.HyperLink = null;
            this.lblExaminationDate.Left = 25F;
            this.lblExaminationDate.Name = "lblExaminationDate";
            this.lblExaminationDate.Style = "background-color: LightGrey";
            this.lblExaminationDate.Text = "ExaminationDate";
            this.lblExaminationDate.Top = 1F;
            this.lblExaminationDate.Visible = false;
            this.lblExaminationDate.Width = 1F;
            // 
            // lblBWDate
            // 
            this.lblBWDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBWDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBWDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBWDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBWDate.Height = 0.2F;
            this.lblBWDate.HyperLink = null;
            this.lblBWDate.Left = 26F;
            this.lblBWDate.Name = "lblBWDate";
            this.lblBWDate.Style = "background-color: LightGrey";
            this.lblBWDate.Text = "BWDate";
            this.lblBWDate.Top = 1F;
            this.lblBWDate.Visible = false;
            this.lblBWDate.Width = 1F;
            // 
            // lblRejected
            // 
            this.lblRejected.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRejected.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRejected.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRejected.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRejected.Height = 0.2F;
            this.lblRejected.HyperLink = null;
            this.lblRejected.Left = 27F;
            this.lblRejected.Name = "lblRejected";
            this.lblRejected.Style = "background-color: LightGrey";
            this.lblRejected.Text = "Rejected";
            this.lblRejected.Top = 1F;
            this.lblRejected.Visible = false;
            this.lblRejected.Width = 1F;
            // 
            // lblAbsent
            // 
            this.lblAbsent.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblAbsent.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblAbsent.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblAbsent.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblAbsent.Height = 0.2F;
            this.lblAbsent.HyperLink = null;
            this.lblAbsent.Left = 28F;
            this.lblAbsent.Name = "lblAbsent";
            this.lblAbsent.Style = "background-color: LightGrey";
            this.lblAbsent.Text = "Absent";
            this.lblAbsent.Top = 1F;
            this.lblAbsent.Visible = false;
            this.lblAbsent.Width = 1F;
            // 
            // lblExamined
            // 
            this.lblExamined.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblExamined.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblExamined.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblExamined.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblExamined.Height = 0.2F;
            this.lblExamined.HyperLink = null;
            this.lblExamined.Left = 29F;
            this.lblExamined.Name = "lblExamined";
            this.lblExamined.Style = "background-color: LightGrey";
            this.lblExamined.Text = "Examined";
            this.lblExamined.Top = 1F;
            this.lblExamined.Visible = false;
            this.lblExamined.Width = 1F;
            // 
            // lblCompleted
            // 
            this.lblCompleted.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCompleted.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCompleted.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCompleted.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCompleted.Height = 0.2F;
            this.lblCompleted.HyperLink = null;
            this.lblCompleted.Left = 30F;
            this.lblCompleted.Name = "lblCompleted";
            this.lblCompleted.Style = "background-color: LightGrey";
            this.lblCompleted.Text = "Completed";
            this.lblCompleted.Top = 1F;
            this.lblCompleted.Visible = false;
            this.lblCompleted.Width = 1F;
            // 
            // lblOI
            // 
            this.lblOI.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblOI.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblOI.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblOI.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblOI.Height = 0.2F;
            this.lblOI.HyperLink = null;
            this.lblOI.Left = 31F;
            this.lblOI.Name = "lblOI";
            this.lblOI.Style = "background-color: LightGrey";
            this.lblOI.Text = "OI";
            this.lblOI.Top = 1F;
            this.lblOI.Visible = false;
            this.lblOI.Width = 1F;
            // 
            // lblCPITN
            // 
            this.lblCPITN.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCPITN.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCPITN.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCPITN.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCPITN.Height = 0.2F;
            this.lblCPITN.HyperLink = null;
            this.lblCPITN.Left = 32F;
            this.lblCPITN.Name = "lblCPITN";
            this.lblCPITN.Style = "background-color: LightGrey";
            this.lblCPITN.Text = "CPITN";
            this.lblCPITN.Top = 1F;
            this.lblCPITN.Visible = false;
            this.lblCPITN.Width = 1F;
            // 
            // lblST
            // 
            this.lblST.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblST.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblST.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblST.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblST.Height = 0.2F;
            this.lblST.HyperLink = null;
            this.lblST.Left = 33F;
            this.lblST.Name = "lblST";
            this.lblST.Style = "background-color: LightGrey";
            this.lblST.Text = "ST";
            this.lblST.Top = 1F;
            this.lblST.Visible = false;
            this.lblST.Width = 1F;
            // 
            // lblDT
            // 
            this.lblDT.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDT.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDT.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDT.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDT.Height = 0.2F;
            this.lblDT.HyperLink = null;
            this.lblDT.Left = 34F;
            this.lblDT.Name = "lblDT";
            this.lblDT.Style = "background-color: LightGrey";
            this.lblDT.Text = "DT";
            this.lblDT.Top = 1F;
            this.lblDT.Visible = false;
            this.lblDT.Width = 1F;
            // 
            // lblMT
            // 
            this.lblMT.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblMT.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblMT.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblMT.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblMT.Height = 0.2F;
            this.lblMT.HyperLink = null;
            this.lblMT.Left = 35F;
            this.lblMT.Name = "lblMT";
            this.lblMT.Style = "background-color: LightGrey";
            this.lblMT.Text = "MT";
            this.lblMT.Top = 1F;
            this.lblMT.Visible = false;
            this.lblMT.Width = 1F;
            // 
            // lblFT
            // 
            this.lblFT.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFT.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFT.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFT.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblFT.Height = 0.2F;
            this.lblFT.HyperLink = null;
            this.lblFT.Left = 36F;
            this.lblFT.Name = "lblFT";
            this.lblFT.Style = "background-color: LightGrey";
            this.lblFT.Text = "FT";
            this.lblFT.Top = 1F;
            this.lblFT.Visible = false;
            this.lblFT.Width = 1F;
            // 
            // lblDMFT
            // 
            this.lblDMFT.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDMFT.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDMFT.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDMFT.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDMFT.Height = 0.2F;
            this.lblDMFT.HyperLink = null;
            this.lblDMFT.Left = 37F;
            this.lblDMFT.Name = "lblDMFT";
            this.lblDMFT.Style = "background-color: LightGrey";
            this.lblDMFT.Text = "DMFT";
            this.lblDMFT.Top = 1F;
            this.lblDMFT.Visible = false;
            this.lblDMFT.Width = 1F;
            // 
            // lblDMFST
            // 
            this.lblDMFST.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDMFST.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDMFST.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDMFST.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDMFST.Height = 0.2F;
            this.lblDMFST.HyperLink = null;
            this.lblDMFST.Left = 38F;
            this.lblDMFST.Name = "lblDMFST";
            this.lblDMFST.Style = "background-color: LightGrey";
            this.lblDMFST.Text = "DMFST";
            this.lblDMFST.Top = 1F;
            this.lblDMFST.Visible = false;
            this.lblDMFST.Width = 1F;
            // 
            // lblRisk
            // 
            this.lblRisk.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRisk.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRisk.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRisk.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblRisk.Height = 0.2F;
            this.lblRisk.HyperLink = null;
            this.lblRisk.Left = 39F;
            this.lblRisk.Name = "lblRisk";
            this.lblRisk.Style = "background-color: LightGrey";
            this.lblRisk.Text = "Risk";
            this.lblRisk.Top = 1F;
            this.lblRisk.Visible = false;
            this.lblRisk.Width = 1F;
            // 
            // lblLastCariesRisk
            // 
            this.lblLastCariesRisk.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLastCariesRisk.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLastCariesRisk.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLastCariesRisk.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLastCariesRisk.Height = 0.2F;
            this.lblLastCariesRisk.HyperLink = null;
            this.lblLastCariesRisk.Left = 40F;
            this.lblLastCariesRisk.Name = "lblLastCariesRisk";
            this.lblLastCariesRisk.Style = "background-color: LightGrey";
            this.lblLastCariesRisk.Text = "LastCariesRisk";
            this.lblLastCariesRisk.Top = 1F;
            this.lblLastCariesRisk.Visible = false;
            this.lblLastCariesRisk.Width = 1F;
            // 
            // lblLastParodontitisRisk
            // 
            this.lblLastParodontitisRisk.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLastParodontitisRisk.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLastParodontitisRisk.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLastParodontitisRisk.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLastParodontitisRisk.Height = 0.2F;
            this.lblLastParodontitisRisk.HyperLink = null;
            this.lblLastParodontitisRisk.Left = 41F;
            this.lblLastParodontitisRisk.Name = "lblLastParodontitisRisk";
            this.lblLastParodontitisRisk.Style = "background-color: LightGrey";
            this.lblLastParodontitisRisk.Text = "LastParodontitisRisk";
            this.lblLastParodontitisRisk.Top = 1F;
            this.lblLastParodontitisRisk.Visible = false;
            this.lblLastParodontitisRisk.Width = 1F;
            // 
            // lblLastTechnicalRisk
            // 
            this.lblLastTechnicalRisk.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLastTechnicalRisk.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLastTechnicalRisk.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLastTechnicalRisk.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLastTechnicalRisk.Height = 0.2F;
            this.lblLastTechnicalRisk.HyperLink = null;
            this.lblLastTechnicalRisk.Left = 42F;
            this.lblLastTechnicalRisk.Name = "lblLastTechnicalRisk";
            this.lblLastTechnicalRisk.Style = "background-color: LightGrey";
            this.lblLastTechnicalRisk.Text = "LastTechnicalRisk";
            this.lblLastTechnicalRisk.Top = 1F;
            this.lblLastTechnicalRisk.Visible = false;
            this.lblLastTechnicalRisk.Width = 1F;
            // 
            // lblLastGeneralRisk
            // 
            this.lblLastGeneralRisk.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLastGeneralRisk.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLastGeneralRisk.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLastGeneralRisk.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLastGeneralRisk.Height = 0.2F;
            this.lblLastGeneralRisk.HyperLink = null;
            this.lblLastGeneralRisk.Left = 43F;
            this.lblLastGeneralRisk.Name = "lblLastGeneralRisk";
            this.lblLastGeneralRisk.Style = "background-color: LightGrey";
            this.lblLastGeneralRisk.Text = "LastGeneralRisk";
            this.lblLastGeneralRisk.Top = 1F;
            this.lblLastGeneralRisk.Visible = false;
            this.lblLastGeneralRisk.Width = 1F;
            // 
            // lblLastSubscriptionRisk
            // 
            this.lblLastSubscriptionRisk.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLastSubscriptionRisk.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLastSubscriptionRisk.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLastSubscriptionRisk.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLastSubscriptionRisk.Height = 0.2F;
            this.lblLastSubscriptionRisk.HyperLink = null;
            this.lblLastSubscriptionRisk.Left = 44F;
            this.lblLastSubscriptionRisk.Name = "lblLastSubscriptionRisk";
            this.lblLastSubscriptionRisk.Style = "background-color: LightGrey";
            this.lblLastSubscriptionRisk.Text = "LastSubscriptionRisk";
            this.lblLastSubscriptionRisk.Top = 1F;
            this.lblLastSubscriptionRisk.Visible = false;
            this.lblLastSubscriptionRisk.Width = 1F;
            // 
            // lblCompanyName
            // 
            this.lblCompanyName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCompanyName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCompanyName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCompanyName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblCompanyName.Height = 0.2F;
            this.lblCompanyName.HyperLink = null;
            this.lblCompanyName.Left = 45F;
            this.lblCompanyName.Name = "lblCompanyName";
            this.lblCompanyName.Style = "background-color: LightGrey";
            this.lblCompanyName.Text = "CompanyName";
            this.lblCompanyName.Top = 1F;
            this.lblCompanyName.Visible = false;
            this.lblCompanyName.Width = 1F;
            // 
            // lblMobile
            // 
            this.lblMobile.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblMobile.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblMobile.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblMobile.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblMobile.Height = 0.2F;
            this.lblMobile.HyperLink = null;
            this.lblMobile.Left = 46.00001F;
            this.lblMobile.Name = "lblMobile";
            this.lblMobile.Style = "background-color: LightGrey";
            this.lblMobile.Text = "Mobile";
            this.lblMobile.Top = 1F;
            this.lblMobile.Visible = false;
            this.lblMobile.Width = 1F;
            // 
            // headerPeriod
            // 
            this.headerPeriod.Height = 0.2F;
            this.headerPeriod.HyperLink = null;
            this.headerPeriod.Left = 0F;
            this.headerPeriod.Name = "headerPeriod";
            this.headerPeriod.Style = OPUS.UI.General.Properties.Resources.ResText_GeneralParentNode_ToolTip;
            this.headerPeriod.Text = "Period";
            this.headerPeriod.Top = 0.59F;
            this.headerPeriod.Width = 2.51F;
            // 
            // lblBirthDate
            // 
            this.lblBirthDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBirthDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBirthDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBirthDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblBirthDate.Height = 0.2F;
            this.lblBirthDate.HyperLink = null;
            this.lblBirthDate.Left = 47.00001F;
            this.lblBirthDate.Name = "lblBirthDate";
            this.lblBirthDate.Style = "background-color: LightGrey";
            this.lblBirthDate.Text = "BirthDate";
            this.lblBirthDate.Top = 1F;
            this.lblBirthDate.Visible = false;
            this.lblBirthDate.Width = 1F;
            // 
            // lblDisplayedPersonalNo
            // 
            this.lblDisplayedPersonalNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDisplayedPersonalNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDisplayedPersonalNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDisplayedPersonalNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblDisplayedPersonalNo.Height = 0.2F;
            this.lblDisplayedPersonalNo.HyperLink = null;
            this.lblDisplayedPersonalNo.Left = 48F;
            this.lblDisplayedPersonalNo.Name = "lblDisplayedPersonalNo";
            this.lblDisplayedPersonalNo.Style = "background-color: LightGrey";
            this.lblDisplayedPersonalNo.Text = "DisplayedPersonalNo";
            this.lblDisplayedPersonalNo.Top = 1F;
            this.lblDisplayedPersonalNo.Visible = false;
            this.lblDisplayedPersonalNo.Width = 1F;
            // 
            // lblHomeName
            // 
            this.lblHomeName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblHomeName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblHomeName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblHomeName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblHomeName.Height = 0.2F;
            this.lblHomeName.HyperLink = null;
            this.lblHomeName.Left = 49F;
            this.lblHomeName.Name = "lblHomeName";
            this.lblHomeName.Style = "background-color: LightGrey";
            this.lblHomeName.Text = "HomeName";
            this.lblHomeName.Top = 1F;
            this.lblHomeName.Visible = false;
            this.lblHomeName.Width = 1F;
            // 
            // lblSectionName
            // 
            this.lblSectionName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSectionName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSectionName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSectionName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSectionName.Height = 0.2F;
            this.lblSectionName.HyperLink = null;
            this.lblSectionName.Left = 50F;
            this.lblSectionName.Name = "lblSectionName";
            this.lblSectionName.Style = "background-color: LightGrey";
            this.lblSectionName.Text = "SectionName";
            this.lblSectionName.Top = 1F;
            this.lblSectionName.Visible = false;
            this.lblSectionName.Width = 1F;
            // 
            // lblConnectedCounty
            // 
            this.lblConnectedCounty.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblConnectedCounty.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblConnectedCounty.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblConnectedCounty.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblConnectedCounty.Height = 0.2F;
            this.lblConnectedCounty.HyperLink = null;
            this.lblConnectedCounty.Left = 51F;
            this.lblConnectedCounty.Name = "lblConnectedCounty";
            this.lblConnectedCounty.Style = "background-color: LightGrey";
            this.lblConnectedCounty.Text = "Connected County";
            this.lblConnectedCounty.Top = 1F;
            this.lblConnectedCounty.Visible = false;
            this.lblConnectedCounty.Width = 1F;
            // 
            // lblLevel
            // 
            this.lblLevel.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLevel.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLevel.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLevel.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblLevel.Height = 0.2F;
            this.lblLevel.HyperLink = null;
            this.lblLevel.Left = 53F;
            this.lblLevel.Name = "lblLevel";
            this.lblLevel.Style = "background-color: LightGrey";
            this.lblLevel.Text = "Level";
            this.lblLevel.Top = 1F;
            this.lblLevel.Visible = false;
            this.lblLevel.Width = 1F;
            // 
            // lblQueueCategory
            // 
            this.lblQueueCategory.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblQueueCategory.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblQueueCategory.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblQueueCategory.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblQueueCategory.Height = 0.2F;
            this.lblQueueCategory.HyperLink = null;
            this.lblQueueCategory.Left = 54F;
            this.lblQueueCategory.Name = "lblQueueName";
            this.lblQueueCategory.Style = "background-color: LightGrey";
            this.lblQueueCategory.Text = "QueueName";
            this.lblQueueCategory.Top = 1F;
            this.lblQueueCategory.Visible = false;
            this.lblQueueCategory.Width = 1F;
            // 
            // lblSTBPatientGroup_ID
            // 
            this.lblSTBPatientGroup_ID.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSTBPatientGroup_ID.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSTBPatientGroup_ID.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSTBPatientGroup_ID.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblSTBPatientGroup_ID.Height = 0.2F;
            this.lblSTBPatientGroup_ID.HyperLink = null;
            this.lblSTBPatientGroup_ID.Left = 55F;
            this.lblSTBPatientGroup_ID.Name = "lblSTBPatientGroup_ID";
            this.lblSTBPatientGroup_ID.Style = "background-color: LightGrey";
            this.lblSTBPatientGroup_ID.Text = "STBPatientGroup";
            this.lblSTBPatientGroup_ID.Top = 1F;
            this.lblSTBPatientGroup_ID.Visible = false;
            this.lblSTBPatientGroup_ID.Width = 1F;
            // 
            // detail
            // 
            this.detail.ColumnSpacing = 0F;
            this.detail.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.txtEmployeeNo,
            this.txtCustomerNo,
            this.txtLastName,
            this.txtFirstName,
            this.txtPersonalNo,
            this.txtWork,
            this.txtHome,
            this.txtBookingDate,
            this.txtBookingEmployee,
            this.txtRecallEmployeeNo,
            this.txtRecallBusinessName,
            this.txtNextRecall,
            this.txtRecallInterval,
            this.txtBookingDuration,
            this.txtSchedulerText,
            this.txtRecallTag,
            this.txtNotes,
            this.txtEmail,
            this.txtAddress1,
            this.txtCity,
            this.txtPostalCode,
            this.txtProfession,
            this.txtSchool,
            this.txtShowHealthgroup,
            this.txtGuardianName,
            this.txtExaminationDate,
            this.txtBWDate,
            this.txtRejected,
            this.txtAbsent,
            this.txtExamined,
            this.txtCompleted,
            this.txtOI,
            this.txtCPITN,
            this.txtST,
            this.txtDT,
            this.txtMT,
            this.txtFT,
            this.txtDMFT,
            this.txtDMFST,
            this.txtRisk,
            this.txtLastCariesRisk,
            this.txtLastParodontitisRisk,
            this.txtLastTechnicalRisk,
            this.txtLastGeneralRisk,
            this.txtLastSubscriptionRisk,
            this.txtCompanyName,
            this.txtMobile,
            this.txtBirthDate,
            this.txtDisplayedPersonalNo,
            this.txtHomeName,
            this.txtSectionName,
            this.txtConnectedCounty,
            this.txtGuardianName2,
            this.txtLevel,
            this.txtQueueCategory,
            this.txtSTBPatientGroup_ID});
            this.detail.Height = 0.21F;
            this.detail.Name = "detail";
            this.detail.BeforePrint += new System.EventHandler(this.detail_BeforePrint);
            // 
            // txtEmployeeNo
            // 
            this.txtEmployeeNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEmployeeNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEmployeeNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEmployeeNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEmployeeNo.DataField = "EmployeeNo";
            this.txtEmployeeNo.Height = 0.2F;
            this.txtEmployeeNo.HyperLink = null;
            this.txtEmployeeNo.Left = 0F;
            this.txtEmployeeNo.Name = "txtEmployeeNo";
            this.txtEmployeeNo.Text = null;
            this.txtEmployeeNo.Top = 0F;
            this.txtEmployeeNo.Visible = false;
            this.txtEmployeeNo.Width = 1F;
            // 
            // txtCustomerNo
            // 
            this.txtCustomerNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomerNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomerNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomerNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCustomerNo.DataField = "CustomerNo";
            this.txtCustomerNo.Height = 0.2F;
            this.txtCustomerNo.HyperLink = null;
            this.txtCustomerNo.Left = 1F;
            this.txtCustomerNo.Name = "txtCustomerNo";
            this.txtCustomerNo.Text = null;
            this.txtCustomerNo.Top = 0F;
            this.txtCustomerNo.Visible = false;
            this.txtCustomerNo.Width = 1F;
            // 
            // txtLastName
            // 
            this.txtLastName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLastName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLastName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLastName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLastName.DataField = "LastName";
            this.txtLastName.Height = 0.2F;
            this.txtLastName.HyperLink = null;
            this.txtLastName.Left = 2F;
            this.txtLastName.Name = "txtLastName";
            this.txtLastName.Text = null;
            this.txtLastName.Top = 0F;
            this.txtLastName.Visible = false;
            this.txtLastName.Width = 1F;
            // 
            // txtFirstName
            // 
            this.txtFirstName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFirstName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFirstName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFirstName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFirstName.DataField = "FirstName";
            this.txtFirstName.Height = 0.2F;
            this.txtFirstName.HyperLink = null;
            this.txtFirstName.Left = 3F;
            this.txtFirstName.Name = "txtFirstName";
            this.txtFirstName.Text = null;
            this.txtFirstName.Top = 0F;
            this.txtFirstName.Visible = false;
            this.txtFirstName.Width = 1F;
            // 
            // txtPersonalNo
            // 
            this.txtPersonalNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPersonalNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPersonalNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPersonalNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPersonalNo.DataField = "PersonalNo";
            this.txtPersonalNo.Height = 0.2F;
            this.txtPersonalNo.HyperLink = null;
            this.txtPersonalNo.Left = 4.000001F;
            this.txtPersonalNo.Name = "txtPersonalNo";
            this.txtPersonalNo.Text = null;
            this.txtPersonalNo.Top = 0F;
            this.txtPersonalNo.Visible = false;
            this.txtPersonalNo.Width = 1F;
            // 
            // txtWork
            // 
            this.txtWork.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtWork.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtWork.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtWork.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtWork.DataField = "Work";
            this.txtWork.Height = 0.2F;
            this.txtWork.HyperLink = null;
            this.txtWork.Left = 5.000001F;
            this.txtWork.Name = "txtWork";
            this.txtWork.Text = null;
            this.txtWork.Top = 0F;
            this.txtWork.Visible = false;
            this.txtWork.Width = 1F;
            // 
            // txtHome
            // 
            this.txtHome.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtHome.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtHome.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtHome.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtHome.DataField = "Home";
            this.txtHome.Height = 0.2F;
            this.txtHome.HyperLink = null;
            this.txtHome.Left = 6.000001F;
            this.txtHome.Name = "txtHome";
            this.txtHome.Text = null;
            this.txtHome.Top = 0F;
            this.txtHome.Visible = false;
            this.txtHome.Width = 1F;
            // 
            // txtBookingDate
            // 
            this.txtBookingDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBookingDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBookingDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBookingDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBookingDate.DataField = "BookingDate";
            this.txtBookingDate.Height = 0.2F;
            this.txtBookingDate.HyperLink = null;
            this.txtBookingDate.Left = 7.000001F;
            this.txtBookingDate.Name = "txtBookingDate";
            this.txtBookingDate.Text = null;
            this.txtBookingDate.Top = 0F;
            this.txtBookingDate.Visible = false;
            this.txtBookingDate.Width = 1F;
            // 
            // txtBookingEmployee
            // 
            this.txtBookingEmployee.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBookingEmployee.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBookingEmployee.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBookingEmployee.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBookingEmployee.DataField = "BookingEmployee";
            this.txtBookingEmployee.Height = 0.2F;
            this.txtBookingEmployee.HyperLink = null;
            this.txtBookingEmployee.Left = 8.000001F;
            this.txtBookingEmployee.Name = "txtBookingEmployee";
            this.txtBookingEmployee.Text = null;
            this.txtBookingEmployee.Top = 0F;
            this.txtBookingEmployee.Visible = false;
            this.txtBookingEmployee.Width = 1F;
            // 
            // txtRecallEmployeeNo
            // 
            this.txtRecallEmployeeNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRecallEmployeeNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRecallEmployeeNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRecallEmployeeNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRecallEmployeeNo.DataField = "RecallEmployeeNo";
            this.txtRecallEmployeeNo.Height = 0.2F;
            this.txtRecallEmployeeNo.HyperLink = null;
            this.txtRecallEmployeeNo.Left = 9F;
            this.txtRecallEmployeeNo.Name = "txtRecallEmployeeNo";
            this.txtRecallEmployeeNo.Text = null;
            this.txtRecallEmployeeNo.Top = 0F;
            this.txtRecallEmployeeNo.Visible = false;
            this.txtRecallEmployeeNo.Width = 1F;
            // 
            // txtRecallBusinessName
            // 
            this.txtRecallBusinessName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRecallBusinessName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRecallBusinessName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRecallBusinessName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRecallBusinessName.DataField = "RecallBusinessName";
            this.txtRecallBusinessName.Height = 0.2F;
            this.txtRecallBusinessName.HyperLink = null;
            this.txtRecallBusinessName.Left = 10F;
            this.txtRecallBusinessName.Name = "txtRecallBusinessName";
            this.txtRecallBusinessName.Text = null;
            this.txtRecallBusinessName.Top = 0F;
            this.txtRecallBusinessName.Visible = false;
            this.txtRecallBusinessName.Width = 1F;
            // 
            // txtNextRecall
            // 
            this.txtNextRecall.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtNextRecall.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtNextRecall.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtNextRecall.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtNextRecall.DataField = "NextRecall";
            this.txtNextRecall.Height = 0.2F;
            this.txtNextRecall.HyperLink = null;
            this.txtNextRecall.Left = 11F;
            this.txtNextRecall.MultiLine = false;
            this.txtNextRecall.Name = "txtNextRecall";
            this.txtNextRecall.Text = null;
            this.txtNextRecall.Top = 0F;
            this.txtNextRecall.Visible = false;
            this.txtNextRecall.Width = 1F;
            // 
            // txtRecallInterval
            // 
            this.txtRecallInterval.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRecallInterval.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRecallInterval.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRecallInterval.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRecallInterval.DataField = "RecallInterval";
            this.txtRecallInterval.Height = 0.2F;
            this.txtRecallInterval.HyperLink = null;
            this.txtRecallInterval.Left = 12F;
            this.txtRecallInterval.Name = "txtRecallInterval";
            this.txtRecallInterval.Text = null;
            this.txtRecallInterval.Top = 0F;
            this.txtRecallInterval.Visible = false;
            this.txtRecallInterval.Width = 1F;
            // 
            // txtBookingDuration
            // 
            this.txtBookingDuration.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBookingDuration.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBookingDuration.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBookingDuration.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBookingDuration.DataField = "BookingDuration";
            this.txtBookingDuration.Height = 0.2F;
            this.txtBookingDuration.HyperLink = null;
            this.txtBookingDuration.Left = 13F;
            this.txtBookingDuration.Name = "txtBookingDuration";
            this.txtBookingDuration.Text = null;
            this.txtBookingDuration.Top = 0F;
            this.txtBookingDuration.Visible = false;
            this.txtBookingDuration.Width = 1F;
            // 
            // txtSchedulerText
            // 
            this.txtSchedulerText.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSchedulerText.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSchedulerText.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSchedulerText.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSchedulerText.DataField = "SchedulerText";
            this.txtSchedulerText.Height = 0.2F;
            this.txtSchedulerText.HyperLink = null;
            this.txtSchedulerText.Left = 14F;
            this.txtSchedulerText.Name = "txtSchedulerText";
            this.txtSchedulerText.Text = null;
            this.txtSchedulerText.Top = 0F;
            this.txtSchedulerText.Visible = false;
            this.txtSchedulerText.Width = 1F;
            // 
            // txtRecallTag
            // 
            this.txtRecallTag.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRecallTag.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRecallTag.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRecallTag.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRecallTag.DataField = "RecallTag";
            this.txtRecallTag.Height = 0.2F;
            this.txtRecallTag.HyperLink = null;
            this.txtRecallTag.Left = 15F;
            this.txtRecallTag.Name = "txtRecallTag";
            this.txtRecallTag.Text = null;
            this.txtRecallTag.Top = 0F;
            this.txtRecallTag.Visible = false;
            this.txtRecallTag.Width = 1F;
            // 
            // txtNotes
            // 
            this.txtNotes.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtNotes.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtNotes.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtNotes.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtNotes.DataField = "Notes";
            this.txtNotes.Height = 0.2F;
            this.txtNotes.HyperLink = null;
            this.txtNotes.Left = 16F;
            this.txtNotes.Name = "txtNotes";
            this.txtNotes.Text = null;
            this.txtNotes.Top = 0F;
            this.txtNotes.Visible = false;
            this.txtNotes.Width = 1F;
            // 
            // txtEmail
            // 
            this.txtEmail.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEmail.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEmail.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEmail.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtEmail.DataField = "Email";
            this.txtEmail.Height = 0.2F;
            this.txtEmail.HyperLink = null;
            this.txtEmail.Left = 17F;
            this.txtEmail.Name = "txtEmail";
            this.txtEmail.Text = null;
            this.txtEmail.Top = 0F;
            this.txtEmail.Visible = false;
            this.txtEmail.Width = 1F;
            // 
            // txtAddress1
            // 
            this.txtAddress1.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtAddress1.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtAddress1.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtAddress1.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtAddress1.DataField = "Address1";
            this.txtAddress1.Height = 0.2F;
            this.txtAddress1.HyperLink = null;
            this.txtAddress1.Left = 18F;
            this.txtAddress1.Name = "txtAddress1";
            this.txtAddress1.Text = null;
            this.txtAddress1.Top = 0F;
            this.txtAddress1.Visible = false;
            this.txtAddress1.Width = 1F;
            // 
            // txtCity
            // 
            this.txtCity.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCity.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCity.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCity.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCity.DataField = "City";
            this.txtCity.Height = 0.2F;
            this.txtCity.HyperLink = null;
            this.txtCity.Left = 19F;
            this.txtCity.Name = "txtCity";
            this.txtCity.Text = null;
            this.txtCity.Top = 0F;
            this.txtCity.Visible = false;
            this.txtCity.Width = 1F;
            // 
            // txtPostalCode
            // 
            this.txtPostalCode.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPostalCode.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPostalCode.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPostalCode.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtPostalCode.DataField = "PostalCode";
            this.txtPostalCode.Height = 0.2F;
            this.txtPostalCode.HyperLink = null;
            this.txtPostalCode.Left = 20F;
            this.txtPostalCode.Name = "txtPostalCode";
            this.txtPostalCode.Text = null;
            this.txtPostalCode.Top = 0F;
            this.txtPostalCode.Visible = false;
            this.txtPostalCode.Width = 1F;
            // 
            // txtProfession
            // 
            this.txtProfession.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProfession.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProfession.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProfession.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtProfession.DataField = "Profession";
            this.txtProfession.Height = 0.2F;
            this.txtProfession.HyperLink = null;
            this.txtProfession.Left = 21F;
            this.txtProfession.Name = "txtProfession";
            this.txtProfession.Text = null;
            this.txtProfession.Top = 0F;
            this.txtProfession.Visible = false;
            this.txtProfession.Width = 1F;
            // 
            // txtSchool
            // 
            this.txtSchool.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSchool.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSchool.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSchool.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSchool.DataField = "School";
            this.txtSchool.Height = 0.2F;
            this.txtSchool.HyperLink = null;
            this.txtSchool.Left = 22F;
            this.txtSchool.Name = "txtSchool";
            this.txtSchool.Text = null;
            this.txtSchool.Top = 0F;
            this.txtSchool.Visible = false;
            this.txtSchool.Width = 1F;
            // 
            // txtShowHealthgroup
            // 
            this.txtShowHealthgroup.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtShowHealthgroup.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtShowHealthgroup.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtShowHealthgroup.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtShowHealthgroup.DataField = "ShowHealthgroup";
            this.txtShowHealthgroup.Height = 0.2F;
            this.txtShowHealthgroup.HyperLink = null;
            this.txtShowHealthgroup.Left = 23F;
            this.txtShowHealthgroup.Name = "txtShowHealthgroup";
            this.txtShowHealthgroup.Text = null;
            this.txtShowHealthgroup.Top = 0F;
            this.txtShowHealthgroup.Visible = false;
            this.txtShowHealthgroup.Width = 1F;
            // 
            // txtGuardianName
            // 
            this.txtGuardianName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtGuardianName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtGuardianName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtGuardianName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtGuardianName.DataField = "GuardianName1";
            this.txtGuardianName.Height = 0.2F;
            this.txtGuardianName.HyperLink = null;
            this.txtGuardianName.Left = 24F;
            this.txtGuardianName.Name = "txtGuardianName";
            this.txtGuardianName.Text = null;
            this.txtGuardianName.Top = 0F;
            this.txtGuardianName.Visible = false;
            this.txtGuardianName.Width = 1F;
            // 
            // txtExaminationDate
            // 
            this.txtExaminationDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtExaminationDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtExaminationDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtExaminationDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtExaminationDate.DataField = "ExaminationDate";
            this.txtExaminationDate.Height = 0.2F;
            this.txtExaminationDate.HyperLink = null;
            this.txtExaminationDate.Left = 25F;
            this.txtExaminationDate.MultiLine = false;
            this.txtExaminationDate.Name = "txtExaminationDate";
            this.txtExaminationDate.Style = "white-space: nowrap";
            this.txtExaminationDate.Text = null;
            this.txtExaminationDate.Top = 0F;
            this.txtExaminationDate.Visible = false;
            this.txtExaminationDate.Width = 1F;
            // 
            // txtBWDate
            // 
            this.txtBWDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBWDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBWDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBWDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBWDate.DataField = "BWDate";
            this.txtBWDate.Height = 0.2F;
            this.txtBWDate.HyperLink = null;
            this.txtBWDate.Left = 26F;
            this.txtBWDate.MultiLine = false;
            this.txtBWDate.Name = "txtBWDate";
            this.txtBWDate.Style = "white-space: nowrap";
            this.txtBWDate.Text = null;
            this.txtBWDate.Top = 0F;
            this.txtBWDate.Visible = false;
            this.txtBWDate.Width = 1F;
            // 
            // txtRejected
            // 
            this.txtRejected.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRejected.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRejected.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRejected.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRejected.DataField = "Rejected";
            this.txtRejected.Height = 0.2F;
            this.txtRejected.HyperLink = null;
            this.txtRejected.Left = 27F;
            this.txtRejected.Name = "txtRejected";
            this.txtRejected.Text = null;
            this.txtRejected.Top = 0F;
            this.txtRejected.Visible = false;
            this.txtRejected.Width = 1F;
            // 
            // txtAbsent
            // 
            this.txtAbsent.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtAbsent.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtAbsent.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtAbsent.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtAbsent.DataField = "Absent";
            this.txtAbsent.Height = 0.2F;
            this.txtAbsent.HyperLink = null;
            this.txtAbsent.Left = 28F;
            this.txtAbsent.Name = "txtAbsent";
            this.txtAbsent.Text = null;
            this.txtAbsent.Top = 0F;
            this.txtAbsent.Visible = false;
            this.txtAbsent.Width = 1F;
            // 
            // txtExamined
            // 
            this.txtExamined.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtExamined.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtExamined.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtExamined.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtExamined.DataField = "Examined";
            this.txtExamined.Height = 0.2F;
            this.txtExamined.HyperLink = null;
            this.txtExamined.Left = 29F;
            this.txtExamined.Name = "txtExamined";
            this.txtExamined.Text = null;
            this.txtExamined.Top = 0F;
            this.txtExamined.Visible = false;
            this.txtExamined.Width = 1F;
            // 
            // txtCompleted
            // 
            this.txtCompleted.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCompleted.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCompleted.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCompleted.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCompleted.DataField = "Completed";
            this.txtCompleted.Height = 0.2F;
            this.txtCompleted.HyperLink = null;
            this.txtCompleted.Left = 30F;
            this.txtCompleted.Name = "txtCompleted";
            this.txtCompleted.Text = null;
            this.txtCompleted.Top = 0F;
            this.txtCompleted.Visible = false;
            this.txtCompleted.Width = 1F;
            // 
            // txtOI
            // 
            this.txtOI.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtOI.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtOI.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtOI.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtOI.DataField = "OI";
            this.txtOI.Height = 0.2F;
            this.txtOI.HyperLink = null;
            this.txtOI.Left = 31F;
            this.txtOI.Name = "txtOI";
            this.txtOI.Text = null;
            this.txtOI.Top = 0F;
            this.txtOI.Visible = false;
            this.txtOI.Width = 1F;
            // 
            // txtCPITN
            // 
            this.txtCPITN.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCPITN.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCPITN.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCPITN.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCPITN.DataField = "CPITN";
            this.txtCPITN.Height = 0.2F;
            this.txtCPITN.HyperLink = null;
            this.txtCPITN.Left = 32F;
            this.txtCPITN.Name = "txtCPITN";
            this.txtCPITN.Text = null;
            this.txtCPITN.Top = 0F;
            this.txtCPITN.Visible = false;
            this.txtCPITN.Width = 1F;
            // 
            // txtST
            // 
            this.txtST.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtST.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtST.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtST.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtST.DataField = "ST";
            this.txtST.Height = 0.2F;
            this.txtST.HyperLink = null;
            this.txtST.Left = 33F;
            this.txtST.Name = "txtST";
            this.txtST.Text = null;
            this.txtST.Top = 0F;
            this.txtST.Visible = false;
            this.txtST.Width = 1F;
            // 
            // txtDT
            // 
            this.txtDT.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDT.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDT.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDT.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDT.DataField = "DT";
            this.txtDT.Height = 0.2F;
            this.txtDT.HyperLink = null;
            this.txtDT.Left = 34F;
            this.txtDT.Name = "txtDT";
            this.txtDT.Text = null;
            this.txtDT.Top = 0F;
            this.txtDT.Visible = false;
            this.txtDT.Width = 1F;
            // 
            // txtMT
            // 
            this.txtMT.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMT.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMT.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMT.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMT.DataField = "MT";
            this.txtMT.Height = 0.2F;
            this.txtMT.HyperLink = null;
            this.txtMT.Left = 35F;
            this.txtMT.Name = "txtMT";
            this.txtMT.Text = null;
            this.txtMT.Top = 0F;
            this.txtMT.Visible = false;
            this.txtMT.Width = 1F;
            // 
            // txtFT
            // 
            this.txtFT.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFT.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFT.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFT.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtFT.DataField = "FT";
            this.txtFT.Height = 0.2F;
            this.txtFT.HyperLink = null;
            this.txtFT.Left = 36F;
            this.txtFT.Name = "txtFT";
            this.txtFT.Text = null;
            this.txtFT.Top = 0F;
            this.txtFT.Visible = false;
            this.txtFT.Width = 1F;
            // 
            // txtDMFT
            // 
            this.txtDMFT.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDMFT.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDMFT.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDMFT.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDMFT.DataField = "DMFT";
            this.txtDMFT.Height = 0.2F;
            this.txtDMFT.HyperLink = null;
            this.txtDMFT.Left = 37F;
            this.txtDMFT.Name = "txtDMFT";
            this.txtDMFT.Text = null;
            this.txtDMFT.Top = 0F;
            this.txtDMFT.Visible = false;
            this.txtDMFT.Width = 1F;
            // 
            // txtDMFST
            // 
            this.txtDMFST.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDMFST.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDMFST.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDMFST.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDMFST.DataField = "DMFST";
            this.txtDMFST.Height = 0.2F;
            this.txtDMFST.HyperLink = null;
            this.txtDMFST.Left = 38F;
            this.txtDMFST.Name = "txtDMFST";
            this.txtDMFST.Text = null;
            this.txtDMFST.Top = 0F;
            this.txtDMFST.Visible = false;
            this.txtDMFST.Width = 1F;
            // 
            // txtRisk
            // 
            this.txtRisk.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRisk.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRisk.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRisk.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtRisk.DataField = "Risk";
            this.txtRisk.Height = 0.2F;
            this.txtRisk.HyperLink = null;
            this.txtRisk.Left = 39F;
            this.txtRisk.Name = "txtRisk";
            this.txtRisk.Text = null;
            this.txtRisk.Top = 0F;
            this.txtRisk.Visible = false;
            this.txtRisk.Width = 1F;
            // 
            // txtLastCariesRisk
            // 
            this.txtLastCariesRisk.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLastCariesRisk.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLastCariesRisk.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLastCariesRisk.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLastCariesRisk.DataField = "LastCariesRisk";
            this.txtLastCariesRisk.Height = 0.2F;
            this.txtLastCariesRisk.HyperLink = null;
            this.txtLastCariesRisk.Left = 40F;
            this.txtLastCariesRisk.Name = "txtLastCariesRisk";
            this.txtLastCariesRisk.Text = null;
            this.txtLastCariesRisk.Top = 0F;
            this.txtLastCariesRisk.Visible = false;
            this.txtLastCariesRisk.Width = 1F;
            // 
            // txtLastParodontitisRisk
            // 
            this.txtLastParodontitisRisk.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLastParodontitisRisk.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLastParodontitisRisk.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLastParodontitisRisk.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLastParodontitisRisk.DataField = "LastParodontitisRisk";
            this.txtLastParodontitisRisk.Height = 0.2F;
            this.txtLastParodontitisRisk.HyperLink = null;
            this.txtLastParodontitisRisk.Left = 41F;
            this.txtLastParodontitisRisk.Name = "txtLastParodontitisRisk";
            this.txtLastParodontitisRisk.Text = null;
            this.txtLastParodontitisRisk.Top = 0F;
            this.txtLastParodontitisRisk.Visible = false;
            this.txtLastParodontitisRisk.Width = 1F;
            // 
            // txtLastTechnicalRisk
            // 
            this.txtLastTechnicalRisk.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLastTechnicalRisk.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLastTechnicalRisk.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLastTechnicalRisk.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLastTechnicalRisk.DataField = "LastTechnicalRisk";
            this.txtLastTechnicalRisk.Height = 0.2F;
            this.txtLastTechnicalRisk.HyperLink = null;
            this.txtLastTechnicalRisk.Left = 42F;
            this.txtLastTechnicalRisk.Name = "txtLastTechnicalRisk";
            this.txtLastTechnicalRisk.Text = null;
            this.txtLastTechnicalRisk.Top = 0F;
            this.txtLastTechnicalRisk.Visible = false;
            this.txtLastTechnicalRisk.Width = 1F;
            // 
            // txtLastGeneralRisk
            // 
            this.txtLastGeneralRisk.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLastGeneralRisk.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLastGeneralRisk.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLastGeneralRisk.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLastGeneralRisk.DataField = "LastGeneralRisk";
            this.txtLastGeneralRisk.Height = 0.2F;
            this.txtLastGeneralRisk.HyperLink = null;
            this.txtLastGeneralRisk.Left = 43F;
            this.txtLastGeneralRisk.Name = "txtLastGeneralRisk";
            this.txtLastGeneralRisk.Text = null;
            this.txtLastGeneralRisk.Top = 0F;
            this.txtLastGeneralRisk.Visible = false;
            this.txtLastGeneralRisk.Width = 1F;
            // 
            // txtLastSubscriptionRisk
            // 
            this.txtLastSubscriptionRisk.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLastSubscriptionRisk.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLastSubscriptionRisk.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLastSubscriptionRisk.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLastSubscriptionRisk.DataField = "LastSubscriptionRisk";
            this.txtLastSubscriptionRisk.Height = 0.2F;
            this.txtLastSubscriptionRisk.HyperLink = null;
            this.txtLastSubscriptionRisk.Left = 44F;
            this.txtLastSubscriptionRisk.Name = "txtLastSubscriptionRisk";
            this.txtLastSubscriptionRisk.Text = null;
            this.txtLastSubscriptionRisk.Top = 0F;
            this.txtLastSubscriptionRisk.Visible = false;
            this.txtLastSubscriptionRisk.Width = 1F;
            // 
            // txtCompanyName
            // 
            this.txtCompanyName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCompanyName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCompanyName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCompanyName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtCompanyName.DataField = "CompanyName";
            this.txtCompanyName.Height = 0.2F;
            this.txtCompanyName.HyperLink = null;
            this.txtCompanyName.Left = 45F;
            this.txtCompanyName.Name = "txtCompanyName";
            this.txtCompanyName.Text = null;
            this.txtCompanyName.Top = 0F;
            this.txtCompanyName.Visible = false;
            this.txtCompanyName.Width = 1F;
            // 
            // txtMobile
            // 
            this.txtMobile.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMobile.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMobile.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMobile.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtMobile.DataField = "Mobile";
            this.txtMobile.Height = 0.2F;
            this.txtMobile.HyperLink = null;
            this.txtMobile.Left = 46.00001F;
            this.txtMobile.Name = "txtMobile";
            this.txtMobile.Text = null;
            this.txtMobile.Top = 0F;
            this.txtMobile.Visible = false;
            this.txtMobile.Width = 1F;
            // 
            // txtBirthDate
            // 
            this.txtBirthDate.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBirthDate.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBirthDate.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBirthDate.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtBirthDate.DataField = "BirthDate";
            this.txtBirthDate.Height = 0.2F;
            this.txtBirthDate.HyperLink = null;
            this.txtBirthDate.Left = 47.00001F;
            this.txtBirthDate.Name = "txtBirthDate";
            this.txtBirthDate.Style = "white-space: nowrap";
            this.txtBirthDate.Text = null;
            this.txtBirthDate.Top = 0F;
            this.txtBirthDate.Visible = false;
            this.txtBirthDate.Width = 1F;
            // 
            // txtDisplayedPersonalNo
            // 
            this.txtDisplayedPersonalNo.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDisplayedPersonalNo.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDisplayedPersonalNo.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDisplayedPersonalNo.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtDisplayedPersonalNo.DataField = "DisplayedPersonalNo";
            this.txtDisplayedPersonalNo.Height = 0.2F;
            this.txtDisplayedPersonalNo.Left = 48F;
            this.txtDisplayedPersonalNo.Name = "txtDisplayedPersonalNo";
            this.txtDisplayedPersonalNo.Text = null;
            this.txtDisplayedPersonalNo.Top = 0F;
            this.txtDisplayedPersonalNo.Visible = false;
            this.txtDisplayedPersonalNo.Width = 1F;
            // 
            // txtHomeName
            // 
            this.txtHomeName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtHomeName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtHomeName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtHomeName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtHomeName.DataField = "HomeName";
            this.txtHomeName.Height = 0.2F;
            this.txtHomeName.Left = 49F;
            this.txtHomeName.Name = "txtHomeName";
            this.txtHomeName.Text = null;
            this.txtHomeName.Top = 0F;
            this.txtHomeName.Visible = false;
            this.txtHomeName.Width = 1F;
            // 
            // txtSectionName
            // 
            this.txtSectionName.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSectionName.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSectionName.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSectionName.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSectionName.DataField = "SectionName";
            this.txtSectionName.Height = 0.2F;
            this.txtSectionName.Left = 50F;
            this.txtSectionName.Name = "txtSectionName";
            this.txtSectionName.Text = null;
            this.txtSectionName.Top = 0F;
            this.txtSectionName.Visible = false;
            this.txtSectionName.Width = 1F;
            // 
            // txtConnectedCounty
            // 
            this.txtConnectedCounty.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtConnectedCounty.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtConnectedCounty.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtConnectedCounty.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtConnectedCounty.DataField = "ConnectedCounty";
            this.txtConnectedCounty.Height = 0.2F;
            this.txtConnectedCounty.Left = 51F;
            this.txtConnectedCounty.Name = "txtConnectedCounty";
            this.txtConnectedCounty.Text = null;
            this.txtConnectedCounty.Top = 0F;
            this.txtConnectedCounty.Visible = false;
            this.txtConnectedCounty.Width = 1F;
            // 
            // txtSTBPatientGroup_ID
            // 
            this.txtSTBPatientGroup_ID.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSTBPatientGroup_ID.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSTBPatientGroup_ID.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSTBPatientGroup_ID.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtSTBPatientGroup_ID.DataField = "STBPatientGroup";
            this.txtSTBPatientGroup_ID.Height = 0.2F;
            this.txtSTBPatientGroup_ID.Left = 55F;
            this.txtSTBPatientGroup_ID.Name = "txtSTBPatientGroup_ID";
            this.txtSTBPatientGroup_ID.Text = null;
            this.txtSTBPatientGroup_ID.Top = 0F;
            this.txtSTBPatientGroup_ID.Visible = false;
            this.txtSTBPatientGroup_ID.Width = 1F;
            // 
            // pageFooter
            // 
            this.pageFooter.Height = 0.25F;
            this.pageFooter.Name = "pageFooter";
            // 
            // groupHeader1
            // 
            this.groupHeader1.Height = 0F;
            this.groupHeader1.Name = "groupHeader1";
            // 
            // groupFooter1
            // 
            this.groupFooter1.Controls.AddRange(new DataDynamics.ActiveReports.ARControl[] {
            this.headerSummaryNoOf,
            this.headerTotalPatients,
            this.headerTotalRev});
            this.groupFooter1.Height = 0.25F;
            this.groupFooter1.Name = "groupFooter1";
            // 
            // headerSummaryNoOf
            // 
            this.headerSummaryNoOf.Height = 0.2F;
            this.headerSummaryNoOf.HyperLink = null;
            this.headerSummaryNoOf.Left = 0F;
            this.headerSummaryNoOf.Name = "headerSummaryNoOf";
            this.headerSummaryNoOf.Style = OPUS.UI.General.Properties.Resources.ResText_GeneralParentNode_ToolTip;
            this.headerSummaryNoOf.Text = "Total";
            this.headerSummaryNoOf.Top = 0F;
            this.headerSummaryNoOf.Width = 1F;
            // 
            // headerTotalPatients
            // 
            this.headerTotalPatients.Height = 0.2F;
            this.headerTotalPatients.HyperLink = null;
            this.headerTotalPatients.Left = 1F;
            this.headerTotalPatients.Name = "headerTotalPatients";
            this.headerTotalPatients.Style = OPUS.UI.General.Properties.Resources.ResText_GeneralParentNode_ToolTip;
            this.headerTotalPatients.Text = "Patients:";
            this.headerTotalPatients.Top = 0F;
            this.headerTotalPatients.Width = 1F;
            // 
            // headerTotalRev
            // 
            this.headerTotalRev.Height = 0.2F;
            this.headerTotalRev.HyperLink = null;
            this.headerTotalRev.Left = 2F;
            this.headerTotalRev.Name = "headerTotalRev";
            this.headerTotalRev.Style = OPUS.UI.General.Properties.Resources.ResText_GeneralParentNode_ToolTip;
            this.headerTotalRev.Text = "Revisions:";
            this.headerTotalRev.Top = 0F;
            this.headerTotalRev.Width = 1F;
            // 
            // lblGuardianName2
            // 
            this.lblGuardianName2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblGuardianName2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblGuardianName2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblGuardianName2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.lblGuardianName2.Height = 0.2F;
            this.lblGuardianName2.HyperLink = null;
            this.lblGuardianName2.Left = 52F;
            this.lblGuardianName2.Name = "lblGuardianName2";
            this.lblGuardianName2.Style = "background-color: LightGrey";
            this.lblGuardianName2.Text = "GuardianName";
            this.lblGuardianName2.Top = 1F;
            this.lblGuardianName2.Visible = false;
            this.lblGuardianName2.Width = 1F;
            // 
            // txtGuardianName2
            // 
            this.txtGuardianName2.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtGuardianName2.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtGuardianName2.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtGuardianName2.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtGuardianName2.DataField = "GuardianName2";
            this.txtGuardianName2.Height = 0.2F;
            this.txtGuardianName2.Left = 52F;
            this.txtGuardianName2.Name = "txtGuardianName2";
            this.txtGuardianName2.Text = null;
            this.txtGuardianName2.Top = 0F;
            this.txtGuardianName2.Visible = false;
            this.txtGuardianName2.Width = 1F;
            // 
            // txtLevel
            // 
            this.txtLevel.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLevel.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLevel.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLevel.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtLevel.DataField = "Level";
            this.txtLevel.Height = 0.2F;
            this.txtLevel.Left = 53F;
            this.txtLevel.Name = "txtLevel";
            this.txtLevel.Text = null;
            this.txtLevel.Top = 0F;
            this.txtLevel.Visible = false;
            this.txtLevel.Width = 1F;
            // 
            // txtQueueCategory
            // 
            this.txtQueueCategory.Border.BottomStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtQueueCategory.Border.LeftStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtQueueCategory.Border.RightStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtQueueCategory.Border.TopStyle = DataDynamics.ActiveReports.BorderLineStyle.Solid;
            this.txtQueueCategory.DataField = "QueueName";
            this.txtQueueCategory.Height = 0.2F;
            this.txtQueueCategory.Left = 54F;
            this.txtQueueCategory.Name = "txtQueueName";
            this.txtQueueCategory.Text = null;
            this.txtQueueCategory.Top = 0F;
            this.txtQueueCategory.Visible = false;
            this.txtQueueCategory.Width = 1F;
            // 
            // rptArchiveList
            // 
            this.MasterReport = false;
            this.PageSettings.PaperHeight = 8.5F;
            this.PageSettings.PaperWidth = 11F;
            this.PrintWidth = 56.60418F;
            this.Sections.Add(this.pageHeader);
            this.Sections.Add(this.groupHeader1);
            this.Sections.Add(this.detail);
            this.Sections.Add(this.groupFooter1);
            this.Sections.Add(this.pageFooter);
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Arial; font-style: normal; text-decoration: none; font-weight: normal; font-size: 10pt; color: Black", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 16pt; font-weight: bold", "Heading1", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-family: Times New Roman; font-size: 14pt; font-weight: bold; font-style: italic", "Heading2", "Normal"));
            this.StyleSheet.Add(new DDCssLib.StyleSheetRule("font-size: 13pt; font-weight: bold", "Heading3", "Normal"));
            ((System.ComponentModel.ISupportInitialize)(this.header)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.headerPrintedDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.headerResponsibleEmployee)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEmployeeNo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCustomerNo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblLastName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblFirstName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPersonalNo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblWork)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblHome)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblBookingDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblBookingEmployee)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblRecallEmployeeNo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblRecallBusinessName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblNextRecall)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblRecallInterval)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblBookingDuration)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSchedulerText)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblRecallTag)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblNotes)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblEmail)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblAddress1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCity)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblPostalCode)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblProfession)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSchool)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblShowHealthgroup)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblGuardianName1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblExaminationDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblBWDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblRejected)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblAbsent)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblExamined)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCompleted)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblOI)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCPITN)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblST)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDT)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblMT)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblFT)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDMFT)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDMFST)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblRisk)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblLastCariesRisk)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblLastParodontitisRisk)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblLastTechnicalRisk)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblLastGeneralRisk)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblLastSubscriptionRisk)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblCompanyName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblMobile)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.headerPeriod)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblBirthDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblDisplayedPersonalNo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblHomeName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSectionName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblConnectedCounty)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtEmployeeNo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCustomerNo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtLastName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFirstName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPersonalNo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtWork)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtHome)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtBookingDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtBookingEmployee)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRecallEmployeeNo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRecallBusinessName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtNextRecall)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRecallInterval)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtBookingDuration)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSchedulerText)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRecallTag)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtNotes)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtEmail)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtAddress1)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCity)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtPostalCode)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtProfession)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSchool)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtShowHealthgroup)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtGuardianName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtExaminationDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtBWDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRejected)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtAbsent)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtExamined)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCompleted)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtOI)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCPITN)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtST)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDT)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMT)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtFT)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDMFT)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDMFST)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtRisk)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtLastCariesRisk)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtLastParodontitisRisk)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtLastTechnicalRisk)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtLastGeneralRisk)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtLastSubscriptionRisk)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtCompanyName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtMobile)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtBirthDate)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtDisplayedPersonalNo)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtHomeName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSectionName)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtConnectedCounty)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.headerSummaryNoOf)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.headerTotalPatients)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.headerTotalRev)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblGuardianName2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtGuardianName2)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblLevel)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtLevel)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblQueueCategory)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtQueueCategory)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.lblSTBPatientGroup_ID)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.txtSTBPatientGroup_ID)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this)).EndInit();

        }

        #endregion

        #region Active Reports local DB - managed code
        /// <summary>
        /// Holds the title, printed date, responsible employee and period labels above the grey
        /// column headers. Its height of 1.2 leaves room for the header row at Top 1, which is 0.2
        /// high.
        /// </summary>
        /// <summary>
        /// One row per record. Its height of 0.21 fits the 0.2-high text boxes, so any value longer
        /// than the box is cut off at the box edge rather than growing the row.
        /// </summary>
        /// <summary>
        /// Prints once after all detail rows and holds the Total, Patients and Revisions labels at
        /// Left 0, 1 and 2.
        /// </summary>
        /// <summary>
        /// Second guardian column at Left 52. It shares the header text "GuardianName" with
        /// lblGuardianName1.
        /// </summary>
        /// <summary>
        /// The control's Name is lblQueueName, not lblQueueCategory, so a lookup by name must use
        /// lblQueueName.
        /// </summary>
        /// <summary>
        /// Its data comes from the field STBPatientGroup, without the _ID suffix.
        /// </summary>
        #endregion

    }

}
