using System;
using System.Collections.Generic;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using System.Runtime.CompilerServices;
using System.ComponentModel;

using OPUS.UI.Main;
using OPUS.UI.General;
using System.Drawing.Printing;
using OPUS.BusinessLogic;
// a class of this part, not a namespace: using TimeSlots;

// a class of this part, not a namespace: using OPUSColours;
using OPUS.UI.Scheduler;
using OPUS.Original;

namespace OPUS.UI.Scheduler
{
    internal partial class frmBooking : frmBase
    {
        /// <summary>
        /// Builds the booking dialog's controls and wires their events; layout is suspended until
        /// every control is added, then resumed once.
        /// </summary>
        private void InitializeComponent()
        {
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmBooking));
            this.grpBooking = new OPUS.UI.General.OpusGroupBox();
            this.cboBusiness = new OPUS.UI.General.OpusComboBox();
            this.lblBusiness = new OPUS.UI.General.OpusLabel();
            this.lblWeekDayInfo = new OPUS.UI.General.OpusLabel();
            this.lblWeekDay = new OPUS.UI.General.OpusLabel();
            this.cmdNextFree = new OPUS.UI.General.OpusButton();
            this.cboEnd = new OPUS.UI.General.OpusOnlyTimePicker();
            this.cboStart = new OPUS.UI.General.OpusOnlyTimePicker();
            this.cmdBookingCategory = new OPUS.UI.General.OpusButton();
            this.cboCategory = new OPUS.UI.General.OpusComboBox();
            this.lblCategory = new OPUS.UI.General.OpusLabel();
            this.lblLength = new OPUS.UI.General.OpusLabel();
            this.lblTime = new OPUS.UI.General.OpusLabel();
            this.cboEmployee = new OPUS.UI.General.OpusComboBox();
            this.lblEmployee = new OPUS.UI.General.OpusLabel();
            this.cboResource = new OPUS.UI.General.OpusComboBox();
            this.txtLength = new OPUS.UI.General.OpusTextBox();
            this.dtpDate = new OPUS.UI.General.OpusDateTimePicker();
            this.lblResource = new OPUS.UI.General.OpusLabel();
            this.lblDate = new OPUS.UI.General.OpusLabel();
            this.grpBookingText = new OPUS.UI.General.OpusGroupBox();
            this.txtBooking = new OPUS.UI.General.OpusTextBox();
            this.cmdDelete = new OPUS.UI.General.OpusButton();
            this.cmdCancel = new OPUS.UI.General.OpusButton();
            this.grpRecall = new OPUS.UI.General.OpusGroupBox();
            this.chkMoveNextRecall = new OPUS.UI.General.OpusCheckBox();
            this.opYes = new OPUS.UI.General.OpusRadioButton();
            this.opNo = new OPUS.UI.General.OpusRadioButton();
            this.grpSMS = new OPUS.UI.General.OpusGroupBox();
            this.cmdSMS = new OPUS.UI.General.OpusButton();
            this.chkSMS = new OPUS.UI.General.OpusCheckBox();
            this.cmdWaitinglist = new OPUS.UI.General.OpusButton();
            this.cmdNewPatient = new OPUS.UI.General.OpusButton();
            this.cmdAppText = new OPUS.UI.General.OpusButton();
            this.cmdCancelled = new OPUS.UI.General.OpusButton();
            this.cmdAbsentee = new OPUS.UI.General.OpusButton();
            this.grpPatient = new OPUS.UI.General.OpusGroupBox();
            this.chkCancelInWeb = new OPUS.UI.General.OpusCheckBox();
            this.cmdPlannedTreatment = new OPUS.UI.General.OpusButton();
            this.chkChangeInWeb = new OPUS.UI.General.OpusCheckBox();
            this.cmdList = new OPUS.UI.General.OpusButton();
            this.cmdQuickCall = new OPUS.UI.General.OpusButton();
            this.lblCustPersonalNo = new OPUS.UI.General.OpusLabel();
            this.chkRemoveFromList = new OPUS.UI.General.OpusCheckBox();
            this.lblCustName = new OPUS.UI.General.OpusLabel();
            this.lblCustNo = new OPUS.UI.General.OpusLabel();
            this.lblPatientName = new OPUS.UI.General.OpusLabel();
            this.lblPatientPersonalNo = new OPUS.UI.General.OpusLabel();
            this.lblPatientNo = new OPUS.UI.General.OpusLabel();
            this.chkPrint = new OPUS.UI.General.OpusCheckBox();
            this.grpTreatment = new OPUS.UI.General.OpusGroupBox();
            this.optOwn = new OPUS.UI.General.OpusRadioButton();
            this.optHigh = new OPUS.UI.General.OpusRadioButton();
            this.optMiddle = new OPUS.UI.General.OpusRadioButton();
            this.optLow = new OPUS.UI.General.OpusRadioButton();
            this.cmdAppBookText = new OPUS.UI.General.OpusButton();
            this.cmdAdd = new OPUS.UI.General.OpusButton();
            this.txtAmount = new OPUS.UI.General.OpusTextBox();
            this.lblAmount = new OPUS.UI.General.OpusLabel();
            this.lblOwn = new OPUS.UI.General.OpusLabel();
            this.lblHigh = new OPUS.UI.General.OpusLabel();
            this.lblMiddle = new OPUS.UI.General.OpusLabel();
            this.lblLow = new OPUS.UI.General.OpusLabel();
            this.cboPriceList = new OPUS.UI.General.OpusComboBox();
            this.lblPriceList = new OPUS.UI.General.OpusLabel();
            this.gridTreatment = new OPUS.UI.General.OpusDataGrid();
            this.lblTotal = new OPUS.UI.General.OpusLabel();
            this.lblTotalCaption = new OPUS.UI.General.OpusLabel();
            this.cmdDeleteTreatment = new OPUS.UI.General.OpusButton();
            this.treeTreatment = new OPUS.UI.General.OPUSTreeView();
            this.grpPride = new OPUS.UI.General.OpusGroupBox();
            this.grpLine = new OPUS.UI.General.OpusGroupBox();
            this.lblPrideProvider = new OPUS.UI.General.OpusLabel();
            this.cboPrideProvider1 = new OPUS.UI.General.OpusComboBox();
            this.cboPrideProvider2 = new OPUS.UI.General.OpusComboBox();
            this.lblPrideProvider2Symbol = new OPUS.UI.General.OpusLabel();
            this.lblPrideProvider1Symbol = new OPUS.UI.General.OpusLabel();
            this.lblPrideFree2 = new OPUS.UI.General.OpusLabel();
            this.lblPrideFree2Symbol = new OPUS.UI.General.OpusLabel();
            this.lblPrideFree1 = new OPUS.UI.General.OpusLabel();
            this.lblPrideFree1Symbol = new OPUS.UI.General.OpusLabel();
            this.lblPrideDentistSymbol = new OPUS.UI.General.OpusLabel();
            this.lblPride = new OPUS.UI.General.OpusLabel();
            this.txtPride = new OPUS.UI.General.OpusTextBox();
            this.cmdPreDef = new OPUS.UI.General.OpusButton();
            this.groupBox1 = new System.Windows.Forms.GroupBox();
            this.opusAppGrid = new OpusAppGrid();
            this.grpQCS = new OPUS.UI.General.OpusGroupBox();
            this.chkQCS = new OPUS.UI.General.OpusCheckBox();
            this.grpReg = new OPUS.UI.General.OpusGroupBox();
            this.lblRevDate = new OPUS.UI.General.OpusLabel();
            this.lblRegDate = new OPUS.UI.General.OpusLabel();
            this.lblRegDateLabel = new OPUS.UI.General.OpusLabel();
            this.lblUser = new OPUS.UI.General.OpusLabel();
            this.lblUserLabel = new OPUS.UI.General.OpusLabel();
            this.splitter1 = new System.Windows.Forms.Splitter();
            this.panelLeft = new System.Windows.Forms.Panel();
            this.cmdSplitter = new OPUS.UI.General.OpusButton();
            this.panelRight = new System.Windows.Forms.Panel();
            this.grpAppText = new OPUS.UI.General.OpusGroupBox();
            this.listViewBookingCategory = new OPUS.UI.General.OpusListView();
            this.cMenuBookingCategory = new OPUS.UI.General.OpusContextMenu();
            this.mnuItemResetToDefault = new System.Windows.Forms.MenuItem();
            this.cmdTreatments = new OPUS.UI.General.OpusButton();
            this.lstAppText = new OPUS.UI.General.OpusListBox();
            this.cmdUndo = new OPUS.UI.General.OpusButton();
            this.cmdOK = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpBooking.SuspendLayout();
            this.grpBookingText.SuspendLayout();
            this.grpRecall.SuspendLayout();
            this.grpSMS.SuspendLayout();
            this.grpPatient.SuspendLayout();
            this.grpTreatment.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridTreatment)).BeginInit();
            this.grpPride.SuspendLayout();
            this.groupBox1.SuspendLayout();
            this.grpQCS.SuspendLayout();
            this.grpReg.SuspendLayout();
            this.panelLeft.SuspendLayout();
            this.panelRight.SuspendLayout();
            this.grpAppText.SuspendLayout();
            this.SuspendLayout();
            // 
            // errorProvider
            // 
            this.errorProvider.ValidateOnLeave = false;
            // 
            // grpBooking
            // 
            this.grpBooking.Controls.Add(this.cboBusiness);
            this.grpBooking.Controls.Add(this.lblBusiness);
            this.grpBooking.Controls.Add(this.lblWeekDayInfo);
            this.grpBooking.Controls.Add(this.lblWeekDay);
            this.grpBooking.Controls.Add(this.cmdNextFree);
            this.grpBooking.Controls.Add(this.cboEnd);
            this.grpBooking.Controls.Add(this.cboStart);
            this.grpBooking.Controls.Add(this.cmdBookingCategory);
            this.grpBooking.Controls.Add(this.cboCategory);
            this.grpBooking.Controls.Add(this.lblCategory);
            this.grpBooking.Controls.Add(this.lblLength);
            this.grpBooking.Controls.Add(this.lblTime);
            this.grpBooking.Controls.Add(this.cboEmployee);
            this.grpBooking.Controls.Add(this.lblEmployee);
            this.grpBooking.Controls.Add(this.cboResource);
            this.grpBooking.Controls.Add(this.txtLength);
            this.grpBooking.Controls.Add(this.dtpDate);
            this.grpBooking.Controls.Add(this.lblResource);
            this.grpBooking.Controls.Add(this.lblDate);
            this.grpBooking.Location = new System.Drawing.Point(7, 12);
            this.grpBooking.Name = "grpBooking";
            this.grpBooking.Size = new System.Drawing.Size(562, 144);
            this.grpBooking.TabIndex = 14;
            this.grpBooking.TabStop = false;
            this.grpBooking.Text = "Booking";
            // 
            // cboBusiness
            // 
            this.errorProvider.SetAllowEmpty(this.cboBusiness, true);
            this.cboBusiness.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboBusiness, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetIconAlignment(this.cboBusiness, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
            this.cboBusiness.IntegralHeight = false;
            this.cboBusiness.Location = new System.Drawing.Point(354, 71);
            this.errorProvider.SetMaxSize(this.cboBusiness, 0);
            this.errorProvider.SetMinSize(this.cboBusiness, 0);
            this.cboBusiness.Name = "cboBusiness";
            this.cboBusiness.Size = new System.Drawing.Size(201, 21);
            this.cboBusiness.TabIndex = 25;
            this.cboBusiness.SelectedIndexChanged += new System.EventHandler(this.cboBusiness_SelectedIndexChanged);
            // 
            // lblBusiness
            // 
            this.lblBusiness.BorderColor = System.Drawing.Color.Black;
            this.lblBusiness.BorderWidth = 1;
            this.lblBusiness.Location = new System.Drawing.Point(251, 75);
            this.lblBusiness.Name = "lblBusiness";
            this.lblBusiness.Size = new System.Drawing.Size(100, 16);
            this.lblBusiness.TabIndex = 24;
            this.lblBusiness.Text = "Business:";
            // 
            // lblWeekDayInfo
            // 
            this.lblWeekDayInfo.BorderColor = System.Drawing.Color.Black;
            this.lblWeekDayInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblWeekDayInfo.BorderWidth = 1;
            this.lblWeekDayInfo.Location = new System.Drawing.Point(115, 44);
            this.lblWeekDayInfo.Name = "lblWeekDayInfo";
            this.lblWeekDayInfo.Size = new System.Drawing.Size(89, 16);
            this.lblWeekDayInfo.TabIndex = 23;
            // 
            // lblWeekDay
            // 
            this.lblWeekDay.BorderColor = System.Drawing.Color.Black;
            this.lblWeekDay.BorderWidth = 1;
            this.lblWeekDay.Location = new System.Drawing.Point(10, 44);
            this.lblWeekDay.Name = "lblWeekDay";
            this.lblWeekDay.Size = new System.Drawing.Size(99, 16);
            this.lblWeekDay.TabIndex = 22;
            this.lblWeekDay.Text = "Weekday:";
            // 
            // cmdNextFree
            // 
            this.cmdNextFree.DockingControl = null;
            this.cmdNextFree.Location = new System.Drawing.Point(113, 112);
            this.cmdNextFree.Name = "cmdNextFree";
            this.cmdNextFree.Size = new System.Drawing.Size(138, 23);
            this.cmdNextFree.TabIndex = 21;
            this.cmdNextFree.Text = "Search next free time";
            this.cmdNextFree.Click += new System.EventHandler(this.cmdNextFree_Click);
            // 
            // cboEnd
            // 
            this.cboEnd.CustomFormat = "HH:mm";
            this.cboEnd.Format = System.Windows.Forms.DateTimePickerFormat.Custom;
            this.cboEnd.Location = new System.Drawing.Point(182, 64);
            this.cboEnd.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
            this.cboEnd.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
            this.cboEnd.Name = "cboEnd";
            this.cboEnd.ShowUpDown = true;
            this.cboEnd.Size = new System.Drawing.Size(60, 20);
            this.cboEnd.TabIndex = 18;
            this.cboEnd.Value = new System.DateTime(2010, 1, 1, 0, 0, 0, 0);
            this.cboEnd.ValueChanged += new System.EventHandler(this.cboEnd_ValueChanged);
            // 
            // cboStart
            // 
            this.cboStart.CustomFormat = "HH:mm";
            this.cboStart.Format = System.Windows.Forms.DateTimePickerFormat.Custom;
            this.cboStart.Location = new System.Drawing.Point(116, 64);
            this.cboStart.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
            this.cboStart.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
            this.cboStart.Name = "cboStart";
            this.cboStart.ShowUpDown = true;
            this.cboStart.Size = new System.Drawing.Size(60, 20);
            this.cboStart.TabIndex = 17;
            this.cboStart.Value = new System.DateTime(2010, 1, 1, 0, 0, 0, 0);
            this.cboStart.ValueChanged += new System.EventHandler(this.cboStart_ValueChanged);
            // 
            // cmdBookingCategory
            // 
            this.cmdBookingCategory.DockingControl = null;
            this.cmdBookingCategory.Location = new System.Drawing.Point(532, 111);
            this.cmdBookingCategory.Name = "cmdBookingCategory";
            this.cmdBookingCategory.Size = new System.Drawing.Size(24, 23);
            this.cmdBookingCategory.TabIndex = 16;
            this.cmdBookingCategory.Text = "...";
            this.cmdBookingCategory.Visible = false;
            this.cmdBookingCategory.Click += new System.EventHandler(this.cmdBookingCategory_Click);
            // 
            // cboCategory
            // 
            this.errorProvider.SetAllowEmpty(this.cboCategory, true);
            this.cboCategory.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable;
            this.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboCategory, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetIconAlignment(this.cboCategory, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
            this.cboCategory.IntegralHeight = false;
            this.cboCategory.Location = new System.Drawing.Point(353, 113);
            this.errorProvider.SetMaxSize(this.cboCategory, 0);
            this.errorProvider.SetMinSize(this.cboCategory, 0);
            this.cboCategory.Name = "cboCategory";
            this.cboCategory.Size = new System.Drawing.Size(161, 21);
            this.cboCategory.TabIndex = 15;
            this.cboCategory.Visible = false;
            this.cboCategory.DrawItem += new System.Windows.Forms.DrawItemEventHandler(this.cboCategory_DrawItem);
            this.cboCategory.SelectedIndexChanged += new System.EventHandler(this.cboCategory_SelectedIndexChanged);
            // 
            // lblCategory
            // 
            this.lblCategory.BorderColor = System.Drawing.Color.Black;
            this.lblCategory.BorderWidth = 1;
            this.lblCategory.Location = new System.Drawing.Point(250, 118);
            this.lblCategory.Name = "lblCategory";
            this.lblCategory.Size = new System.Drawing.Size(100, 16);
            this.lblCategory.TabIndex = 14;
            this.lblCategory.Text = "Booking category:";
            this.lblCategory.Visible = false;
            // 
            // lblLength
            // 
            this.lblLength.BorderColor = System.Drawing.Color.Black;
            this.lblLength.BorderWidth = 1;
            this.lblLength.Location = new System.Drawing.Point(10, 92);
            this.lblLength.Name = "lblLength";
            this.lblLength.Size = new System.Drawing.Size(105, 16);
            this.lblLength.TabIndex = 13;
            this.lblLength.Text = "Number of minutes:";
            // 
            // lblTime
            // 
            this.lblTime.BorderColor = System.Drawing.Color.Black;
            this.lblTime.BorderWidth = 1;
            this.lblTime.Location = new System.Drawing.Point(10, 68);
            this.lblTime.Name = "lblTime";
            this.lblTime.Size = new System.Drawing.Size(105, 16);
            this.lblTime.TabIndex = 12;
            this.lblTime.Text = "Time:";
            // 
            // cboEmployee
            // 
            this.errorProvider.SetAllowEmpty(this.cboEmployee, true);
            this.cboEmployee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboEmployee, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetIconAlignment(this.cboEmployee, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
            this.cboEmployee.IntegralHeight = false;
            this.cboEmployee.Location = new System.Drawing.Point(353, 45);
            this.errorProvider.SetMaxSize(this.cboEmployee, 0);
            this.errorProvider.SetMinSize(this.cboEmployee, 0);
            this.cboEmployee.Name = "cboEmployee";
            this.cboEmployee.Size = new System.Drawing.Size(201, 21);
            this.cboEmployee.TabIndex = 11;
            this.cboEmployee.SelectedIndexChanged += new System.EventHandler(this.cboEmployee_SelectedIndexChanged);
            // 
            // lblEmployee
            // 
            this.lblEmployee.BorderColor = System.Drawing.Color.Black;
            this.lblEmployee.BorderWidth = 1;
            this.lblEmployee.Location = new System.Drawing.Point(250, 49);
            this.lblEmployee.Name = "lblEmployee";
            this.lblEmployee.Size = new System.Drawing.Size(100, 16);
            this.lblEmployee.TabIndex = 10;
            this.lblEmployee.Text = "Employee:";
            // 
            // cboResource
            // 
            this.errorProvider.SetAllowEmpty(this.cboResource, true);
            this.cboResource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.cboResource.Enabled = false;
            this.errorProvider.SetFieldType(this.cboResource, OPUS.UI.General.FieldType.Text);
            this.cboResource.IntegralHeight = false;
            this.cboResource.Location = new System.Drawing.Point(353, 21);
            this.errorProvider.SetMaxSize(this.cboResource, 0);
            this.errorProvider.SetMinSize(this.cboResource, 0);
            this.cboResource.Name = "cboResource";
            this.cboResource.Size = new System.Drawing.Size(201, 21);
            this.cboResource.TabIndex = 9;
            // 
            // txtLength
            // 
            this.errorProvider.SetAllowEmpty(this.txtLength, false);
            this.errorProvider.SetFieldType(this.txtLength, OPUS.UI.General.FieldType.Numeric);
            this.errorProvider.SetIconAlignment(this.txtLength, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
            this.txtLength.Location = new System.Drawing.Point(115, 88);
            this.errorProvider.SetMaxSize(this.txtLength, 1440);
            this.errorProvider.SetMinSize(this.txtLength, 5);
            this.txtLength.Name = "txtLength";
            this.txtLength.Size = new System.Drawing.Size(59, 20);
            this.txtLength.TabIndex = 8;
            this.txtLength.TextChanged += new System.EventHandler(this.txtLength_TextChanged);
            // 
            // dtpDate
            // 
            this.dtpDate.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtpDate.Enabled = false;
            this.dtpDate.Location = new System.Drawing.Point(115, 20);
            this.dtpDate.MaxDate = new System.DateTime(2050, 12, 31, 0, 0, 0, 0);
            this.dtpDate.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
            this.dtpDate.Name = "dtpDate";
            this.dtpDate.Size = new System.Drawing.Size(126, 20);
            this.dtpDate.TabIndex = 5;
            this.dtpDate.Value = new System.DateTime(2010, 1, 1, 0, 0, 0, 0);
            this.dtpDate.ValueChanged += new System.EventHandler(this.dtpDate_ValueChanged);
            // 
            // lblResource
            // 
            this.lblResource.BorderColor = System.Drawing.Color.Black;
            this.lblResource.BorderWidth = 1;
            this.lblResource.Location = new System.Drawing.Point(250, 24);
            this.lblResource.Name = "lblResource";
            this.lblResource.Size = new System.Drawing.Size(100, 16);
            this.lblResource.TabIndex = 4;
            this.lblResource.Text = "Resource:";
            // 
            // lblDate
            // 
            this.lblDate.BorderColor = System.Drawing.Color.Black;
            this.lblDate.BorderWidth = 1;
            this.lblDate.Location = new System.Drawing.Point(10, 20);
            this.lblDate.Name = "lblDate";
            this.lblDate.Size = new System.Drawing.Size(105, 16);
            this.lblDate.TabIndex = 0;
            this.lblDate.Text = "Date:";
            // 
            // grpBookingText
            // 
            this.grpBookingText.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)));
            this.grpBookingText.Controls.Add(this.txtBooking);
            this.grpBookingText.Location = new System.Drawing.Point(7, 260);
            this.grpBookingText.Name = "grpBookingText";
            this.grpBookingText.Size = new System.Drawing.Size(194, 269);
            this.grpBookingText.TabIndex = 15;
            this.grpBookingText.TabStop = false;
            this.grpBookingText.Text = "Booking description";
            // 
            // txtBooking
            // 
            this.errorProvider.SetAllowEmpty(this.txtBooking, true);
            this.txtBooking.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.txtBooking.BackColor = System.Drawing.SystemColors.Window;
            this.errorProvider.SetFieldType(this.txtBooking, OPUS.UI.General.FieldType.Text);
            this.txtBooking.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.txtBooking.Location = new System.Drawing.Point(9, 19);
            this.txtBooking.MaxLength = 300;
            this.errorProvider.SetMaxSize(this.txtBooking, 0);
            this.errorProvider.SetMinSize(this.txtBooking, 0);
            this.txtBooking.Multiline = true;
            this.txtBooking.Name = "txtBooking";
            this.txtBooking.Size = new System.Drawing.Size(173, 212);
            this.txtBooking.TabIndex = 0;
            this.txtBooking.TextChanged += new System.EventHandler(this.txtBooking_TextChanged);
            // 
            // cmdDelete
            // 
            this.cmdDelete.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdDelete.BackColor = System.Drawing.Color.Transparent;
            this.cmdDelete.DockingControl = null;
            this.cmdDelete.Image = OPUS.UI.Scheduler.Properties.Resources.Delete;
            this.cmdDelete.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdDelete.Location = new System.Drawing.Point(476, 532);
            this.cmdDelete.Name = "cmdDelete";
            this.cmdDelete.Size = new System.Drawing.Size(32, 32);
            this.cmdDelete.TabIndex = 17;
            this.cmdDelete.UseVisualStyleBackColor = false;
            this.cmdDelete.Click += new System.EventHandler(this.cmdDelete_Click);
            // 
            // cmdCancel
            // 
            this.cmdCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdCancel.DockingControl = null;
            this.cmdCancel.Location = new System.Drawing.Point(662, 532);
            this.cmdCancel.Name = "cmdCancel";
            this.cmdCancel.Size = new System.Drawing.Size(75, 32);
            this.cmdCancel.TabIndex = 20;
            this.cmdCancel.Text = "Cancel";
            this.cmdCancel.UseVisualStyleBackColor = false;
            this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
            // 
            // grpRecall
            // 
            this.grpRecall.Controls.Add(this.chkMoveNextRecall);
            this.grpRecall.Controls.Add(this.opYes);
            this.grpRecall.Controls.Add(this.opNo);
            this.grpRecall.Location = new System.Drawing.Point(575, 106);
            this.grpRecall.Name = "grpRecall";
            this.grpRecall.Size = new System.Drawing.Size(161, 62);
            this.grpRecall.TabIndex = 19;
            this.grpRecall.TabStop = false;
            this.grpRecall.Text = "Appointment card";
            // 
            // chkMoveNextRecall
            // 
            this.chkMoveNextRecall.DockingControl = null;
            this.chkMoveNextRecall.Location = new System.Drawing.Point(13, 41);
            this.chkMoveNextRecall.Name = "chkMoveNextRecall";
            this.chkMoveNextRecall.Size = new System.Drawing.Size(136, 16);
            this.chkMoveNextRecall.TabIndex = 20;
            this.chkMoveNextRecall.Text = "Move next recall";
            // 
            // opYes
            // 
            this.opYes.Location = new System.Drawing.Point(86, 19);
            this.opYes.Name = "opYes";
            this.opYes.Size = new System.Drawing.Size(100, 19);
            this.opYes.TabIndex = 1;
            this.opYes.Text = "Yes";
            this.opYes.Click += new System.EventHandler(this.opYes_Click);
            // 
            // opNo
            // 
            this.opNo.Location = new System.Drawing.Point(13, 19);
            this.opNo.Name = "opNo";
            this.opNo.Size = new System.Drawing.Size(58, 17);
            this.opNo.TabIndex = 0;
            this.opNo.Text = "No";
            this.opNo.Click += new System.EventHandler(this.opNo_Click);
            // 
            // grpSMS
            // 
            this.grpSMS.Controls.Add(this.cmdSMS);
            this.grpSMS.Controls.Add(this.chkSMS);
            this.grpSMS.Location = new System.Drawing.Point(575, 170);
            this.grpSMS.Name = "grpSMS";
            this.grpSMS.Size = new System.Drawing.Size(161, 43);
            this.grpSMS.TabIndex = 20;
            this.grpSMS.TabStop = false;
            this.grpSMS.Text = "SMS";
            // 
            // cmdSMS
            // 
            this.cmdSMS.DockingControl = null;
            this.cmdSMS.Location = new System.Drawing.Point(115, 15);
            this.cmdSMS.Name = "cmdSMS";
            this.cmdSMS.Size = new System.Drawing.Size(40, 23);
            this.cmdSMS.TabIndex = 21;
            this.cmdSMS.Text = "SMS";
            this.cmdSMS.Click += new System.EventHandler(this.cmdSMS_Click);
            // 
            // chkSMS
            // 
            this.chkSMS.DockingControl = null;
            this.chkSMS.Location = new System.Drawing.Point(11, 20);
            this.chkSMS.Name = "chkSMS";
            this.chkSMS.Size = new System.Drawing.Size(140, 16);
            this.chkSMS.TabIndex = 20;
            this.chkSMS.Text = "SMS-reminder";
            this.chkSMS.Click += new System.EventHandler(this.chkSMS_Click);
            // 
            // cmdWaitinglist
            // 
            this.cmdWaitinglist.DockingControl = null;
            this.cmdWaitinglist.Location = new System.Drawing.Point(423, 16);
            this.cmdWaitinglist.Name = "cmdWaitinglist";
            this.cmdWaitinglist.Size = new System.Drawing.Size(31, 23);
            this.cmdWaitinglist.TabIndex = 23;
            this.cmdWaitinglist.Text = "W";
            this.cmdWaitinglist.Click += new System.EventHandler(this.cmdGetPatient_Click);
            // 
            // cmdNewPatient
            // 
            this.cmdNewPatient.DockingControl = null;
            this.cmdNewPatient.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdNewPatient.Location = new System.Drawing.Point(349, 48);
            this.cmdNewPatient.Name = "cmdNewPatient";
            this.cmdNewPatient.Size = new System.Drawing.Size(82, 23);
            this.cmdNewPatient.TabIndex = 22;
            this.cmdNewPatient.Text = "New patient...";
            this.cmdNewPatient.Click += new System.EventHandler(this.cmdGetPatient_Click);
            // 
            // cmdAppText
            // 
            this.cmdAppText.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdAppText.BackColor = System.Drawing.Color.Transparent;
            this.cmdAppText.DockingControl = null;
            this.cmdAppText.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdAppText.Location = new System.Drawing.Point(251, 532);
            this.cmdAppText.Name = "cmdAppText";
            this.cmdAppText.Size = new System.Drawing.Size(90, 32);
            this.cmdAppText.TabIndex = 21;
            this.cmdAppText.Text = "Appmt. texts...";
            this.cmdAppText.UseVisualStyleBackColor = false;
            this.cmdAppText.Click += new System.EventHandler(this.PreDefBookingText);
            // 
            // cmdCancelled
            // 
            this.cmdCancelled.DockingControl = null;
            this.cmdCancelled.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdCancelled.Location = new System.Drawing.Point(349, 16);
            this.cmdCancelled.Name = "cmdCancelled";
            this.cmdCancelled.Size = new System.Drawing.Size(31, 23);
            this.cmdCancelled.TabIndex = 25;
            this.cmdCancelled.Text = "C";
            this.cmdCancelled.Click += new System.EventHandler(this.cmdGetPatient_Click);
            // 
            // cmdAbsentee
            // 
            this.cmdAbsentee.DockingControl = null;
            this.cmdAbsentee.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdAbsentee.Location = new System.Drawing.Point(386, 16);
            this.cmdAbsentee.Name = "cmdAbsentee";
            this.cmdAbsentee.Size = new System.Drawing.Size(31, 23);
            this.cmdAbsentee.TabIndex = 24;
            this.cmdAbsentee.Text = "A";
            this.cmdAbsentee.Click += new System.EventHandler(this.cmdGetPatient_Click);
            // 
            // grpPatient
            // 
            this.grpPatient.Controls.Add(this.chkCancelInWeb);
            this.grpPatient.Controls.Add(this.cmdPlannedTreatment);
            this.grpPatient.Controls.Add(this.chkChangeInWeb);
            this.grpPatient.Controls.Add(this.cmdList);
            this.grpPatient.Controls.Add(this.cmdQuickCall);
            this.grpPatient.Controls.Add(this.lblCustPersonalNo);
            this.grpPatient.Controls.Add(this.chkRemoveFromList);
            this.grpPatient.Controls.Add(this.lblCustName);
            this.grpPatient.Controls.Add(this.lblCustNo);
            this.grpPatient.Controls.Add(this.lblPatientName);
            this.grpPatient.Controls.Add(this.lblPatientPersonalNo);
            this.grpPatient.Controls.Add(this.lblPatientNo);
            this.grpPatient.Controls.Add(this.cmdWaitinglist);
            this.grpPatient.Controls.Add(this.cmdNewPatient);
            this.grpPatient.Controls.Add(this.cmdCancelled);
            this.grpPatient.Controls.Add(this.cmdAbsentee);
            this.grpPatient.Location = new System.Drawing.Point(7, 157);
            this.grpPatient.Name = "grpPatient";
            this.grpPatient.Size = new System.Drawing.Size(561, 100);
            this.grpPatient.TabIndex = 26;
            this.grpPatient.TabStop = false;
            this.grpPatient.Text = "Patient";
            // 
            // chkCancelInWeb
            // 
            this.chkCancelInWeb.DockingControl = null;
            this.chkCancelInWeb.Location = new System.Drawing.Point(153, 74);
            this.chkCancelInWeb.Name = "chkCancelInWeb";
            this.chkCancelInWeb.Size = new System.Drawing.Size(128, 16);
            this.chkCancelInWeb.TabIndex = 58;
            this.chkCancelInWeb.Text = "Cancel in Web";
            this.chkCancelInWeb.Visible = false;
            this.chkCancelInWeb.CheckedChanged += new System.EventHandler(this.chkCancelInWeb_CheckedChanged);
            // 
            // cmdPlannedTreatment
            // 
            this.cmdPlannedTreatment.DockingControl = null;
            this.cmdPlannedTreatment.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdPlannedTreatment.Location = new System.Drawing.Point(497, 16);
            this.cmdPlannedTreatment.Name = "cmdPlannedTreatment";
            this.cmdPlannedTreatment.Size = new System.Drawing.Size(31, 23);
            this.cmdPlannedTreatment.TabIndex = 29;
            this.cmdPlannedTreatment.Text = "PT";
            this.cmdPlannedTreatment.Visible = false;
            this.cmdPlannedTreatment.Click += new System.EventHandler(this.cmdGetPatient_Click);
            // 
            // chkChangeInWeb
            // 
            this.chkChangeInWeb.DockingControl = null;
            this.chkChangeInWeb.Location = new System.Drawing.Point(13, 75);
            this.chkChangeInWeb.Name = "chkChangeInWeb";
            this.chkChangeInWeb.Size = new System.Drawing.Size(128, 16);
            this.chkChangeInWeb.TabIndex = 57;
            this.chkChangeInWeb.Text = "Change in Web";
            this.chkChangeInWeb.Visible = false;
            this.chkChangeInWeb.CheckedChanged += new System.EventHandler(this.chkChangeInWeb_CheckedChanged);
            // 
            // cmdList
            // 
            this.cmdList.DockingControl = null;
            this.cmdList.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdList.Location = new System.Drawing.Point(437, 48);
            this.cmdList.Name = "cmdList";
            this.cmdList.Size = new System.Drawing.Size(91, 23);
            this.cmdList.TabIndex = 28;
            this.cmdList.Text = "Bevakningslista";
            this.cmdList.Click += new System.EventHandler(this.cmdGetPatient_Click);
            // 
            // cmdQuickCall
            // 
            this.cmdQuickCall.DockingControl = null;
            this.cmdQuickCall.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdQuickCall.Location = new System.Drawing.Point(460, 16);
            this.cmdQuickCall.Name = "cmdQuickCall";
            this.cmdQuickCall.Size = new System.Drawing.Size(31, 23);
            this.cmdQuickCall.TabIndex = 27;
            this.cmdQuickCall.Text = "QS";
            this.cmdQuickCall.Click += new System.EventHandler(this.cmdGetPatient_Click);
            // 
            // lblCustPersonalNo
            // 
            this.lblCustPersonalNo.BorderColor = System.Drawing.Color.Black;
            this.lblCustPersonalNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblCustPersonalNo.BorderWidth = 1;
            this.lblCustPersonalNo.Location = new System.Drawing.Point(255, 21);
            this.lblCustPersonalNo.Name = "lblCustPersonalNo";
            this.lblCustPersonalNo.Size = new System.Drawing.Size(90, 16);
            this.lblCustPersonalNo.TabIndex = 17;
            this.lblCustPersonalNo.Text = "lblPersNo";
            // 
            // chkRemoveFromList
            // 
            this.chkRemoveFromList.Checked = true;
            this.chkRemoveFromList.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkRemoveFromList.DockingControl = null;
            this.chkRemoveFromList.Location = new System.Drawing.Point(362, 75);
            this.chkRemoveFromList.Name = "chkRemoveFromList";
            this.chkRemoveFromList.Size = new System.Drawing.Size(178, 20);
            this.chkRemoveFromList.TabIndex = 26;
            this.chkRemoveFromList.Text = "Remove from waitinglist";
            this.chkRemoveFromList.Visible = false;
            // 
            // lblCustName
            // 
            this.lblCustName.BorderColor = System.Drawing.Color.Black;
            this.lblCustName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblCustName.BorderWidth = 1;
            this.lblCustName.Location = new System.Drawing.Point(72, 48);
            this.lblCustName.Name = "lblCustName";
            this.lblCustName.Size = new System.Drawing.Size(273, 16);
            this.lblCustName.TabIndex = 18;
            this.lblCustName.Text = "lblNAME";
            // 
            // lblCustNo
            // 
            this.lblCustNo.BorderColor = System.Drawing.Color.Black;
            this.lblCustNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblCustNo.BorderWidth = 1;
            this.lblCustNo.Location = new System.Drawing.Point(72, 21);
            this.lblCustNo.Name = "lblCustNo";
            this.lblCustNo.Size = new System.Drawing.Size(89, 16);
            this.lblCustNo.TabIndex = 16;
            this.lblCustNo.Text = "lblCustNo";
            // 
            // lblPatientName
            // 
            this.lblPatientName.BorderColor = System.Drawing.Color.Black;
            this.lblPatientName.BorderWidth = 1;
            this.lblPatientName.Location = new System.Drawing.Point(9, 48);
            this.lblPatientName.Name = "lblPatientName";
            this.lblPatientName.Size = new System.Drawing.Size(64, 16);
            this.lblPatientName.TabIndex = 15;
            this.lblPatientName.Text = "Name:";
            // 
            // lblPatientPersonalNo
            // 
            this.lblPatientPersonalNo.BorderColor = System.Drawing.Color.Black;
            this.lblPatientPersonalNo.BorderWidth = 1;
            this.lblPatientPersonalNo.Location = new System.Drawing.Point(174, 21);
            this.lblPatientPersonalNo.Name = "lblPatientPersonalNo";
            this.lblPatientPersonalNo.Size = new System.Drawing.Size(85, 16);
            this.lblPatientPersonalNo.TabIndex = 14;
            this.lblPatientPersonalNo.Text = "Personal No:";
            // 
            // lblPatientNo
            // 
            this.lblPatientNo.BorderColor = System.Drawing.Color.Black;
            this.lblPatientNo.BorderWidth = 1;
            this.lblPatientNo.Location = new System.Drawing.Point(9, 21);
            this.lblPatientNo.Name = "lblPatientNo";
            this.lblPatientNo.Size = new System.Drawing.Size(52, 16);
            this.lblPatientNo.TabIndex = 13;
            this.lblPatientNo.Text = "Cust no:";
            // 
            // chkPrint
            // 
            this.chkPrint.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.chkPrint.DockingControl = null;
            this.chkPrint.Location = new System.Drawing.Point(90, 539);
            this.chkPrint.Name = "chkPrint";
            this.chkPrint.Size = new System.Drawing.Size(130, 16);
            this.chkPrint.TabIndex = 27;
            this.chkPrint.Text = "Print";
            // 
            // grpTreatment
            // 
            this.grpTreatment.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)));
            this.grpTreatment.Controls.Add(this.optOwn);
            this.grpTreatment.Controls.Add(this.optHigh);
            this.grpTreatment.Controls.Add(this.optMiddle);
            this.grpTreatment.Controls.Add(this.optLow);
            this.grpTreatment.Controls.Add(this.cmdAppBookText);
            this.grpTreatment.Controls.Add(this.cmdAdd);
            this.grpTreatment.Controls.Add(this.txtAmount);
            this.grpTreatment.Controls.Add(this.lblAmount);
            this.grpTreatment.Controls.Add(this.lblOwn);
            this.grpTreatment.Controls.Add(this.lblHigh);
            this.grpTreatment.Controls.Add(this.lblMiddle);
            this.grpTreatment.Controls.Add(this.lblLow);
            this.grpTreatment.Controls.Add(this.cboPriceList);
            this.grpTreatment.Controls.Add(this.lblPriceList);
            this.grpTreatment.Controls.Add(this.gridTreatment);
            this.grpTreatment.Controls.Add(this.lblTotal);
            this.grpTreatment.Controls.Add(this.lblTotalCaption);
            this.grpTreatment.Controls.Add(this.cmdDeleteTreatment);
            this.grpTreatment.Controls.Add(this.treeTreatment);
            this.grpTreatment.Location = new System.Drawing.Point(210, 260);
            this.grpTreatment.Name = "grpTreatment";
            this.grpTreatment.Size = new System.Drawing.Size(526, 269);
            this.grpTreatment.TabIndex = 28;
            this.grpTreatment.TabStop = false;
            this.grpTreatment.Text = "Treatment";
            // 
            // optOwn
            // 
            this.optOwn.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.optOwn.Location = new System.Drawing.Point(341, 225);
            this.optOwn.Name = "optOwn";
            this.optOwn.Size = new System.Drawing.Size(79, 17);
            this.optOwn.TabIndex = 94;
            this.optOwn.Text = "Own";
            this.optOwn.Click += new System.EventHandler(this.optRate_Click);
            // 
            // optHigh
            // 
            this.optHigh.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.optHigh.Location = new System.Drawing.Point(341, 208);
            this.optHigh.Name = "optHigh";
            this.optHigh.Size = new System.Drawing.Size(79, 17);
            this.optHigh.TabIndex = 93;
            this.optHigh.Text = "High";
            this.optHigh.Click += new System.EventHandler(this.optRate_Click);
            // 
            // optMiddle
            // 
            this.optMiddle.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.optMiddle.Location = new System.Drawing.Point(341, 191);
            this.optMiddle.Name = "optMiddle";
            this.optMiddle.Size = new System.Drawing.Size(79, 17);
            this.optMiddle.TabIndex = 92;
            this.optMiddle.Text = "Middle";
            this.optMiddle.Click += new System.EventHandler(this.optRate_Click);
            // 
            // optLow
            // 
            this.optLow.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.optLow.Location = new System.Drawing.Point(341, 174);
            this.optLow.Name = "optLow";
            this.optLow.Size = new System.Drawing.Size(79, 17);
            this.optLow.TabIndex = 91;
            this.optLow.Text = "Low";
            this.optLow.Click += new System.EventHandler(this.optRate_Click);
            // 
            // cmdAppBookText
            // 
            this.cmdAppBookText.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdAppBookText.BackColor = System.Drawing.Color.Transparent;
            this.cmdAppBookText.DockingControl = null;
            this.cmdAppBookText.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdAppBookText.Location = new System.Drawing.Point(11, 240);
            this.cmdAppBookText.Name = "cmdAppBookText";
            this.cmdAppBookText.Size = new System.Drawing.Size(166, 24);
            this.cmdAppBookText.TabIndex = 90;
            this.cmdAppBookText.Text = "View appmt. text";
            this.cmdAppBookText.UseVisualStyleBackColor = false;
            this.cmdAppBookText.Click += new System.EventHandler(this.cmdAppBookText_Click);
            // 
            // cmdAdd
            // 
            this.cmdAdd.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdAdd.DockingControl = null;
            this.cmdAdd.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdAdd.Location = new System.Drawing.Point(235, 176);
            this.cmdAdd.Name = "cmdAdd";
            this.cmdAdd.Size = new System.Drawing.Size(56, 23);
            this.cmdAdd.TabIndex = 89;
            this.cmdAdd.Text = "Add";
            this.cmdAdd.Click += new System.EventHandler(this.cmdAdd_Click);
            // 
            // txtAmount
            // 
            this.errorProvider.SetAllowEmpty(this.txtAmount, true);
            this.txtAmount.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.errorProvider.SetFieldType(this.txtAmount, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetIconAlignment(this.txtAmount, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
            this.txtAmount.Location = new System.Drawing.Point(422, 243);
            this.errorProvider.SetMaxSize(this.txtAmount, 1440);
            this.errorProvider.SetMinSize(this.txtAmount, 5);
            this.txtAmount.Name = "txtAmount";
            this.txtAmount.Size = new System.Drawing.Size(98, 20);
            this.txtAmount.TabIndex = 88;
            // 
            // lblAmount
            // 
            this.lblAmount.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.lblAmount.BorderColor = System.Drawing.Color.Black;
            this.lblAmount.BorderWidth = 1;
            this.lblAmount.Location = new System.Drawing.Point(338, 245);
            this.lblAmount.Name = "lblAmount";
            this.lblAmount.Size = new System.Drawing.Size(75, 15);
            this.lblAmount.TabIndex = 87;
            this.lblAmount.Text = "Amount:";
            this.lblAmount.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // lblOwn
            // 
            this.lblOwn.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.lblOwn.BorderColor = System.Drawing.Color.Black;
            this.lblOwn.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblOwn.BorderWidth = 1;
            this.lblOwn.Location = new System.Drawing.Point(423, 225);
            this.lblOwn.Name = "lblOwn";
            this.lblOwn.Size = new System.Drawing.Size(97, 15);
            this.lblOwn.TabIndex = 84;
            // 
            // lblHigh
            // 
            this.lblHigh.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.lblHigh.BorderColor = System.Drawing.Color.Black;
            this.lblHigh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblHigh.BorderWidth = 1;
            this.lblHigh.Location = new System.Drawing.Point(423, 208);
            this.lblHigh.Name = "lblHigh";
            this.lblHigh.Size = new System.Drawing.Size(97, 15);
            this.lblHigh.TabIndex = 82;
            // 
            // lblMiddle
            // 
            this.lblMiddle.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.lblMiddle.BorderColor = System.Drawing.Color.Black;
            this.lblMiddle.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblMiddle.BorderWidth = 1;
            this.lblMiddle.Location = new System.Drawing.Point(423, 191);
            this.lblMiddle.Name = "lblMiddle";
            this.lblMiddle.Size = new System.Drawing.Size(97, 15);
            this.lblMiddle.TabIndex = 80;
            // 
            // lblLow
            // 
            this.lblLow.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.lblLow.BorderColor = System.Drawing.Color.Black;
            this.lblLow.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblLow.BorderWidth = 1;
            this.lblLow.Location = new System.Drawing.Point(423, 174);
            this.lblLow.Name = "lblLow";
            this.lblLow.Size = new System.Drawing.Size(97, 15);
            this.lblLow.TabIndex = 78;
            // 
            // cboPriceList
            // 
            this.errorProvider.SetAllowEmpty(this.cboPriceList, true);
            this.cboPriceList.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.cboPriceList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboPriceList, OPUS.UI.General.FieldType.Text);
            this.cboPriceList.IntegralHeight = false;
            this.cboPriceList.Location = new System.Drawing.Point(354, 12);
            this.errorProvider.SetMaxSize(this.cboPriceList, 0);
            this.errorProvider.SetMinSize(this.cboPriceList, 0);
            this.cboPriceList.Name = "cboPriceList";
            this.cboPriceList.Size = new System.Drawing.Size(166, 21);
            this.cboPriceList.TabIndex = 75;
            this.cboPriceList.SelectedIndexChanged += new System.EventHandler(this.cboPriceList_SelectedIndexChanged);
            // 
            // lblPriceList
            // 
            this.lblPriceList.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right)));
            this.lblPriceList.BorderColor = System.Drawing.Color.Black;
            this.lblPriceList.BorderWidth = 1;
            this.lblPriceList.Location = new System.Drawing.Point(232, 16);
            this.lblPriceList.Name = "lblPriceList";
            this.lblPriceList.Size = new System.Drawing.Size(114, 15);
            this.lblPriceList.TabIndex = 76;
            this.lblPriceList.Text = "PriceList:";
            this.lblPriceList.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // gridTreatment
            // 
            this.gridTreatment.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)));
            this.gridTreatment.DataMember = "";
            this.gridTreatment.HeaderForeColor = System.Drawing.SystemColors.ControlText;
            this.gridTreatment.Location = new System.Drawing.Point(8, 41);
            this.gridTreatment.Name = "gridTreatment";
            this.gridTreatment.Size = new System.Drawing.Size(224, 127);
            this.gridTreatment.TabIndex = 74;
            this.gridTreatment.MouseUp += new System.Windows.Forms.MouseEventHandler(this.gridTreatment_MouseUp);
            // 
            // lblTotal
            // 
            this.lblTotal.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.lblTotal.BorderColor = System.Drawing.Color.Black;
            this.lblTotal.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblTotal.BorderWidth = 1;
            this.lblTotal.Location = new System.Drawing.Point(111, 181);
            this.lblTotal.Name = "lblTotal";
            this.lblTotal.Size = new System.Drawing.Size(119, 16);
            this.lblTotal.TabIndex = 72;
            // 
            // lblTotalCaption
            // 
            this.lblTotalCaption.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.lblTotalCaption.BorderColor = System.Drawing.Color.Black;
            this.lblTotalCaption.BorderWidth = 1;
            this.lblTotalCaption.Location = new System.Drawing.Point(47, 181);
            this.lblTotalCaption.Name = "lblTotalCaption";
            this.lblTotalCaption.Size = new System.Drawing.Size(64, 16);
            this.lblTotalCaption.TabIndex = 71;
            this.lblTotalCaption.Text = "Total:";
            this.lblTotalCaption.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // cmdDeleteTreatment
            // 
            this.cmdDeleteTreatment.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdDeleteTreatment.BackColor = System.Drawing.Color.Transparent;
            this.cmdDeleteTreatment.DockingControl = null;
            this.cmdDeleteTreatment.ForeColor = System.Drawing.Color.Navy;
            this.cmdDeleteTreatment.Image = ((System.Drawing.Image)(resources.GetObject("cmdDeleteTreatment.Image")));
            this.cmdDeleteTreatment.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdDeleteTreatment.Location = new System.Drawing.Point(9, 174);
            this.cmdDeleteTreatment.Name = "cmdDeleteTreatment";
            this.cmdDeleteTreatment.Size = new System.Drawing.Size(23, 23);
            this.cmdDeleteTreatment.TabIndex = 70;
            this.cmdDeleteTreatment.UseVisualStyleBackColor = false;
            this.cmdDeleteTreatment.Click += new System.EventHandler(this.cmdDeleteTreatment_Click);
            // 
            // treeTreatment
            // 
            this.treeTreatment.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.treeTreatment.HideSelection = false;
            this.treeTreatment.ImageIndex = 0;
            this.treeTreatment.Location = new System.Drawing.Point(236, 40);
            this.treeTreatment.Name = "treeTreatment";
            this.treeTreatment.SelectedImageIndex = 0;
            this.treeTreatment.Size = new System.Drawing.Size(284, 127);
            this.treeTreatment.Sorted = true;
            this.treeTreatment.TabIndex = 3;
            this.treeTreatment.Click += new System.EventHandler(this.treeTreatment_Click);
            // 
            // grpPride
            // 
            this.grpPride.Controls.Add(this.grpLine);
            this.grpPride.Controls.Add(this.lblPrideProvider);
            this.grpPride.Controls.Add(this.cboPrideProvider1);
            this.grpPride.Controls.Add(this.cboPrideProvider2);
            this.grpPride.Controls.Add(this.lblPrideProvider2Symbol);
            this.grpPride.Controls.Add(this.lblPrideProvider1Symbol);
            this.grpPride.Controls.Add(this.lblPrideFree2);
            this.grpPride.Controls.Add(this.lblPrideFree2Symbol);
            this.grpPride.Controls.Add(this.lblPrideFree1);
            this.grpPride.Controls.Add(this.lblPrideFree1Symbol);
            this.grpPride.Controls.Add(this.lblPrideDentistSymbol);
            this.grpPride.Controls.Add(this.lblPride);
            this.grpPride.Controls.Add(this.txtPride);
            this.grpPride.Location = new System.Drawing.Point(8, 378);
            this.grpPride.Name = "grpPride";
            this.grpPride.Size = new System.Drawing.Size(202, 173);
            this.grpPride.TabIndex = 29;
            this.grpPride.TabStop = false;
            // 
            // grpLine
            // 
            this.grpLine.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.grpLine.Font = new System.Drawing.Font("Arial", 8F);
            this.grpLine.ForeColor = System.Drawing.SystemColors.ControlText;
            this.grpLine.Location = new System.Drawing.Point(8, 110);
            this.grpLine.Name = "grpLine";
            this.grpLine.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.grpLine.Size = new System.Drawing.Size(184, 5);
            this.grpLine.TabIndex = 149;
            this.grpLine.TabStop = false;
            // 
            // lblPrideProvider
            // 
            this.lblPrideProvider.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.lblPrideProvider.BorderColor = System.Drawing.Color.Black;
            this.lblPrideProvider.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblPrideProvider.BorderWidth = 1;
            this.lblPrideProvider.Location = new System.Drawing.Point(32, 48);
            this.lblPrideProvider.Name = "lblPrideProvider";
            this.lblPrideProvider.Size = new System.Drawing.Size(159, 15);
            this.lblPrideProvider.TabIndex = 27;
            // 
            // cboPrideProvider1
            // 
            this.errorProvider.SetAllowEmpty(this.cboPrideProvider1, true);
            this.cboPrideProvider1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.cboPrideProvider1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboPrideProvider1, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetIconAlignment(this.cboPrideProvider1, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
            this.cboPrideProvider1.IntegralHeight = false;
            this.cboPrideProvider1.Location = new System.Drawing.Point(32, 120);
            this.errorProvider.SetMaxSize(this.cboPrideProvider1, 0);
            this.errorProvider.SetMinSize(this.cboPrideProvider1, 0);
            this.cboPrideProvider1.Name = "cboPrideProvider1";
            this.cboPrideProvider1.Size = new System.Drawing.Size(159, 21);
            this.cboPrideProvider1.TabIndex = 26;
            this.cboPrideProvider1.Visible = false;
            this.cboPrideProvider1.SelectedIndexChanged += new System.EventHandler(this.cboPrideProvider1_SelectedIndexChanged);
            // 
            // cboPrideProvider2
            // 
            this.errorProvider.SetAllowEmpty(this.cboPrideProvider2, true);
            this.cboPrideProvider2.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.cboPrideProvider2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboPrideProvider2, OPUS.UI.General.FieldType.Text);
            this.errorProvider.SetIconAlignment(this.cboPrideProvider2, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
            this.cboPrideProvider2.IntegralHeight = false;
            this.cboPrideProvider2.Location = new System.Drawing.Point(32, 144);
            this.errorProvider.SetMaxSize(this.cboPrideProvider2, 0);
            this.errorProvider.SetMinSize(this.cboPrideProvider2, 0);
            this.cboPrideProvider2.Name = "cboPrideProvider2";
            this.cboPrideProvider2.Size = new System.Drawing.Size(159, 21);
            this.cboPrideProvider2.TabIndex = 25;
            this.cboPrideProvider2.Visible = false;
            this.cboPrideProvider2.SelectedIndexChanged += new System.EventHandler(this.cboPrideProvider2_SelectedIndexChanged);
            // 
            // lblPrideProvider2Symbol
            // 
            this.lblPrideProvider2Symbol.BorderColor = System.Drawing.Color.Black;
            this.lblPrideProvider2Symbol.BorderWidth = 1;
            this.lblPrideProvider2Symbol.Location = new System.Drawing.Point(8, 147);
            this.lblPrideProvider2Symbol.Name = "lblPrideProvider2Symbol";
            this.lblPrideProvider2Symbol.Size = new System.Drawing.Size(16, 15);
            this.lblPrideProvider2Symbol.TabIndex = 24;
            this.lblPrideProvider2Symbol.Text = "?";
            this.lblPrideProvider2Symbol.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.lblPrideProvider2Symbol.Visible = false;
            // 
            // lblPrideProvider1Symbol
            // 
            this.lblPrideProvider1Symbol.BorderColor = System.Drawing.Color.Black;
            this.lblPrideProvider1Symbol.BorderWidth = 1;
            this.lblPrideProvider1Symbol.Location = new System.Drawing.Point(8, 125);
            this.lblPrideProvider1Symbol.Name = "lblPrideProvider1Symbol";
            this.lblPrideProvider1Symbol.Size = new System.Drawing.Size(16, 15);
            this.lblPrideProvider1Symbol.TabIndex = 22;
            this.lblPrideProvider1Symbol.Text = "*";
            this.lblPrideProvider1Symbol.TextAlign = System.Drawing.ContentAlignment.BottomCenter;
            this.lblPrideProvider1Symbol.Visible = false;
            // 
            // lblPrideFree2
            // 
            this.lblPrideFree2.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.lblPrideFree2.BorderColor = System.Drawing.Color.Black;
            this.lblPrideFree2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblPrideFree2.BorderWidth = 1;
            this.lblPrideFree2.Location = new System.Drawing.Point(32, 90);
            this.lblPrideFree2.Name = "lblPrideFree2";
            this.lblPrideFree2.Size = new System.Drawing.Size(159, 15);
            this.lblPrideFree2.TabIndex = 21;
            // 
            // lblPrideFree2Symbol
            // 
            this.lblPrideFree2Symbol.BorderColor = System.Drawing.Color.Black;
            this.lblPrideFree2Symbol.BorderWidth = 1;
            this.lblPrideFree2Symbol.Location = new System.Drawing.Point(8, 90);
            this.lblPrideFree2Symbol.Name = "lblPrideFree2Symbol";
            this.lblPrideFree2Symbol.Size = new System.Drawing.Size(16, 15);
            this.lblPrideFree2Symbol.TabIndex = 20;
            this.lblPrideFree2Symbol.Text = "+";
            this.lblPrideFree2Symbol.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // lblPrideFree1
            // 
            this.lblPrideFree1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.lblPrideFree1.BorderColor = System.Drawing.Color.Black;
            this.lblPrideFree1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblPrideFree1.BorderWidth = 1;
            this.lblPrideFree1.Location = new System.Drawing.Point(32, 69);
            this.lblPrideFree1.Name = "lblPrideFree1";
            this.lblPrideFree1.Size = new System.Drawing.Size(159, 15);
            this.lblPrideFree1.TabIndex = 19;
            // 
            // lblPrideFree1Symbol
            // 
            this.lblPrideFree1Symbol.BorderColor = System.Drawing.Color.Black;
            this.lblPrideFree1Symbol.BorderWidth = 1;
            this.lblPrideFree1Symbol.Location = new System.Drawing.Point(8, 69);
            this.lblPrideFree1Symbol.Name = "lblPrideFree1Symbol";
            this.lblPrideFree1Symbol.Size = new System.Drawing.Size(16, 15);
            this.lblPrideFree1Symbol.TabIndex = 18;
            this.lblPrideFree1Symbol.Text = ".";
            this.lblPrideFree1Symbol.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // lblPrideDentistSymbol
            // 
            this.lblPrideDentistSymbol.BorderColor = System.Drawing.Color.Black;
            this.lblPrideDentistSymbol.BorderWidth = 1;
            this.lblPrideDentistSymbol.Location = new System.Drawing.Point(8, 48);
            this.lblPrideDentistSymbol.Name = "lblPrideDentistSymbol";
            this.lblPrideDentistSymbol.Size = new System.Drawing.Size(16, 15);
            this.lblPrideDentistSymbol.TabIndex = 2;
            this.lblPrideDentistSymbol.Text = "/";
            this.lblPrideDentistSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleCenter;
            // 
            // lblPride
            // 
            this.lblPride.BorderColor = System.Drawing.Color.Black;
            this.lblPride.BorderWidth = 1;
            this.lblPride.Location = new System.Drawing.Point(11, 10);
            this.lblPride.Name = "lblPride";
            this.lblPride.Size = new System.Drawing.Size(144, 15);
            this.lblPride.TabIndex = 1;
            this.lblPride.Text = "Pride";
            // 
            // txtPride
            // 
            this.errorProvider.SetAllowEmpty(this.txtPride, true);
            this.txtPride.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.txtPride.BackColor = System.Drawing.SystemColors.Window;
            this.errorProvider.SetFieldType(this.txtPride, OPUS.UI.General.FieldType.Text);
            this.txtPride.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.txtPride.Location = new System.Drawing.Point(8, 25);
            this.errorProvider.SetMaxSize(this.txtPride, 0);
            this.errorProvider.SetMinSize(this.txtPride, 0);
            this.txtPride.Multiline = true;
            this.txtPride.Name = "txtPride";
            this.txtPride.Size = new System.Drawing.Size(184, 18);
            this.txtPride.TabIndex = 0;
            this.txtPride.TextChanged += new System.EventHandler(this.txtPride_TextChanged);
            this.txtPride.Leave += new System.EventHandler(this.txtPride_Leave);
            // 
            // cmdPreDef
            // 
            this.cmdPreDef.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdPreDef.BackColor = System.Drawing.Color.Transparent;
            this.cmdPreDef.DockingControl = null;
            this.cmdPreDef.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdPreDef.Location = new System.Drawing.Point(343, 532);
            this.cmdPreDef.Name = "cmdPreDef";
            this.cmdPreDef.Size = new System.Drawing.Size(90, 32);
            this.cmdPreDef.TabIndex = 30;
            this.cmdPreDef.Text = "Save as predef";
            this.cmdPreDef.UseVisualStyleBackColor = false;
            this.cmdPreDef.Visible = false;
            this.cmdPreDef.Click += new System.EventHandler(this.cmdPreDef_Click);
            // 
            // groupBox1
            // 
            this.groupBox1.BackColor = System.Drawing.Color.Transparent;
            this.groupBox1.Controls.Add(this.opusAppGrid);
            this.groupBox1.Location = new System.Drawing.Point(8, 11);
            this.groupBox1.Name = "groupBox1";
            this.groupBox1.Size = new System.Drawing.Size(202, 366);
            this.groupBox1.TabIndex = 31;
            this.groupBox1.TabStop = false;
            // 
            // opusAppGrid
            // 
            this.opusAppGrid.AccessibleRole = System.Windows.Forms.AccessibleRole.List;
            this.opusAppGrid.AllowDrag = false;
            this.opusAppGrid.AllowDrop = true;
            this.opusAppGrid.AllowResize = false;
            this.opusAppGrid.AllowTextEditor = false;
            this.opusAppGrid.BackColor = System.Drawing.Color.Transparent;
            this.opusAppGrid.Bookings.Filter = TimeSlots.BookingFilter.All;
            this.opusAppGrid.Bookings.FilterInUse = TimeSlots.BookingFilter.All;
            this.opusAppGrid.BusinessID = 0;
            this.opusAppGrid.ColorToDisplay = OPUS.UI.Scheduler.eColorToDisplay.ctdPride;
            this.opusAppGrid.ColumnBackgroundColour = OPUSColours.BGColour.Yellow;
            this.opusAppGrid.DisplayColumnHeader = false;
            this.opusAppGrid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.opusAppGrid.EmployeeID = 0;
            this.opusAppGrid.FontBooking = new System.Drawing.Font("Arial", 8F);
            this.opusAppGrid.FontHeader = new System.Drawing.Font("Arial", 10F, System.Drawing.FontStyle.Bold);
            this.opusAppGrid.GreyAreas.Filter = TimeSlots.BookingFilter.All;
            this.opusAppGrid.GreyAreas.FilterInUse = TimeSlots.BookingFilter.All;
            this.opusAppGrid.GreyMark = false;
            this.opusAppGrid.IsScrollBarVisible = false;
            this.opusAppGrid.Location = new System.Drawing.Point(3, 16);
            this.opusAppGrid.MilliSecondsToStartDrag = 300;
            this.opusAppGrid.Name = "opusAppGrid";
            this.opusAppGrid.ObjUI = null;
            this.opusAppGrid.Padding = new System.Windows.Forms.Padding(2);
            this.opusAppGrid.PreBlocks.Filter = TimeSlots.BookingFilter.All;
            this.opusAppGrid.PreBlocks.FilterInUse = TimeSlots.BookingFilter.All;
            this.opusAppGrid.Privacy = false;
            this.opusAppGrid.RowTime = eTimeUnit.minutes05;
            this.opusAppGrid.SearchBooking = null;
            this.opusAppGrid.ShowPersonalAppBook = false;
            this.opusAppGrid.ShowPersonalBookingsInResources = false;
            this.opusAppGrid.Size = new System.Drawing.Size(196, 347);
            this.opusAppGrid.TabIndex = 10;
            this.opusAppGrid.TopRow = 50;
            this.opusAppGrid.WorkingHours.Filter = TimeSlots.BookingFilter.All;
            this.opusAppGrid.WorkingHours.FilterInUse = TimeSlots.BookingFilter.All;
            this.opusAppGrid.GridSelectionChanged += new OPUS.UI.Scheduler.OpusAppGrid.OpusAppGridSelectionChanged(this.opusAppGrid_GridSelectionChanged);
            // 
            // grpQCS
            // 
            this.grpQCS.Controls.Add(this.chkQCS);
            this.grpQCS.Location = new System.Drawing.Point(575, 215);
            this.grpQCS.Name = "grpQCS";
            this.grpQCS.Size = new System.Drawing.Size(161, 42);
            this.grpQCS.TabIndex = 32;
            this.grpQCS.TabStop = false;
            this.grpQCS.Text = "Quick Call System";
            // 
            // chkQCS
            // 
            this.chkQCS.DockingControl = null;
            this.chkQCS.Location = new System.Drawing.Point(11, 20);
            this.chkQCS.Name = "chkQCS";
            this.chkQCS.Size = new System.Drawing.Size(140, 16);
            this.chkQCS.TabIndex = 20;
            this.chkQCS.Text = "QCS";
            this.chkQCS.Click += new System.EventHandler(this.chkQCS_Click);
            // 
            // grpReg
            // 
            this.grpReg.Controls.Add(this.lblRevDate);
            this.grpReg.Controls.Add(this.lblRegDate);
            this.grpReg.Controls.Add(this.lblRegDateLabel);
            this.grpReg.Controls.Add(this.lblUser);
            this.grpReg.Controls.Add(this.lblUserLabel);
            this.grpReg.Location = new System.Drawing.Point(575, 12);
            this.grpReg.Name = "grpReg";
            this.grpReg.Size = new System.Drawing.Size(161, 95);
            this.grpReg.TabIndex = 33;
            this.grpReg.TabStop = false;
            this.grpReg.Text = "Registration information";
            // 
            // lblRevDate
            // 
            this.lblRevDate.BorderColor = System.Drawing.Color.Black;
            this.lblRevDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblRevDate.BorderWidth = 1;
            this.lblRevDate.Location = new System.Drawing.Point(81, 70);
            this.lblRevDate.Name = "lblRevDate";
            this.lblRevDate.Size = new System.Drawing.Size(70, 16);
            this.lblRevDate.TabIndex = 27;
            // 
            // lblRegDate
            // 
            this.lblRegDate.BorderColor = System.Drawing.Color.Black;
            this.lblRegDate.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblRegDate.BorderWidth = 1;
            this.lblRegDate.Location = new System.Drawing.Point(8, 70);
            this.lblRegDate.Name = "lblRegDate";
            this.lblRegDate.Size = new System.Drawing.Size(70, 16);
            this.lblRegDate.TabIndex = 26;
            // 
            // lblRegDateLabel
            // 
            this.lblRegDateLabel.BorderColor = System.Drawing.Color.Black;
            this.lblRegDateLabel.BorderWidth = 1;
            this.lblRegDateLabel.Location = new System.Drawing.Point(8, 55);
            this.lblRegDateLabel.Name = "lblRegDateLabel";
            this.lblRegDateLabel.Size = new System.Drawing.Size(125, 16);
            this.lblRegDateLabel.TabIndex = 25;
            this.lblRegDateLabel.Text = "Reg date/Rev date:";
            // 
            // lblUser
            // 
            this.lblUser.BorderColor = System.Drawing.Color.Black;
            this.lblUser.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblUser.BorderWidth = 1;
            this.lblUser.Location = new System.Drawing.Point(8, 35);
            this.lblUser.Name = "lblUser";
            this.lblUser.Size = new System.Drawing.Size(144, 16);
            this.lblUser.TabIndex = 24;
            // 
            // lblUserLabel
            // 
            this.lblUserLabel.BorderColor = System.Drawing.Color.Black;
            this.lblUserLabel.BorderWidth = 1;
            this.lblUserLabel.Location = new System.Drawing.Point(8, 20);
            this.lblUserLabel.Name = "lblUserLabel";
            this.lblUserLabel.Size = new System.Drawing.Size(101, 16);
            this.lblUserLabel.TabIndex = 23;
            this.lblUserLabel.Text = "Reg by user:";
            // 
            // splitter1
            // 
            this.splitter1.Location = new System.Drawing.Point(212, 0);
            this.splitter1.Name = "splitter1";
            this.splitter1.Size = new System.Drawing.Size(3, 568);
            this.splitter1.TabIndex = 34;
            this.splitter1.TabStop = false;
            this.splitter1.Visible = false;
            // 
            // panelLeft
            // 
            this.panelLeft.BackColor = System.Drawing.Color.Transparent;
            this.panelLeft.Controls.Add(this.groupBox1);
            this.panelLeft.Controls.Add(this.grpPride);
            this.panelLeft.Dock = System.Windows.Forms.DockStyle.Left;
            this.panelLeft.Location = new System.Drawing.Point(0, 0);
            this.panelLeft.Name = "panelLeft";
            this.panelLeft.Size = new System.Drawing.Size(212, 568);
            this.panelLeft.TabIndex = 35;
            // 
            // cmdSplitter
            // 
            this.cmdSplitter.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdSplitter.BackColor = System.Drawing.Color.Transparent;
            this.cmdSplitter.DockingControl = null;
            this.cmdSplitter.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdSplitter.Location = new System.Drawing.Point(7, 534);
            this.cmdSplitter.Name = "cmdSplitter";
            this.cmdSplitter.Size = new System.Drawing.Size(75, 23);
            this.cmdSplitter.TabIndex = 36;
            this.cmdSplitter.Text = "Less >>";
            this.cmdSplitter.UseVisualStyleBackColor = false;
            this.cmdSplitter.Click += new System.EventHandler(this.opusButton1_Click);
            // 
            // panelRight
            // 
            this.panelRight.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.panelRight.BackColor = System.Drawing.Color.Transparent;
            this.panelRight.Controls.Add(this.grpAppText);
            this.panelRight.Controls.Add(this.grpTreatment);
            this.panelRight.Controls.Add(this.cmdUndo);
            this.panelRight.Controls.Add(this.cmdOK);
            this.panelRight.Controls.Add(this.grpBooking);
            this.panelRight.Controls.Add(this.grpPatient);
            this.panelRight.Controls.Add(this.cmdSplitter);
            this.panelRight.Controls.Add(this.cmdPreDef);
            this.panelRight.Controls.Add(this.chkPrint);
            this.panelRight.Controls.Add(this.cmdAppText);
            this.panelRight.Controls.Add(this.grpSMS);
            this.panelRight.Controls.Add(this.grpRecall);
            this.panelRight.Controls.Add(this.cmdCancel);
            this.panelRight.Controls.Add(this.cmdDelete);
            this.panelRight.Controls.Add(this.grpBookingText);
            this.panelRight.Controls.Add(this.grpReg);
            this.panelRight.Controls.Add(this.grpQCS);
            this.panelRight.Location = new System.Drawing.Point(210, 0);
            this.panelRight.Name = "panelRight";
            this.panelRight.Padding = new System.Windows.Forms.Padding(0, 1, 0, 1);
            this.panelRight.Size = new System.Drawing.Size(743, 568);
            this.panelRight.TabIndex = 37;
            // 
            // grpAppText
            // 
            this.grpAppText.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Right)));
            this.grpAppText.Controls.Add(this.listViewBookingCategory);
            this.grpAppText.Controls.Add(this.cmdTreatments);
            this.grpAppText.Controls.Add(this.lstAppText);
            this.grpAppText.Location = new System.Drawing.Point(210, 260);
            this.grpAppText.Name = "grpAppText";
            this.grpAppText.Size = new System.Drawing.Size(526, 269);
            this.grpAppText.TabIndex = 37;
            this.grpAppText.TabStop = false;
            this.grpAppText.Text = "Appointmentbook texts";
            // 
            // listViewBookingCategory
            // 
            this.listViewBookingCategory.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)));
            this.listViewBookingCategory.ContextMenu = this.cMenuBookingCategory;
            this.listViewBookingCategory.Location = new System.Drawing.Point(183, 19);
            this.listViewBookingCategory.MultiSelect = false;
            this.listViewBookingCategory.Name = "listViewBookingCategory";
            this.listViewBookingCategory.OwnerDraw = true;
            this.listViewBookingCategory.ShowItemToolTips = true;
            this.listViewBookingCategory.Size = new System.Drawing.Size(337, 244);
            this.listViewBookingCategory.TabIndex = 93;
            this.listViewBookingCategory.TileSize = new System.Drawing.Size(103, 17);
            this.listViewBookingCategory.UseCompatibleStateImageBehavior = false;
            this.listViewBookingCategory.View = System.Windows.Forms.View.Tile;
            this.listViewBookingCategory.VertivalScroll += new OPUS.UI.General.OpusListView.VerticalScrollHandler(this.listViewBookingCategory_VertivalScroll);
            this.listViewBookingCategory.DrawItem += new System.Windows.Forms.DrawListViewItemEventHandler(this.listViewBookingCategory_DrawItem);
            this.listViewBookingCategory.SelectedIndexChanged += new System.EventHandler(this.listViewBookingCategory_SelectedIndexChanged);
            // 
            // cMenuBookingCategory
            // 
            this.cMenuBookingCategory.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuItemResetToDefault});
            // 
            // mnuItemResetToDefault
            // 
            this.mnuItemResetToDefault.Index = 0;
            this.mnuItemResetToDefault.Text = "Reset to default";
            this.mnuItemResetToDefault.Click += new System.EventHandler(this.mnuResetToDefault_Click);
            // 
            // cmdTreatments
            // 
            this.cmdTreatments.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdTreatments.BackColor = System.Drawing.Color.Transparent;
            this.cmdTreatments.DockingControl = null;
            this.cmdTreatments.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdTreatments.Location = new System.Drawing.Point(11, 240);
            this.cmdTreatments.Name = "cmdTreatments";
            this.cmdTreatments.Size = new System.Drawing.Size(166, 24);
            this.cmdTreatments.TabIndex = 91;
            this.cmdTreatments.Text = "View treatm. text";
            this.cmdTreatments.UseVisualStyleBackColor = false;
            this.cmdTreatments.Click += new System.EventHandler(this.cmdTreatments_Click);
            // 
            // lstAppText
            // 
            this.lstAppText.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom)
                        | System.Windows.Forms.AnchorStyles.Left)));
            this.lstAppText.Location = new System.Drawing.Point(11, 19);
            this.lstAppText.Name = "lstAppText";
            this.lstAppText.Size = new System.Drawing.Size(166, 212);
            this.lstAppText.TabIndex = 25;
            this.lstAppText.SelectedIndexChanged += new System.EventHandler(this.lstAppText_SelectedIndexChanged);
            // 
            // cmdUndo
            // 
            this.cmdUndo.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdUndo.BackColor = System.Drawing.Color.Transparent;
            this.cmdUndo.DockingControl = null;
            this.cmdUndo.Image = OPUS.UI.Scheduler.Properties.Resources.Undo;
            this.cmdUndo.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdUndo.Location = new System.Drawing.Point(509, 532);
            this.cmdUndo.Name = "cmdUndo";
            this.cmdUndo.Size = new System.Drawing.Size(32, 32);
            this.cmdUndo.TabIndex = 18;
            this.cmdUndo.UseVisualStyleBackColor = false;
            this.cmdUndo.Click += new System.EventHandler(this.cmdUndo_Click);
            // 
            // cmdOK
            // 
            this.cmdOK.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdOK.BackColor = System.Drawing.Color.Transparent;
            this.cmdOK.DockingControl = null;
            this.cmdOK.Location = new System.Drawing.Point(586, 532);
            this.cmdOK.Name = "cmdOK";
            this.cmdOK.Size = new System.Drawing.Size(75, 32);
            this.cmdOK.TabIndex = 19;
            this.cmdOK.Text = "OK";
            this.cmdOK.UseVisualStyleBackColor = false;
            this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
            // 
            // frmBooking
            // 
            this.AcceptButton = this.cmdOK;
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.BackColor = System.Drawing.SystemColors.Control;
            this.CancelButton = this.cmdCancel;
            this.ClientSize = new System.Drawing.Size(959, 568);
            this.Controls.Add(this.splitter1);
            this.Controls.Add(this.panelLeft);
            this.Controls.Add(this.panelRight);
            this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog;
            this.MaximizeBox = false;
            this.MinimizeBox = false;
            this.Name = "frmBooking";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Booking";
            this.Activated += new System.EventHandler(this.frmBooking_Activated);
            this.Load += new System.EventHandler(this.frmBooking_Load);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmBooking_KeyDown);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpBooking.ResumeLayout(false);
            this.grpBooking.PerformLayout();
            this.grpBookingText.ResumeLayout(false);
            this.grpBookingText.PerformLayout();
            this.grpRecall.ResumeLayout(false);
            this.grpSMS.ResumeLayout(false);
            this.grpPatient.ResumeLayout(false);
            this.grpTreatment.ResumeLayout(false);
            this.grpTreatment.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridTreatment)).EndInit();
            this.grpPride.ResumeLayout(false);
            this.grpPride.PerformLayout();
            this.groupBox1.ResumeLayout(false);
            this.grpQCS.ResumeLayout(false);
            this.grpReg.ResumeLayout(false);
            this.panelLeft.ResumeLayout(false);
            this.panelRight.ResumeLayout(false);
            this.grpAppText.ResumeLayout(false);
            this.ResumeLayout(false);
        }
    }
}
