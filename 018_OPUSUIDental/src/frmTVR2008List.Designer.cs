using OPUS.UI.General;
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using Rallavik.BusinessLogic;
using Rallavik.EPrescription.Finnish;
using OPUS.UI.Main;

namespace OPUS.UI.Dental
{
    public partial class frmTVR2008List : OPUS.UI.General.frmBase
    {
        /// <summary>
        /// Designer layout; several menu items share handlers, so one click handler serves claim,
        /// pre-assessment and after-check menus.
        /// </summary>
        private void InitializeComponent()
        {
            components = new System.ComponentModel.Container();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle1 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle2 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle3 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle4 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle5 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle6 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle7 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle8 = new System.Windows.Forms.DataGridViewCellStyle();
            System.Windows.Forms.DataGridViewCellStyle dataGridViewCellStyle9 = new System.Windows.Forms.DataGridViewCellStyle();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmTVR2008List));
            this.gridTVRRows = new OPUS.UI.General.OpusDataGridView();
            this.btnClose = new OPUS.UI.General.OpusButton();
            this.btnGetMessage = new OPUS.UI.General.OpusButton();
            this.gridPayments = new OPUS.UI.General.OpusDataGridView();
            this.paymentMenu = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.mnuShowInfo = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDelete = new System.Windows.Forms.ToolStripMenuItem();
            this.btnHandlePayment = new OPUS.UI.General.OpusButton();
            this.grpPayments = new OPUS.UI.General.OpusGroupBox();
            this.cmdSubmitAll = new OPUS.UI.General.OpusButton();
            this.cmdSubmitYesterday = new OPUS.UI.General.OpusButton();
            this.label1 = new OPUS.UI.General.OpusLabel();
            this.chkDate = new OPUS.UI.General.OpusCheckBox();
            this.dtmFrom = new OPUS.UI.General.OpusDateTimePicker();
            this.dtmTo = new OPUS.UI.General.OpusDateTimePicker();
            this.chkStatusError = new OPUS.UI.General.OpusCheckBox();
            this.chkStatusNone = new OPUS.UI.General.OpusCheckBox();
            this.cmdChoose = new OPUS.UI.General.OpusButton();
            this.lblFilterInfo = new OPUS.UI.General.OpusLabel();
            this.cmsMenu = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.mnuSelectPatient = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuOpenTVR = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuChangeTVRStatus = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuStatusExistingPaymentSpec = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuStatusMissingPaymentSpec = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuRollbackItem = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSetClaimID = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuGetClaimID = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuReset = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDeleteTVR = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuEditNotes = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuCorrection = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuSelectPatientAfterCheck = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuEditNotesAfterCheck = new System.Windows.Forms.ToolStripMenuItem();
            this.btnHandleInvoice = new OPUS.UI.General.OpusButton();
            this.groupBox1 = new OPUS.UI.General.OpusGroupBox();
            this.groupBox2 = new OPUS.UI.General.OpusGroupBox();
            this.rbnActivePatient = new OPUS.UI.General.OpusRadioButton();
            this.rbnAllPatients = new OPUS.UI.General.OpusRadioButton();
            this.groupBox3 = new OPUS.UI.General.OpusGroupBox();
            this.rbStatisticalVisits = new OPUS.UI.General.OpusRadioButton();
            this.rbnAfterCheck = new OPUS.UI.General.OpusRadioButton();
            this.rbnPAClaim = new OPUS.UI.General.OpusRadioButton();
            this.rbnClaim = new OPUS.UI.General.OpusRadioButton();
            this.groupBox4 = new OPUS.UI.General.OpusGroupBox();
            this.chkStatusManualHandle = new OPUS.UI.General.OpusCheckBox();
            this.chkHandled = new OPUS.UI.General.OpusCheckBox();
            this.chkStatusApproved = new OPUS.UI.General.OpusCheckBox();
            this.chkActive = new OPUS.UI.General.OpusCheckBox();
            this.groupBox5 = new OPUS.UI.General.OpusGroupBox();
            this.mnuAfterCheck = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.mnuOpenAfterCheck = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuItemSetClaimId = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuMarkAsReady = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuMarkAsNotReady = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDeleteAfterCheck = new System.Windows.Forms.ToolStripMenuItem();
            this.gridStatisticalVisits = new OPUS.UI.General.OpusDataGridView();
            this.btnDeleteSubmittedStatisticalVisits = new OPUS.UI.General.OpusButton();
            this.btnSubmitStatisticalVisits = new OPUS.UI.General.OpusButton();
            this.btnCreateStatisticalVisits = new OPUS.UI.General.OpusButton();
            this.mnuStatisticalVisit = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.selectPatientToolStripMenuItem = new System.Windows.Forms.ToolStripMenuItem();
            this.progressBar1 = new System.Windows.Forms.ProgressBar();
            this.mnuPreAssessment = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.mnuSelectPatientPreAssement = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuShowPreAssesment = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuMarkPreassessmentAsNotSent = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPreAssesmentMarkAsFinished = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPreAssesmentMarkAsNotFinished = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuPreAssementEditNotes = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuCheckPreAssessmentResponse = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuDeletePreAssessment = new System.Windows.Forms.ToolStripMenuItem();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridTVRRows)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridPayments)).BeginInit();
            this.paymentMenu.SuspendLayout();
            this.grpPayments.SuspendLayout();
            this.cmsMenu.SuspendLayout();
            this.groupBox1.SuspendLayout();
            this.groupBox2.SuspendLayout();
            this.groupBox3.SuspendLayout();
            this.groupBox4.SuspendLayout();
            this.groupBox5.SuspendLayout();
            this.mnuAfterCheck.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridStatisticalVisits)).BeginInit();
            this.mnuStatisticalVisit.SuspendLayout();
            this.mnuPreAssessment.SuspendLayout();
            this.SuspendLayout();
            // 
            // gridTVRRows
            // 
            this.gridTVRRows.AllowUserToAddRows = false;
            this.gridTVRRows.AllowUserToDeleteRows = false;
            this.gridTVRRows.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            dataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.gridTVRRows.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle1;
            this.gridTVRRows.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            dataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.gridTVRRows.DefaultCellStyle = dataGridViewCellStyle2;
            this.gridTVRRows.Location = new System.Drawing.Point(6, 261);
            this.gridTVRRows.MultiSelect = false;
            this.gridTVRRows.Name = "gridTVRRows";
            this.gridTVRRows.ReadOnly = true;
            dataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle3.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.LightSteelBlue;
            dataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.gridTVRRows.RowHeadersDefaultCellStyle = dataGridViewCellStyle3;
            this.gridTVRRows.RowHeadersWidth = 38;
            this.gridTVRRows.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing;
            this.gridTVRRows.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridTVRRows.Size = new System.Drawing.Size(970, 265);
            this.gridTVRRows.TabIndex = 2;
            this.gridTVRRows.RowContextMenuStripNeeded += new System.Windows.Forms.DataGridViewRowContextMenuStripNeededEventHandler(this.gridTVRRows_RowContextMenuStripNeeded);
            this.gridTVRRows.DoubleClick += new System.EventHandler(this.gridTVRRows_DoubleClick);
            this.gridTVRRows.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.gridTVRRows_CellFormatting);
            // 
            // btnClose
            // 
            this.btnClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnClose.BackColor = System.Drawing.Color.Transparent;
            this.btnClose.DockingControl = null;
            this.btnClose.Location = new System.Drawing.Point(898, 532);
            this.btnClose.Name = "btnClose";
            this.btnClose.Size = new System.Drawing.Size(75, 23);
            this.btnClose.TabIndex = 3;
            this.btnClose.Text = "Close";
            this.btnClose.UseVisualStyleBackColor = false;
            this.btnClose.Click += new System.EventHandler(this.btnClose_Click);
            // 
            // btnGetMessage
            // 
            this.btnGetMessage.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnGetMessage.BackColor = System.Drawing.Color.Transparent;
            this.btnGetMessage.DockingControl = null;
            this.btnGetMessage.Location = new System.Drawing.Point(795, 532);
            this.btnGetMessage.Name = "btnGetMessage";
            this.btnGetMessage.Size = new System.Drawing.Size(97, 23);
            this.btnGetMessage.TabIndex = 3;
            this.btnGetMessage.Text = "Uppdatera status";
            this.toolTip.SetToolTip(this.btnGetMessage, "Uppdatera status på ersättningsbegäran och kontrollera om du mottagit någon betalningsfil från Försäkringskassan");
            this.btnGetMessage.UseCompatibleTextRendering = true;
            this.btnGetMessage.UseVisualStyleBackColor = false;
            this.btnGetMessage.Click += new System.EventHandler(this.btnGetMessage_Click);
            // 
            // gridPayments
            // 
            this.gridPayments.AllowUserToAddRows = false;
            this.gridPayments.AllowUserToDeleteRows = false;
            this.gridPayments.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            dataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle4.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.gridPayments.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle4;
            this.gridPayments.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.gridPayments.ContextMenuStrip = this.paymentMenu;
            dataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle5.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.gridPayments.DefaultCellStyle = dataGridViewCellStyle5;
            this.gridPayments.Location = new System.Drawing.Point(12, 21);
            this.gridPayments.Name = "gridPayments";
            this.gridPayments.ReadOnly = true;
            dataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle6.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.gridPayments.RowHeadersDefaultCellStyle = dataGridViewCellStyle6;
            this.gridPayments.RowHeadersVisible = false;
            this.gridPayments.Size = new System.Drawing.Size(358, 204);
            this.gridPayments.TabIndex = 4;
            // 
            // paymentMenu
            // 
            this.paymentMenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuShowInfo,
            this.mnuDelete});
            this.paymentMenu.Name = "paymentMenu";
            this.paymentMenu.Size = new System.Drawing.Size(120, 48);
            // 
            // mnuShowInfo
            // 
            this.mnuShowInfo.Name = "mnuShowInfo";
            this.mnuShowInfo.Size = new System.Drawing.Size(119, 22);
            this.mnuShowInfo.Text = "Visa info";
            this.mnuShowInfo.Click += new System.EventHandler(this.mnuShowInfo_Click);
            // 
            // mnuDelete
            // 
            this.mnuDelete.Name = "mnuDelete";
            this.mnuDelete.Size = new System.Drawing.Size(119, 22);
            this.mnuDelete.Text = "Radera ";
            this.mnuDelete.Click += new System.EventHandler(this.mnuDelete_Click);
            // 
            // btnHandlePayment
            // 
            this.btnHandlePayment.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnHandlePayment.BackColor = System.Drawing.Color.Transparent;
            this.btnHandlePayment.DockingControl = null;
            this.btnHandlePayment.Location = new System.Drawing.Point(819, 186);
            this.btnHandlePayment.Name = "btnHandlePayment";
            this.btnHandlePayment.Size = new System.Drawing.Size(154, 23);
            this.btnHandlePayment.TabIndex = 5;
            this.btnHandlePayment.Text = "Hantera betalning";
            this.btnHandlePayment.UseVisualStyleBackColor = false;
            this.btnHandlePayment.Click += new System.EventHandler(this.btnHandlePayment_Click);
            // 
            // grpPayments
            // 
            this.grpPayments.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.grpPayments.Controls.Add(this.gridPayments);
            this.grpPayments.Location = new System.Drawing.Point(441, 5);
            this.grpPayments.Name = "grpPayments";
            this.grpPayments.Size = new System.Drawing.Size(379, 231);
            this.grpPayments.TabIndex = 8;
            this.grpPayments.TabStop = false;
            this.grpPayments.Text = "Betalspecifikationer från försäkringskassan";
            // 
            // cmdSubmitAll
            // 
            this.cmdSubmitAll.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdSubmitAll.BackColor = System.Drawing.Color.Transparent;
            this.cmdSubmitAll.DockingControl = null;
            this.cmdSubmitAll.Location = new System.Drawing.Point(549, 532);
            this.cmdSubmitAll.Name = "cmdSubmitAll";
            this.cmdSubmitAll.Size = new System.Drawing.Size(75, 23);
            this.cmdSubmitAll.TabIndex = 10;
            this.cmdSubmitAll.Text = "Skicka alla";
            this.cmdSubmitAll.UseVisualStyleBackColor = false;
            this.cmdSubmitAll.Click += new System.EventHandler(this.cmdSubmitAll_Click);
            // 
            // cmdSubmitYesterday
            // 
            this.cmdSubmitYesterday.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdSubmitYesterday.BackColor = System.Drawing.Color.Transparent;
            this.cmdSubmitYesterday.DockingControl = null;
            this.cmdSubmitYesterday.Location = new System.Drawing.Point(505, 532);
            this.cmdSubmitYesterday.Name = "cmdSubmitYesterday";
            this.cmdSubmitYesterday.Size = new System.Drawing.Size(119, 23);
            this.cmdSubmitYesterday.TabIndex = 9;
            this.cmdSubmitYesterday.Text = "Skicka alla tom igår";
            this.cmdSubmitYesterday.UseVisualStyleBackColor = false;
            this.cmdSubmitYesterday.Visible = false;
            this.cmdSubmitYesterday.Click += new System.EventHandler(this.cmdSubmitYesterday_Click);
            // 
            // label1
            // 
            this.label1.BorderColor = System.Drawing.Color.Black;
            this.label1.BorderWidth = 1;
            this.label1.Location = new System.Drawing.Point(210, 19);
            this.label1.Name = "label1";
            this.label1.Size = new System.Drawing.Size(50, 18);
            this.label1.TabIndex = 30;
            this.label1.Text = "T.o.m.";
            // 
            // chkDate
            // 
            this.chkDate.AutoCheck = false;
            this.chkDate.DockingControl = null;
            this.chkDate.Location = new System.Drawing.Point(13, 16);
            this.chkDate.Name = "chkDate";
            this.chkDate.Size = new System.Drawing.Size(69, 24);
            this.chkDate.TabIndex = 29;
            this.chkDate.Text = "Fr.o.m.";
            this.chkDate.UseVisualStyleBackColor = true;
            this.chkDate.Click += new System.EventHandler(this.chkDate_Click);
            // 
            // dtmFrom
            // 
            this.dtmFrom.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtmFrom.Enabled = false;
            this.dtmFrom.Location = new System.Drawing.Point(88, 16);
            this.dtmFrom.Name = "dtmFrom";
            this.dtmFrom.Size = new System.Drawing.Size(87, 20);
            this.dtmFrom.TabIndex = 28;
            // 
            // dtmTo
            // 
            this.dtmTo.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtmTo.Enabled = false;
            this.dtmTo.Location = new System.Drawing.Point(260, 15);
            this.dtmTo.Name = "dtmTo";
            this.dtmTo.Size = new System.Drawing.Size(87, 20);
            this.dtmTo.TabIndex = 28;
            // 
            // chkStatusError
            // 
            this.chkStatusError.Checked = true;
            this.chkStatusError.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkStatusError.DockingControl = null;
            this.chkStatusError.Location = new System.Drawing.Point(30, 69);
            this.chkStatusError.Name = "chkStatusError";
            this.chkStatusError.Size = new System.Drawing.Size(143, 18);
            this.chkStatusError.TabIndex = 27;
            this.chkStatusError.Text = "Felaktiga svar";
            this.chkStatusError.UseVisualStyleBackColor = true;
            // 
            // chkStatusNone
            // 
            this.chkStatusNone.Checked = true;
            this.chkStatusNone.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkStatusNone.DockingControl = null;
            this.chkStatusNone.Location = new System.Drawing.Point(30, 33);
            this.chkStatusNone.Name = "chkStatusNone";
            this.chkStatusNone.Size = new System.Drawing.Size(170, 18);
            this.chkStatusNone.TabIndex = 25;
            this.chkStatusNone.Text = "Ej svarade";
            this.chkStatusNone.UseVisualStyleBackColor = true;
            // 
            // cmdChoose
            // 
            this.cmdChoose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdChoose.BackColor = System.Drawing.Color.Transparent;
            this.cmdChoose.DockingControl = null;
            this.cmdChoose.Location = new System.Drawing.Point(714, 532);
            this.cmdChoose.Name = "cmdChoose";
            this.cmdChoose.Size = new System.Drawing.Size(75, 23);
            this.cmdChoose.TabIndex = 12;
            this.cmdChoose.Text = "Välj";
            this.cmdChoose.UseVisualStyleBackColor = false;
            this.cmdChoose.Click += new System.EventHandler(this.cmdChoose_Click);
            // 
            // lblFilterInfo
            // 
            this.lblFilterInfo.BorderColor = System.Drawing.Color.Black;
            this.lblFilterInfo.BorderWidth = 1;
            this.lblFilterInfo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblFilterInfo.Location = new System.Drawing.Point(4, 239);
            this.lblFilterInfo.Name = "lblFilterInfo";
            this.lblFilterInfo.Size = new System.Drawing.Size(864, 19);
            this.lblFilterInfo.TabIndex = 26;
            this.lblFilterInfo.Text = "Listan filtreras per klinikID !";
            this.lblFilterInfo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // cmsMenu
            // 
            this.cmsMenu.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuSelectPatient,
            this.mnuOpenTVR,
            this.mnuChangeTVRStatus,
            this.mnuStatusExistingPaymentSpec,
            this.mnuStatusMissingPaymentSpec,
            this.mnuRollbackItem,
            this.mnuSetClaimID,
            this.mnuGetClaimID,
            this.mnuReset,
            this.mnuDeleteTVR,
            this.mnuEditNotes,
            this.mnuCorrection});
            this.cmsMenu.Name = "cmsSMSList";
            this.cmsMenu.Size = new System.Drawing.Size(360, 268);
            // 
            // mnuSelectPatient
            // 
            this.mnuSelectPatient.Name = "mnuSelectPatient";
            this.mnuSelectPatient.Size = new System.Drawing.Size(359, 22);
            this.mnuSelectPatient.Text = "Select patient";
            this.mnuSelectPatient.Click += new System.EventHandler(this.mnuSelectPatient_Click);
            // 
            // mnuOpenTVR
            // 
            this.mnuOpenTVR.Name = "mnuOpenTVR";
            this.mnuOpenTVR.Size = new System.Drawing.Size(359, 22);
            this.mnuOpenTVR.Text = "Visa ersättningsbegäran";
            this.mnuOpenTVR.Click += new System.EventHandler(this.mnuOpenTVR_Click);
            // 
            // mnuChangeTVRStatus
            // 
            this.mnuChangeTVRStatus.Name = "mnuChangeTVRStatus";
            this.mnuChangeTVRStatus.Size = new System.Drawing.Size(359, 22);
            this.mnuChangeTVRStatus.Text = "Markera som ej skickad";
            this.mnuChangeTVRStatus.Click += new System.EventHandler(this.mnuChangeTVRStatus_Click);
            // 
            // mnuStatusExistingPaymentSpec
            // 
            this.mnuStatusExistingPaymentSpec.Name = "mnuStatusExistingPaymentSpec";
            this.mnuStatusExistingPaymentSpec.Size = new System.Drawing.Size(359, 22);
            this.mnuStatusExistingPaymentSpec.Text = "Ingår (fakturerad) i tidigare betalspecifikation (faktura)";
            this.mnuStatusExistingPaymentSpec.Visible = false;
            this.mnuStatusExistingPaymentSpec.Click += new System.EventHandler(this.mnuStatusExistingPaymentSpec_Click);
            // 
            // mnuStatusMissingPaymentSpec
            // 
            this.mnuStatusMissingPaymentSpec.Name = "mnuStatusMissingPaymentSpec";
            this.mnuStatusMissingPaymentSpec.Size = new System.Drawing.Size(359, 22);
            this.mnuStatusMissingPaymentSpec.Text = "Ingår i saknad betalspecifikation";
            this.mnuStatusMissingPaymentSpec.Visible = false;
            this.mnuStatusMissingPaymentSpec.Click += new System.EventHandler(this.mnuStatusMissingPaymentSpec_Click);
            // 
            // mnuRollbackItem
            // 
            this.mnuRollbackItem.Name = "mnuRollbackItem";
            this.mnuRollbackItem.Size = new System.Drawing.Size(359, 22);
            this.mnuRollbackItem.Text = "Ej godkänd av FK (återför)";
            this.mnuRollbackItem.Click += new System.EventHandler(this.mnuRollbackItem_Click);
            // 
            // mnuSetClaimID
            // 
            this.mnuSetClaimID.Name = "mnuSetClaimID";
            this.mnuSetClaimID.Size = new System.Drawing.Size(359, 22);
            this.mnuSetClaimID.Text = "Ändra claim ID";
            this.mnuSetClaimID.Click += new System.EventHandler(this.mnuSetClaimID_Click);
            // 
            // mnuGetClaimID
            // 
            this.mnuGetClaimID.Name = "mnuGetClaimID";
            this.mnuGetClaimID.Size = new System.Drawing.Size(359, 22);
            this.mnuGetClaimID.Text = "Sök efter svar från FK";
            this.mnuGetClaimID.Visible = false;
            this.mnuGetClaimID.Click += new System.EventHandler(this.mnuGetClaimID_Click);
            // 
            // mnuReset
            // 
            this.mnuReset.Name = "mnuReset";
            this.mnuReset.Size = new System.Drawing.Size(359, 22);
            this.mnuReset.Text = "Återställ rad";
            this.mnuReset.Click += new System.EventHandler(this.mnuReset_Click);
            // 
            // mnuDeleteTVR
            // 
            this.mnuDeleteTVR.Name = "mnuDeleteTVR";
            this.mnuDeleteTVR.Size = new System.Drawing.Size(359, 22);
            this.mnuDeleteTVR.Text = "Radera";
            this.mnuDeleteTVR.Visible = false;
            this.mnuDeleteTVR.Click += new System.EventHandler(this.mnuDeleteTVR_Click);
            // 
            // mnuEditNotes
            // 
            this.mnuEditNotes.Name = "mnuEditNotes";
            this.mnuEditNotes.Size = new System.Drawing.Size(359, 22);
            this.mnuEditNotes.Text = "Redigera noteringar";
            this.mnuEditNotes.Click += new System.EventHandler(this.mnuEditNotes_Click);
            // 
            // mnuCorrection
            // 
            this.mnuCorrection.Name = "mnuCorrection";
            this.mnuCorrection.Size = new System.Drawing.Size(359, 22);
            this.mnuCorrection.Text = "Korrigera";
            this.mnuCorrection.Click += new System.EventHandler(this.mnuCorrection_Click);
            // 
            // mnuSelectPatientAfterCheck
            // 
            this.mnuSelectPatientAfterCheck.Name = "mnuSelectPatientAfterCheck";
            this.mnuSelectPatientAfterCheck.Size = new System.Drawing.Size(202, 22);
            this.mnuSelectPatientAfterCheck.Text = "Select patient";
            this.mnuSelectPatientAfterCheck.Click += new System.EventHandler(this.mnuSelectPatient_Click);
            // 
            // mnuEditNotesAfterCheck
            // 
            this.mnuEditNotesAfterCheck.Name = "mnuEditNotesAfterCheck";
            this.mnuEditNotesAfterCheck.Size = new System.Drawing.Size(202, 22);
            this.mnuEditNotesAfterCheck.Text = "Redigera noteringar";
            this.mnuEditNotesAfterCheck.Click += new System.EventHandler(this.mnuEditNotes_Click);
            // 
            // btnHandleInvoice
            // 
            this.btnHandleInvoice.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.btnHandleInvoice.BackColor = System.Drawing.Color.Transparent;
            this.btnHandleInvoice.DockingControl = null;
            this.btnHandleInvoice.Location = new System.Drawing.Point(819, 213);
            this.btnHandleInvoice.Name = "btnHandleInvoice";
            this.btnHandleInvoice.Size = new System.Drawing.Size(154, 23);
            this.btnHandleInvoice.TabIndex = 27;
            this.btnHandleInvoice.Text = "Utför korrigering/fakturering";
            this.btnHandleInvoice.UseVisualStyleBackColor = false;
            this.btnHandleInvoice.Visible = false;
            this.btnHandleInvoice.Click += new System.EventHandler(this.btnHandleInvoice_Click);
            // 
            // groupBox1
            // 
            this.groupBox1.Controls.Add(this.chkDate);
            this.groupBox1.Controls.Add(this.dtmFrom);
            this.groupBox1.Controls.Add(this.dtmTo);
            this.groupBox1.Controls.Add(this.label1);
            this.groupBox1.Location = new System.Drawing.Point(5, 181);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(416, 43);
            this.groupBox1.TabIndex = 31;
            this.groupBox1.TabStop = false;
            this.groupBox1.Text = "Datumurval";
            // 
            // groupBox2
            // 
            this.groupBox2.Controls.Add(this.rbnActivePatient);
            this.groupBox2.Controls.Add(this.rbnAllPatients);
            this.groupBox2.Location = new System.Drawing.Point(6, 11);
            this.groupBox2.Name = "groupBox2";
            this.groupBox2.Size = new System.Drawing.Size(158, 63);
            this.groupBox2.TabIndex = 32;
            this.groupBox2.TabStop = false;
            // 
            // rbnActivePatient
            // 
            this.rbnActivePatient.AutoSize = true;
            this.rbnActivePatient.Location = new System.Drawing.Point(7, 37);
            this.rbnActivePatient.Name = "rbnActivePatient";
            this.rbnActivePatient.Size = new System.Drawing.Size(84, 17);
            this.rbnActivePatient.TabIndex = 1;
            this.rbnActivePatient.Text = "Aktiv patient";
            this.rbnActivePatient.UseVisualStyleBackColor = true;
            // 
            // rbnAllPatients
            // 
            this.rbnAllPatients.AutoSize = true;
            this.rbnAllPatients.Checked = true;
            this.rbnAllPatients.Location = new System.Drawing.Point(7, 15);
            this.rbnAllPatients.Name = "rbnAllPatients";
            this.rbnAllPatients.Size = new System.Drawing.Size(86, 17);
            this.rbnAllPatients.TabIndex = 0;
            this.rbnAllPatients.TabStop = true;
            this.rbnAllPatients.Text = "Alla patienter";
            this.rbnAllPatients.UseVisualStyleBackColor = true;
            // 
            // groupBox3
            // 
            this.groupBox3.Controls.Add(this.rbStatisticalVisits);
            this.groupBox3.Controls.Add(this.rbnAfterCheck);
            this.groupBox3.Controls.Add(this.rbnPAClaim);
            this.groupBox3.Controls.Add(this.rbnClaim);
            this.groupBox3.Location = new System.Drawing.Point(6, 75);
            this.groupBox3.Name = "groupBox3";
            this.groupBox3.Size = new System.Drawing.Size(158, 100);
            this.groupBox3.TabIndex = 33;
            this.groupBox3.TabStop = false;
            // 
            // rbStatisticalVisits
            // 
            this.rbStatisticalVisits.AutoSize = true;
            this.rbStatisticalVisits.Location = new System.Drawing.Point(7, 77);
            this.rbStatisticalVisits.Name = "rbStatisticalVisits";
            this.rbStatisticalVisits.Size = new System.Drawing.Size(111, 17);
            this.rbStatisticalVisits.TabIndex = 3;
            this.rbStatisticalVisits.Text = "Landstingsstatistik";
            this.rbStatisticalVisits.UseVisualStyleBackColor = true;
            this.rbStatisticalVisits.CheckedChanged += new System.EventHandler(this.rbStatisticalVisits_CheckedChanged);
            // 
            // rbnAfterCheck
            // 
            this.rbnAfterCheck.AutoSize = true;
            this.rbnAfterCheck.Location = new System.Drawing.Point(7, 57);
            this.rbnAfterCheck.Name = "rbnAfterCheck";
            this.rbnAfterCheck.Size = new System.Drawing.Size(110, 17);
            this.rbnAfterCheck.TabIndex = 2;
            this.rbnAfterCheck.Text = "Efterhandskontroll";
            this.rbnAfterCheck.UseVisualStyleBackColor = true;
            // 
            // rbnPAClaim
            // 
            this.rbnPAClaim.AutoSize = true;
            this.rbnPAClaim.Location = new System.Drawing.Point(7, 35);
            this.rbnPAClaim.Name = "rbnPAClaim";
            this.rbnPAClaim.Size = new System.Drawing.Size(110, 17);
            this.rbnPAClaim.TabIndex = 1;
            this.rbnPAClaim.Text = "Förhandsprövning";
            this.rbnPAClaim.UseVisualStyleBackColor = true;
            // 
            // rbnClaim
            // 
            this.rbnClaim.AutoSize = true;
            this.rbnClaim.Checked = true;
            this.rbnClaim.Location = new System.Drawing.Point(7, 14);
            this.rbnClaim.Name = "rbnClaim";
            this.rbnClaim.Size = new System.Drawing.Size(116, 17);
            this.rbnClaim.TabIndex = 0;
            this.rbnClaim.TabStop = true;
            this.rbnClaim.Text = "Ersättningsbegäran";
            this.rbnClaim.UseVisualStyleBackColor = true;
            // 
            // groupBox4
            // 
            this.groupBox4.Controls.Add(this.chkStatusError);
            this.groupBox4.Controls.Add(this.chkStatusManualHandle);
            this.groupBox4.Controls.Add(this.chkHandled);
            this.groupBox4.Controls.Add(this.chkStatusNone);
            this.groupBox4.Controls.Add(this.chkStatusApproved);
            this.groupBox4.Controls.Add(this.chkActive);
            this.groupBox4.Location = new System.Drawing.Point(170, 11);
            this.groupBox4.Name = "groupBox4";
            this.groupBox4.Size = new System.Drawing.Size(251, 164);
            this.groupBox4.TabIndex = 34;
            this.groupBox4.TabStop = false;
            this.groupBox4.Text = "Status";
            // 
            // chkStatusManualHandle
            // 
            this.chkStatusManualHandle.Checked = true;
            this.chkStatusManualHandle.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkStatusManualHandle.DockingControl = null;
            this.chkStatusManualHandle.Location = new System.Drawing.Point(30, 87);
            this.chkStatusManualHandle.Name = "chkStatusManualHandle";
            this.chkStatusManualHandle.Size = new System.Drawing.Size(186, 18);
            this.chkStatusManualHandle.TabIndex = 0;
            this.chkStatusManualHandle.Text = "Manuell hantering";
            this.chkStatusManualHandle.UseVisualStyleBackColor = true;
            // 
            // chkHandled
            // 
            this.chkHandled.DockingControl = null;
            this.chkHandled.Location = new System.Drawing.Point(10, 105);
            this.chkHandled.Name = "chkHandled";
            this.chkHandled.Size = new System.Drawing.Size(190, 18);
            this.chkHandled.TabIndex = 0;
            this.chkHandled.Text = "Hanterade";
            this.chkHandled.UseVisualStyleBackColor = true;
            // 
            // chkStatusApproved
            // 
            this.chkStatusApproved.Checked = true;
            this.chkStatusApproved.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkStatusApproved.DockingControl = null;
            this.chkStatusApproved.Location = new System.Drawing.Point(30, 51);
            this.chkStatusApproved.Name = "chkStatusApproved";
            this.chkStatusApproved.Size = new System.Drawing.Size(170, 18);
            this.chkStatusApproved.TabIndex = 0;
            this.chkStatusApproved.Text = "Godkända svar";
            this.chkStatusApproved.UseVisualStyleBackColor = true;
            // 
            // chkActive
            // 
            this.chkActive.Checked = true;
            this.chkActive.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkActive.DockingControl = null;
            this.chkActive.Location = new System.Drawing.Point(15, 15);
            this.chkActive.Name = "chkActive";
            this.chkActive.Size = new System.Drawing.Size(201, 18);
            this.chkActive.TabIndex = 0;
            this.chkActive.Text = "Pågående";
            this.chkActive.UseVisualStyleBackColor = true;
            this.chkActive.CheckedChanged += new System.EventHandler(this.chkActive_CheckedChanged);
            // 
            // groupBox5
            // 
            this.groupBox5.Controls.Add(this.groupBox2);
            this.groupBox5.Controls.Add(this.groupBox4);
            this.groupBox5.Controls.Add(this.groupBox3);
            this.groupBox5.Controls.Add(this.groupBox1);
            this.groupBox5.Location = new System.Drawing.Point(6, 5);
            this.groupBox5.Name = "groupBox5";
            this.groupBox5.Size = new System.Drawing.Size(429, 231);
            this.groupBox5.TabIndex = 35;
            this.groupBox5.TabStop = false;
            this.groupBox5.Text = "Urval";
            // 
            // mnuAfterCheck
            // 
            this.mnuAfterCheck.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuSelectPatientAfterCheck,
            this.mnuOpenAfterCheck,
            this.mnuItemSetClaimId,
            this.mnuMarkAsReady,
            this.mnuMarkAsNotReady,
            this.mnuEditNotesAfterCheck,
            this.mnuDeleteAfterCheck});
            this.mnuAfterCheck.Name = "mnuAfterCheck";
            this.mnuAfterCheck.Size = new System.Drawing.Size(203, 158);
            this.mnuAfterCheck.Opening += new System.ComponentModel.CancelEventHandler(this.mnuAfterCheck_Opening);
            // 
            // mnuOpenAfterCheck
            // 
            this.mnuOpenAfterCheck.Name = "mnuOpenAfterCheck";
            this.mnuOpenAfterCheck.Size = new System.Drawing.Size(202, 22);
            this.mnuOpenAfterCheck.Text = "Visa efterhandskontroll";
            this.mnuOpenAfterCheck.Click += new System.EventHandler(this.mnuOpenAfterCheck_Click);
            // 
            // mnuItemSetClaimId
            // 
            this.mnuItemSetClaimId.Name = "mnuItemSetClaimId";
            this.mnuItemSetClaimId.Size = new System.Drawing.Size(202, 22);
            this.mnuItemSetClaimId.Text = "Lägg till ärendeid";
            this.mnuItemSetClaimId.Click += new System.EventHandler(this.mnuItemSetClaimId_Click);
            // 
            // mnuMarkAsReady
            // 
            this.mnuMarkAsReady.Name = "mnuMarkAsReady";
            this.mnuMarkAsReady.Size = new System.Drawing.Size(202, 22);
            this.mnuMarkAsReady.Text = "Markera som avslutad";
            this.mnuMarkAsReady.Click += new System.EventHandler(this.mnuMarkAsReady_Click);
            // 
            // mnuMarkAsNotReady
            // 
            this.mnuMarkAsNotReady.Name = "mnuMarkAsNotReady";
            this.mnuMarkAsNotReady.Size = new System.Drawing.Size(202, 22);
            this.mnuMarkAsNotReady.Text = "Markera som ej avslutad";
            this.mnuMarkAsNotReady.Click += new System.EventHandler(this.mnuMarkAsNotReady_Click);
            // 
            // mnuDeleteAfterCheck
            // 
            this.mnuDeleteAfterCheck.Name = "mnuDeleteAfterCheck";
            this.mnuDeleteAfterCheck.Size = new System.Drawing.Size(202, 22);
            this.mnuDeleteAfterCheck.Text = "Radera";
            this.mnuDeleteAfterCheck.Click += new System.EventHandler(this.mnuDeleteAfterCheck_Click);
            // 
            // gridStatisticalVisits
            // 
            this.gridStatisticalVisits.AllowUserToAddRows = false;
            this.gridStatisticalVisits.AllowUserToDeleteRows = false;
            this.gridStatisticalVisits.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            dataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle7.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.gridStatisticalVisits.ColumnHeadersDefaultCellStyle = dataGridViewCellStyle7;
            this.gridStatisticalVisits.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            dataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window;
            dataGridViewCellStyle8.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText;
            dataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight;
            dataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.False;
            this.gridStatisticalVisits.DefaultCellStyle = dataGridViewCellStyle8;
            this.gridStatisticalVisits.Location = new System.Drawing.Point(6, 261);
            this.gridStatisticalVisits.MultiSelect = false;
            this.gridStatisticalVisits.Name = "gridStatisticalVisits";
            this.gridStatisticalVisits.ReadOnly = true;
            dataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft;
            dataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control;
            dataGridViewCellStyle9.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            dataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText;
            dataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.LightSteelBlue;
            dataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText;
            dataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.True;
            this.gridStatisticalVisits.RowHeadersDefaultCellStyle = dataGridViewCellStyle9;
            this.gridStatisticalVisits.RowHeadersWidth = 38;
            this.gridStatisticalVisits.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing;
            this.gridStatisticalVisits.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridStatisticalVisits.Size = new System.Drawing.Size(970, 265);
            this.gridStatisticalVisits.TabIndex = 36;
            this.gridStatisticalVisits.Visible = false;
            this.gridStatisticalVisits.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.gridStatisticalVisits_CellFormatting);
            this.gridStatisticalVisits.RowContextMenuStripNeeded += new System.Windows.Forms.DataGridViewRowContextMenuStripNeededEventHandler(this.gridStatisticalVisits_RowContextMenuStripNeeded);
            // 
            // btnDeleteSubmittedStatisticalVisits
            // 
            this.btnDeleteSubmittedStatisticalVisits.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnDeleteSubmittedStatisticalVisits.BackColor = System.Drawing.Color.Transparent;
            this.btnDeleteSubmittedStatisticalVisits.DockingControl = null;
            this.btnDeleteSubmittedStatisticalVisits.Location = new System.Drawing.Point(441, 532);
            this.btnDeleteSubmittedStatisticalVisits.Name = "btnDeleteSubmittedStatisticalVisits";
            this.btnDeleteSubmittedStatisticalVisits.Size = new System.Drawing.Size(102, 23);
            this.btnDeleteSubmittedStatisticalVisits.TabIndex = 37;
            this.btnDeleteSubmittedStatisticalVisits.Text = "Rensa skickade";
            this.btnDeleteSubmittedStatisticalVisits.UseVisualStyleBackColor = false;
            this.btnDeleteSubmittedStatisticalVisits.Visible = false;
            this.btnDeleteSubmittedStatisticalVisits.Click += new System.EventHandler(this.btnDeleteSubmittedStatisticalVisits_Click);
            // 
            // btnSubmitStatisticalVisits
            // 
            this.btnSubmitStatisticalVisits.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnSubmitStatisticalVisits.BackColor = System.Drawing.Color.Transparent;
            this.btnSubmitStatisticalVisits.DockingControl = null;
            this.btnSubmitStatisticalVisits.Location = new System.Drawing.Point(333, 532);
            this.btnSubmitStatisticalVisits.Name = "btnSubmitStatisticalVisits";
            this.btnSubmitStatisticalVisits.Size = new System.Drawing.Size(102, 23);
            this.btnSubmitStatisticalVisits.TabIndex = 38;
            this.btnSubmitStatisticalVisits.Text = "Skicka LT-statistik";
            this.btnSubmitStatisticalVisits.UseVisualStyleBackColor = false;
            this.btnSubmitStatisticalVisits.Visible = false;
            this.btnSubmitStatisticalVisits.Click += new System.EventHandler(this.btnSubmitStatisticalVisits_Click);
            // 
            // btnCreateStatisticalVisits
            // 
            this.btnCreateStatisticalVisits.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.btnCreateStatisticalVisits.BackColor = System.Drawing.Color.Transparent;
            this.btnCreateStatisticalVisits.DockingControl = null;
            this.btnCreateStatisticalVisits.Location = new System.Drawing.Point(225, 532);
            this.btnCreateStatisticalVisits.Name = "btnCreateStatisticalVisits";
            this.btnCreateStatisticalVisits.Size = new System.Drawing.Size(102, 23);
            this.btnCreateStatisticalVisits.TabIndex = 39;
            this.btnCreateStatisticalVisits.Text = "Hämta LT-statistik";
            this.btnCreateStatisticalVisits.UseVisualStyleBackColor = false;
            this.btnCreateStatisticalVisits.Visible = false;
            this.btnCreateStatisticalVisits.Click += new System.EventHandler(this.btnCreateStatisticalVisits_Click);
            // 
            // mnuStatisticalVisit
            // 
            this.mnuStatisticalVisit.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.selectPatientToolStripMenuItem});
            this.mnuStatisticalVisit.Name = "mnuStatisticalVisit";
            this.mnuStatisticalVisit.Size = new System.Drawing.Size(134, 26);
            // 
            // selectPatientToolStripMenuItem
            // 
            this.selectPatientToolStripMenuItem.Name = "selectPatientToolStripMenuItem";
            this.selectPatientToolStripMenuItem.Size = new System.Drawing.Size(133, 22);
            this.selectPatientToolStripMenuItem.Text = "Välj patient";
            this.selectPatientToolStripMenuItem.Click += new System.EventHandler(this.mnuSelectPatientStatisticalVisit_Click);
            // 
            // progressBar1
            // 
            this.progressBar1.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.progressBar1.Location = new System.Drawing.Point(8, 532);
            this.progressBar1.Name = "progressBar1";
            this.progressBar1.Size = new System.Drawing.Size(200, 23);
            this.progressBar1.TabIndex = 40;
            this.progressBar1.Visible = false;
            // 
            // mnuPreAssessment
            // 
            this.mnuPreAssessment.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuSelectPatientPreAssement,
            this.mnuShowPreAssesment,
            this.mnuMarkPreassessmentAsNotSent,
            this.mnuPreAssesmentMarkAsFinished,
            this.mnuPreAssesmentMarkAsNotFinished,
            this.mnuPreAssementEditNotes,
            this.mnuCheckPreAssessmentResponse,
            this.mnuDeletePreAssessment});
            this.mnuPreAssessment.Name = "mnuAfterCheck";
            this.mnuPreAssessment.Size = new System.Drawing.Size(209, 202);
            this.mnuPreAssessment.Opening += new System.ComponentModel.CancelEventHandler(this.mnuPreAssessment_Opening);
            // 
            // mnuSelectPatientPreAssement
            // 
            this.mnuSelectPatientPreAssement.Name = "mnuSelectPatientPreAssement";
            this.mnuSelectPatientPreAssement.Size = new System.Drawing.Size(208, 22);
            this.mnuSelectPatientPreAssement.Text = "Select patient";
            this.mnuSelectPatientPreAssement.Click += new System.EventHandler(this.mnuSelectPatient_Click);
            // 
            // mnuShowPreAssesment
            // 
            this.mnuShowPreAssesment.Name = "mnuShowPreAssesment";
            this.mnuShowPreAssesment.Size = new System.Drawing.Size(208, 22);
            this.mnuShowPreAssesment.Text = "Visa förhandsprövning";
            this.mnuShowPreAssesment.Click += new System.EventHandler(this.mnuShowPreAssesment_Click);
            // 
            // mnuMarkPreassessmentAsNotSent
            // 
            this.mnuMarkPreassessmentAsNotSent.Name = "mnuMarkPreassessmentAsNotSent";
            this.mnuMarkPreassessmentAsNotSent.Size = new System.Drawing.Size(208, 22);
            this.mnuMarkPreassessmentAsNotSent.Text = "Markera som inte skickad";
            this.mnuMarkPreassessmentAsNotSent.Click += new System.EventHandler(this.mnuChangeTVRStatus_Click);
            // 
            // mnuPreAssesmentMarkAsFinished
            // 
            this.mnuPreAssesmentMarkAsFinished.Name = "mnuPreAssesmentMarkAsFinished";
            this.mnuPreAssesmentMarkAsFinished.Size = new System.Drawing.Size(208, 22);
            this.mnuPreAssesmentMarkAsFinished.Text = "Markera som avslutad";
            this.mnuPreAssesmentMarkAsFinished.Click += new System.EventHandler(this.mnuMarkAsReady_Click);
            // 
            // mnuPreAssesmentMarkAsNotFinished
            // 
            this.mnuPreAssesmentMarkAsNotFinished.Name = "mnuPreAssesmentMarkAsNotFinished";
            this.mnuPreAssesmentMarkAsNotFinished.Size = new System.Drawing.Size(208, 22);
            this.mnuPreAssesmentMarkAsNotFinished.Text = "Markera som ej avslutad";
            this.mnuPreAssesmentMarkAsNotFinished.Click += new System.EventHandler(this.mnuMarkAsNotReady_Click);
            // 
            // mnuPreAssementEditNotes
            // 
            this.mnuPreAssementEditNotes.Name = "mnuPreAssementEditNotes";
            this.mnuPreAssementEditNotes.Size = new System.Drawing.Size(208, 22);
            this.mnuPreAssementEditNotes.Text = "Redigera noteringar";
            this.mnuPreAssementEditNotes.Click += new System.EventHandler(this.mnuEditNotes_Click);
            // 
            // mnuCheckPreAssessmentResponse
            // 
            this.mnuCheckPreAssessmentResponse.Name = "mnuCheckPreAssessmentResponse";
            this.mnuCheckPreAssessmentResponse.Size = new System.Drawing.Size(208, 22);
            this.mnuCheckPreAssessmentResponse.Text = "Sök efter svar från FK";
            this.mnuCheckPreAssessmentResponse.Click += new System.EventHandler(this.mnuGetClaimID_Click);
            // 
            // mnuDeletePreAssessment
            // 
            this.mnuDeletePreAssessment.Name = "mnuDeletePreAssessment";
            this.mnuDeletePreAssessment.Size = new System.Drawing.Size(208, 22);
            this.mnuDeletePreAssessment.Text = "Radera";
            this.mnuDeletePreAssessment.Click += new System.EventHandler(this.mnuDeleteTVR_Click);
            // 
            // frmTVR2008List
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.ClientSize = new System.Drawing.Size(978, 562);
            this.Controls.Add(this.btnCreateStatisticalVisits);
            this.Controls.Add(this.btnSubmitStatisticalVisits);
            this.Controls.Add(this.btnDeleteSubmittedStatisticalVisits);
            this.Controls.Add(this.gridTVRRows);
            this.Controls.Add(this.groupBox5);
            this.Controls.Add(this.lblFilterInfo);
            this.Controls.Add(this.cmdChoose);
            this.Controls.Add(this.cmdSubmitAll);
            this.Controls.Add(this.btnHandleInvoice);
            this.Controls.Add(this.cmdSubmitYesterday);
            this.Controls.Add(this.grpPayments);
            this.Controls.Add(this.btnGetMessage);
            this.Controls.Add(this.btnClose);
            this.Controls.Add(this.btnHandlePayment);
            this.Controls.Add(this.gridStatisticalVisits);
            this.Controls.Add(this.progressBar1);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.MinimumSize = new System.Drawing.Size(968, 38);
            this.Name = "frmTVR2008List";
            this.Text = "TVR 2008 lista";
            this.Activated += new System.EventHandler(this.frmTVR2008List_Activated);
            this.FormClosing += new System.Windows.Forms.FormClosingEventHandler(this.frmTVR2008List_FormClosing);
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.frmTVR2008List_FormClosed);
            this.Load += new System.EventHandler(this.frmTVR2008List_Load);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmTVR2008List_KeyDown);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridTVRRows)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridPayments)).EndInit();
            this.paymentMenu.ResumeLayout(false);
            this.grpPayments.ResumeLayout(false);
            this.cmsMenu.ResumeLayout(false);
            this.groupBox1.ResumeLayout(false);
            this.groupBox2.ResumeLayout(false);
            this.groupBox2.PerformLayout();
            this.groupBox3.ResumeLayout(false);
            this.groupBox3.PerformLayout();
            this.groupBox4.ResumeLayout(false);
            this.groupBox5.ResumeLayout(false);
            this.mnuAfterCheck.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gridStatisticalVisits)).EndInit();
            this.mnuStatisticalVisit.ResumeLayout(false);
            this.mnuPreAssessment.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
