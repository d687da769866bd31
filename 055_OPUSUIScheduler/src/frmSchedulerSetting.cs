/*
 * A settings dialog for the scheduler. It copies values from objUI.groupSettings into check boxes,
 * radio buttons and text boxes when the form loads, and writes them back when OK is pressed, then
 * asks objUI to persist them. The four display-order boxes (name, patient number, birth date,
 * employee number) hold the positions 1–4 and are kept distinct by txtPosition_TextChanged,
 * CorrectPositions and ResetPositions. The shared _loading flag stops those handlers from reacting
 * to text the code writes itself. objUI must be set before Load, because GetSettings, SaveSettings
 * and the position logic all read it.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.Main;
using System.Text.RegularExpressions;
using System.Diagnostics;
using OPUS.UI.Scheduler.Properties;

namespace OPUS.UI.Scheduler
{
	/// <summary>
	/// Modal settings form; the caller reads DialogResult, which is OK only after SaveSettings has
	/// completed without throwing.
	/// </summary>
	internal class frmSchedulerSetting : OPUS.UI.General.frmBase
	{

		/// <summary>
		/// Source and target of every setting; GetSettings and SaveSettings index its groupSettings
		/// by PlannerSettings keys.
		/// </summary>
		private UIScheduler _objUI;
		/// <summary>
		/// Re-entrancy guard for the position boxes: while true, txtPosition_TextChanged ignores
		/// Text changes, so writes made during loading or correction do not start another
		/// correction.
		/// </summary>
		private bool _loading;

		public OPUS.UI.General.OpusButton cmdOK;
		public OPUS.UI.General.OpusButton cmdCancel;
		public OPUS.UI.General.OpusGroupBox groupDisplayPrio;
		public OPUS.UI.General.OpusCheckBox chkName;
		public OPUS.UI.General.OpusCheckBox chkPatientNo;
		public OPUS.UI.General.OpusCheckBox chkBirthDate;
		public OPUS.UI.General.OpusCheckBox chkEmployeeNo;
		public OPUS.UI.General.OpusTextBox txtName;
		public OPUS.UI.General.OpusTextBox txtPatientNo;
		public OPUS.UI.General.OpusTextBox txtEmployeeNo;
		public OPUS.UI.General.OpusTextBox txtBirthDate;
		public OPUS.UI.General.OpusCheckBox chkRegMoved;
		public OPUS.UI.General.OpusCheckBox chkRegMovedFee;
		public OPUS.UI.General.OpusCheckBox chkShowMoved;
		public OPUS.UI.General.OpusCheckBox chkWarningOutside;
		public OPUS.UI.General.OpusTextBox txtMax;
		private System.Windows.Forms.Label lblMax;
		private System.Windows.Forms.GroupBox grpWeekbuttons;
		private System.Windows.Forms.RadioButton optWeek5days;
		private System.Windows.Forms.RadioButton optWeek6days;
		private System.Windows.Forms.RadioButton optWeek7days;
		public OPUS.UI.General.OpusCheckBox chkAuto;
		public OPUS.UI.General.OpusCheckBox chkActivateProvider;
		private System.Windows.Forms.Label lblMaxProvider;
		public OPUS.UI.General.OpusTextBox txtMaxProvider;
		public OPUS.UI.General.OpusCheckBox chkWeekButton;
		public OPUS.UI.General.OpusCheckBox chkShowPersonalbooking;
		public OPUS.UI.General.OpusCheckBox chkIcons;
		public OPUS.UI.General.OpusCheckBox chkAddToWaitinglistAtCancel;
		public OPUS.UI.General.OpusCheckBox chkGreyMark;
		public OPUS.UI.General.OpusCheckBox chkUpdate;
		public OPUS.UI.General.OpusCheckBox chkPersonalTexts;
		public OPUS.UI.General.OpusCheckBox chkCallcenter;
		private OPUS.UI.General.OpusCheckBox chkAutoUpdateScheduler;
		private OPUS.UI.General.OpusTextBox txtAutoUpdateSchedulerInterval;
		private OPUS.UI.General.OpusLabel opusLabel1;
		public OPUS.UI.General.OpusCheckBox chkClinic;


		protected internal UIScheduler objUI {
			get { return _objUI; }
			set { _objUI = value; }
		}
		/// <summary>
		/// objUI is stored before InitializeComponent, so the Load handler wired there can rely on
		/// it.
		/// </summary>
		public frmSchedulerSetting(UIScheduler objUI)  : base() {
			_objUI = objUI;
			//This call is required by the Windows Form Designer.
			InitializeComponent();
			// Runs after InitializeComponent so the resource texts replace the designer's default
			// captions.
			Translate();
		}

		#region "Designer"
		private void InitializeComponent()
		{
			System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmSchedulerSetting));
			this.cmdCancel = new OPUS.UI.General.OpusButton();
			this.cmdOK = new OPUS.UI.General.OpusButton();
			this.groupDisplayPrio = new OPUS.UI.General.OpusGroupBox();
			this.chkClinic = new OPUS.UI.General.OpusCheckBox();
			this.txtEmployeeNo = new OPUS.UI.General.OpusTextBox();
			this.txtBirthDate = new OPUS.UI.General.OpusTextBox();
			this.txtPatientNo = new OPUS.UI.General.OpusTextBox();
			this.txtName = new OPUS.UI.General.OpusTextBox();
			this.chkEmployeeNo = new OPUS.UI.General.OpusCheckBox();
			this.chkBirthDate = new OPUS.UI.General.OpusCheckBox();
			this.chkPatientNo = new OPUS.UI.General.OpusCheckBox();
			this.chkName = new OPUS.UI.General.OpusCheckBox();
			this.chkShowMoved = new OPUS.UI.General.OpusCheckBox();
			this.chkRegMovedFee = new OPUS.UI.General.OpusCheckBox();
			this.chkRegMoved = new OPUS.UI.General.OpusCheckBox();
			this.chkWarningOutside = new OPUS.UI.General.OpusCheckBox();
			this.txtMax = new OPUS.UI.General.OpusTextBox();
			this.lblMax = new System.Windows.Forms.Label();
			this.grpWeekbuttons = new System.Windows.Forms.GroupBox();
			this.chkWeekButton = new OPUS.UI.General.OpusCheckBox();
			this.optWeek7days = new System.Windows.Forms.RadioButton();
			this.optWeek6days = new System.Windows.Forms.RadioButton();
			this.optWeek5days = new System.Windows.Forms.RadioButton();
			this.chkAuto = new OPUS.UI.General.OpusCheckBox();
			this.chkActivateProvider = new OPUS.UI.General.OpusCheckBox();
			this.lblMaxProvider = new System.Windows.Forms.Label();
			this.txtMaxProvider = new OPUS.UI.General.OpusTextBox();
			this.chkShowPersonalbooking = new OPUS.UI.General.OpusCheckBox();
			this.chkIcons = new OPUS.UI.General.OpusCheckBox();
			this.chkAddToWaitinglistAtCancel = new OPUS.UI.General.OpusCheckBox();
			this.chkGreyMark = new OPUS.UI.General.OpusCheckBox();
			this.chkUpdate = new OPUS.UI.General.OpusCheckBox();
			this.chkPersonalTexts = new OPUS.UI.General.OpusCheckBox();
			this.chkCallcenter = new OPUS.UI.General.OpusCheckBox();
			this.chkAutoUpdateScheduler = new OPUS.UI.General.OpusCheckBox();
			this.txtAutoUpdateSchedulerInterval = new OPUS.UI.General.OpusTextBox();
			this.opusLabel1 = new OPUS.UI.General.OpusLabel();
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
			this.groupDisplayPrio.SuspendLayout();
			this.grpWeekbuttons.SuspendLayout();
			this.SuspendLayout();
			//
			// cmdCancel
			//
			this.cmdCancel.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
			this.cmdCancel.BackColor = System.Drawing.Color.Transparent;
			this.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
			this.cmdCancel.DockingControl = null;
			this.cmdCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.cmdCancel.Location = new System.Drawing.Point(339, 479);
			this.cmdCancel.Name = "cmdCancel";
			this.cmdCancel.Size = new System.Drawing.Size(76, 24);
			this.cmdCancel.TabIndex = 16;
			this.cmdCancel.Text = "Cancel";
			this.cmdCancel.UseVisualStyleBackColor = false;
			this.cmdCancel.Click += new System.EventHandler(this.cmdCancel_Click);
			//
			// cmdOK
			//
			this.cmdOK.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
			this.cmdOK.BackColor = System.Drawing.Color.Transparent;
			this.cmdOK.DockingControl = null;
			this.cmdOK.ImeMode = System.Windows.Forms.ImeMode.NoControl;
			this.cmdOK.Location = new System.Drawing.Point(258, 479);
			this.cmdOK.Name = "cmdOK";
			this.cmdOK.Size = new System.Drawing.Size(76, 24);
			this.cmdOK.TabIndex = 15;
			this.cmdOK.Text = "OK";
			this.cmdOK.UseVisualStyleBackColor = false;
			this.cmdOK.Click += new System.EventHandler(this.cmdOK_Click);
			//
			// groupDisplayPrio
			//
			this.groupDisplayPrio.Controls.Add(this.chkClinic);
			this.groupDisplayPrio.Controls.Add(this.txtEmployeeNo);
			this.groupDisplayPrio.Controls.Add(this.txtBirthDate);
			this.groupDisplayPrio.Controls.Add(this.txtPatientNo);
			this.groupDisplayPrio.Controls.Add(this.txtName);
			this.groupDisplayPrio.Controls.Add(this.chkEmployeeNo);
			this.groupDisplayPrio.Controls.Add(this.chkBirthDate);
			this.groupDisplayPrio.Controls.Add(this.chkPatientNo);
			this.groupDisplayPrio.Controls.Add(this.chkName);
			this.groupDisplayPrio.Location = new System.Drawing.Point(8, 7);
			this.groupDisplayPrio.Name = "groupDisplayPrio";
			this.groupDisplayPrio.Size = new System.Drawing.Size(191, 143);
			this.groupDisplayPrio.TabIndex = 0;
			this.groupDisplayPrio.TabStop = false;
			this.groupDisplayPrio.Text = "Display order";
			//
			// chkClinic
			//
			this.chkClinic.DockingControl = null;
			this.chkClinic.Location = new System.Drawing.Point(10, 120);
			this.chkClinic.Name = "chkClinic";
			this.chkClinic.Size = new System.Drawing.Size(146, 18);
			this.chkClinic.TabIndex = 8;
			this.chkClinic.Text = "Clinic";
			//
			// txtEmployeeNo
			//
			this.errorProvider.SetAllowEmpty(this.txtEmployeeNo, true);
			this.errorProvider.SetFieldType(this.txtEmployeeNo, OPUS.UI.General.FieldType.Text);
			this.errorProvider.SetIconAlignment(this.txtEmployeeNo, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
			this.txtEmployeeNo.Location = new System.Drawing.Point(153, 95);
			this.errorProvider.SetMaxSize(this.txtEmployeeNo, 0);
			this.errorProvider.SetMinSize(this.txtEmployeeNo, 0);
			this.txtEmployeeNo.Name = "txtEmployeeNo";
			this.txtEmployeeNo.Size = new System.Drawing.Size(15, 20);
			this.txtEmployeeNo.TabIndex = 7;
			this.txtEmployeeNo.TextChanged += new System.EventHandler(this.txtPosition_TextChanged);
			this.txtEmployeeNo.Enter += new System.EventHandler(this.Text_GotFocus);
			//
			// txtBirthDate
			//
			this.errorProvider.SetAllowEmpty(this.txtBirthDate, true);
			this.errorProvider.SetFieldType(this.txtBirthDate, OPUS.UI.General.FieldType.Text);
			this.errorProvider.SetIconAlignment(this.txtBirthDate, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
			this.txtBirthDate.Location = new System.Drawing.Point(153, 70);
			this.errorProvider.SetMaxSize(this.txtBirthDate, 0);
			this.errorProvider.SetMinSize(this.txtBirthDate, 0);
			this.txtBirthDate.Name = "txtBirthDate";
			this.txtBirthDate.Size = new System.Drawing.Size(15, 20);
			this.txtBirthDate.TabIndex = 5;
			this.txtBirthDate.TextChanged += new System.EventHandler(this.txtPosition_TextChanged);
			this.txtBirthDate.Enter += new System.EventHandler(this.Text_GotFocus);
			//
			// txtPatientNo
			//
			this.errorProvider.SetAllowEmpty(this.txtPatientNo, true);
			this.errorProvider.SetFieldType(this.txtPatientNo, OPUS.UI.General.FieldType.Text);
			this.errorProvider.SetIconAlignment(this.txtPatientNo, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
			this.txtPatientNo.Location = new System.Drawing.Point(153, 45);
			this.errorProvider.SetMaxSize(this.txtPatientNo, 0);
			this.errorProvider.SetMinSize(this.txtPatientNo, 0);
			this.txtPatientNo.Name = "txtPatientNo";
			this.txtPatientNo.Size = new System.Drawing.Size(15, 20);
			this.txtPatientNo.TabIndex = 3;
			this.txtPatientNo.TextChanged += new System.EventHandler(this.txtPosition_TextChanged);
			this.txtPatientNo.Enter += new System.EventHandler(this.Text_GotFocus);
			//
			// txtName
			//
			this.errorProvider.SetAllowEmpty(this.txtName, true);
			this.errorProvider.SetFieldType(this.txtName, OPUS.UI.General.FieldType.Text);
			this.errorProvider.SetIconAlignment(this.txtName, System.Windows.Forms.ErrorIconAlignment.MiddleLeft);
			this.txtName.Location = new System.Drawing.Point(153, 20);
			this.errorProvider.SetMaxSize(this.txtName, 0);
			this.errorProvider.SetMinSize(this.txtName, 0);
			this.txtName.Name = "txtName";
			this.txtName.Size = new System.Drawing.Size(15, 20);
			this.txtName.TabIndex = 1;
			this.txtName.TextChanged += new System.EventHandler(this.txtPosition_TextChanged);
			this.txtName.Enter += new System.EventHandler(this.Text_GotFocus);
			//
			// chkEmployeeNo
			//
			this.chkEmployeeNo.DockingControl = null;
			this.chkEmployeeNo.Location = new System.Drawing.Point(10, 95);
			this.chkEmployeeNo.Name = "chkEmployeeNo";
			this.chkEmployeeNo.Size = new System.Drawing.Size(146, 18);
			this.chkEmployeeNo.TabIndex = 6;
			this.chkEmployeeNo.Text = "Employee number";
			//
			// chkBirthDate
			//
			this.chkBirthDate.DockingControl = null;
			this.chkBirthDate.Location = new System.Drawing.Point(10, 70);
			this.chkBirthDate.Name = "chkBirthDate";
			this.chkBirthDate.Size = new System.Drawing.Size(146, 18);
			this.chkBirthDate.TabIndex = 4;
			this.chkBirthDate.Text = "Date of birth";
			//
			// chkPatientNo
			//
			this.chkPatientNo.DockingControl = null;
			this.chkPatientNo.Location = new System.Drawing.Point(10, 45);
			this.chkPatientNo.Name = "chkPatientNo";
			this.chkPatientNo.Size = new System.Drawing.Size(146, 18);
			this.chkPatientNo.TabIndex = 2;
			this.chkPatientNo.Text = "Patient number";
			//
			// chkName
			//
			this.chkName.Checked = true;
			this.chkName.CheckState = System.Windows.Forms.CheckState.Checked;
			this.chkName.DockingControl = null;
			this.chkName.Location = new System.Drawing.Point(10, 20);
			this.chkName.Name = "chkName";
			this.chkName.Size = new System.Drawing.Size(146, 18);
			this.chkName.TabIndex = 0;
			this.chkName.Text = "Name";
			this.chkName.Click += new System.EventHandler(this.chkName_Click);
			//
			// chkShowMoved
			//
			this.chkShowMoved.DockingControl = null;
			this.chkShowMoved.Location = new System.Drawing.Point(9, 192);
			this.chkShowMoved.Name = "chkShowMoved";
			this.chkShowMoved.Size = new System.Drawing.Size(397, 18);
			this.chkShowMoved.TabIndex = 4;
			this.chkShowMoved.Text = "Show moved appointment.";
			//
			// chkRegMovedFee
			//
			this.chkRegMovedFee.DockingControl = null;
			this.chkRegMovedFee.Location = new System.Drawing.Point(9, 173);
			this.chkRegMovedFee.Name = "chkRegMovedFee";
			this.chkRegMovedFee.Size = new System.Drawing.Size(397, 18);
			this.chkRegMovedFee.TabIndex = 3;
			this.chkRegMovedFee.Text = "Record fee when moving appointment.";
			//
			// chkRegMoved
			//
			this.chkRegMoved.DockingControl = null;
			this.chkRegMoved.Location = new System.Drawing.Point(9, 154);
			this.chkRegMoved.Name = "chkRegMoved";
			this.chkRegMoved.Size = new System.Drawing.Size(397, 18);
			this.chkRegMoved.TabIndex = 2;
			this.chkRegMoved.Text = "Record entry for moved appointment.";
			this.chkRegMoved.Click += new System.EventHandler(this.chkRegMoved_Click);
			//
			// chkWarningOutside
			//
			this.chkWarningOutside.DockingControl = null;
			this.chkWarningOutside.Location = new System.Drawing.Point(9, 211);
			this.chkWarningOutside.Name = "chkWarningOutside";
			this.chkWarningOutside.Size = new System.Drawing.Size(387, 18);
			this.chkWarningOutside.TabIndex = 5;
			this.chkWarningOutside.Text = "Warning if appointment is outside of present view.";
			//
			// txtMax
			//
			this.errorProvider.SetAllowEmpty(this.txtMax, true);
			this.errorProvider.SetFieldType(this.txtMax, OPUS.UI.General.FieldType.Numeric);
			this.txtMax.Location = new System.Drawing.Point(304, 407);
			this.errorProvider.SetMaxSize(this.txtMax, 1000);
			this.errorProvider.SetMinSize(this.txtMax, 1);
			this.txtMax.Name = "txtMax";
			this.txtMax.Size = new System.Drawing.Size(20, 20);
			this.txtMax.TabIndex = 12;
			this.txtMax.Enter += new System.EventHandler(this.Text_GotFocus);
			//
			// lblMax
			//
			this.lblMax.BackColor = System.Drawing.Color.Transparent;
			this.lblMax.Location = new System.Drawing.Point(8, 410);
			this.lblMax.Name = "lblMax";
			this.lblMax.Size = new System.Drawing.Size(291, 18);
			this.lblMax.TabIndex = 11;
			this.lblMax.Text = "Max no of bookings at the same resource at the same time";
			//
			// grpWeekbuttons
			//
			this.grpWeekbuttons.BackColor = System.Drawing.Color.Transparent;
			this.grpWeekbuttons.Controls.Add(this.chkWeekButton);
			this.grpWeekbuttons.Controls.Add(this.optWeek7days);
			this.grpWeekbuttons.Controls.Add(this.optWeek6days);
			this.grpWeekbuttons.Controls.Add(this.optWeek5days);
			this.grpWeekbuttons.Location = new System.Drawing.Point(205, 7);
			this.grpWeekbuttons.Name = "grpWeekbuttons";
			this.grpWeekbuttons.Size = new System.Drawing.Size(207, 121);
			this.grpWeekbuttons.TabIndex = 1;
			this.grpWeekbuttons.TabStop = false;
			this.grpWeekbuttons.Text = "Viewing of week in Appointment book";
			//
			// chkWeekButton
			//
			this.chkWeekButton.DockingControl = null;
			this.chkWeekButton.Location = new System.Drawing.Point(18, 19);
			this.chkWeekButton.Name = "chkWeekButton";
			this.chkWeekButton.Size = new System.Drawing.Size(183, 18);
			this.chkWeekButton.TabIndex = 0;
			this.chkWeekButton.Text = "Show week button";
			//
			// optWeek7days
			//
			this.optWeek7days.AutoSize = true;
			this.optWeek7days.Location = new System.Drawing.Point(18, 91);
			this.optWeek7days.Name = "optWeek7days";
			this.optWeek7days.Size = new System.Drawing.Size(148, 17);
			this.optWeek7days.TabIndex = 3;
			this.optWeek7days.Text = "7 days (Monday - Sunday)";
			this.optWeek7days.UseVisualStyleBackColor = true;
			//
			// optWeek6days
			//
			this.optWeek6days.AutoSize = true;
			this.optWeek6days.Location = new System.Drawing.Point(18, 68);
			this.optWeek6days.Name = "optWeek6days";
			this.optWeek6days.Size = new System.Drawing.Size(154, 17);
			this.optWeek6days.TabIndex = 2;
			this.optWeek6days.Text = "6 days (Monday - Saturday)";
			this.optWeek6days.UseVisualStyleBackColor = true;
			//
			// optWeek5days
			//
			this.optWeek5days.AutoSize = true;
			this.optWeek5days.Checked = true;
			this.optWeek5days.Location = new System.Drawing.Point(18, 45);
			this.optWeek5days.Name = "optWeek5days";
			this.optWeek5days.Size = new System.Drawing.Size(140, 17);
			this.optWeek5days.TabIndex = 1;
			this.optWeek5days.TabStop = true;
			this.optWeek5days.Text = "5 days (Monday - Friday)";
			this.optWeek5days.UseVisualStyleBackColor = true;
			//
			// chkAuto
			//
			this.chkAuto.DockingControl = null;
			this.chkAuto.Location = new System.Drawing.Point(30, 249);
			this.chkAuto.Name = "chkAuto";
			this.chkAuto.Size = new System.Drawing.Size(387, 18);
			this.chkAuto.TabIndex = 7;
			this.chkAuto.Text = "Automatically";
			//
			// chkActivateProvider
			//
			this.chkActivateProvider.DockingControl = null;
			this.chkActivateProvider.Location = new System.Drawing.Point(9, 230);
			this.chkActivateProvider.Name = "chkActivateProvider";
			this.chkActivateProvider.Size = new System.Drawing.Size(397, 18);
			this.chkActivateProvider.TabIndex = 6;
			this.chkActivateProvider.Text = "Activate patients registered provider";
			this.chkActivateProvider.CheckedChanged += new System.EventHandler(this.chkActivateProvider_CheckedChanged);
			//
			// lblMaxProvider
			//
			this.lblMaxProvider.BackColor = System.Drawing.Color.Transparent;
			this.lblMaxProvider.Location = new System.Drawing.Point(8, 432);
			this.lblMaxProvider.Name = "lblMaxProvider";
			this.lblMaxProvider.Size = new System.Drawing.Size(272, 18);
			this.lblMaxProvider.TabIndex = 13;
			this.lblMaxProvider.Text = "Max no of bookings of the provider at the same time";
			//
			// txtMaxProvider
			//
			this.errorProvider.SetAllowEmpty(this.txtMaxProvider, true);
			this.errorProvider.SetFieldType(this.txtMaxProvider, OPUS.UI.General.FieldType.Numeric);
			this.txtMaxProvider.Location = new System.Drawing.Point(304, 429);
			this.errorProvider.SetMaxSize(this.txtMaxProvider, 1000);
			this.errorProvider.SetMinSize(this.txtMaxProvider, 1);
			this.txtMaxProvider.Name = "txtMaxProvider";
			this.txtMaxProvider.Size = new System.Drawing.Size(20, 20);
			this.txtMaxProvider.TabIndex = 13;
			//
			// chkShowPersonalbooking
			//
			this.chkShowPersonalbooking.DockingControl = null;
			this.chkShowPersonalbooking.Location = new System.Drawing.Point(9, 270);
			this.chkShowPersonalbooking.Name = "chkShowPersonalbooking";
			this.chkShowPersonalbooking.Size = new System.Drawing.Size(406, 18);
			this.chkShowPersonalbooking.TabIndex = 8;
			this.chkShowPersonalbooking.Text = "Show personal bookings at provider resources";
			//
			// chkIcons
			//
			this.chkIcons.DockingControl = null;
			this.chkIcons.Location = new System.Drawing.Point(9, 313);
			this.chkIcons.Name = "chkIcons";
			this.chkIcons.Size = new System.Drawing.Size(406, 18);
			this.chkIcons.TabIndex = 9;
			this.chkIcons.Text = "Show icons on booking";
			//
			// chkAddToWaitinglistAtCancel
			//
			this.chkAddToWaitinglistAtCancel.DockingControl = null;
			this.chkAddToWaitinglistAtCancel.Location = new System.Drawing.Point(9, 331);
			this.chkAddToWaitinglistAtCancel.Name = "chkAddToWaitinglistAtCancel";
			this.chkAddToWaitinglistAtCancel.Size = new System.Drawing.Size(406, 18);
			this.chkAddToWaitinglistAtCancel.TabIndex = 10;
			this.chkAddToWaitinglistAtCancel.Text = "Add appointment to the waitinglist at cancel appointment";
			//
			// chkGreyMark
			//
			this.chkGreyMark.DockingControl = null;
			this.chkGreyMark.Location = new System.Drawing.Point(9, 289);
			this.chkGreyMark.Name = "chkGreyMark";
			this.chkGreyMark.Size = new System.Drawing.Size(406, 18);
			this.chkGreyMark.TabIndex = 17;
			this.chkGreyMark.Text = "Mark active employee busy-time on all his resources";
			//
			// chkUpdate
			//
			this.chkUpdate.DockingControl = null;
			this.chkUpdate.Location = new System.Drawing.Point(9, 349);
			this.chkUpdate.Name = "chkUpdate";
			this.chkUpdate.Size = new System.Drawing.Size(406, 18);
			this.chkUpdate.TabIndex = 18;
			this.chkUpdate.Text = "Update scheduler automatic";
			//
			// chkPersonalTexts
			//
			this.chkPersonalTexts.DockingControl = null;
			this.chkPersonalTexts.Location = new System.Drawing.Point(9, 368);
			this.chkPersonalTexts.Name = "chkPersonalTexts";
			this.chkPersonalTexts.Size = new System.Drawing.Size(406, 18);
			this.chkPersonalTexts.TabIndex = 19;
			this.chkPersonalTexts.Text = "Show only personal appointmenttexts";
			//
			// chkCallcenter
			//
			this.chkCallcenter.DockingControl = null;
			this.chkCallcenter.Location = new System.Drawing.Point(9, 387);
			this.chkCallcenter.Name = "chkCallcenter";
			this.chkCallcenter.Size = new System.Drawing.Size(406, 18);
			this.chkCallcenter.TabIndex = 20;
			this.chkCallcenter.Text = "Callcenterfunction";
			//
			// chkAutoUpdateScheduler
			//
			this.chkAutoUpdateScheduler.AutoSize = true;
			this.chkAutoUpdateScheduler.DockingControl = null;
			this.chkAutoUpdateScheduler.Location = new System.Drawing.Point(9, 454);
			this.chkAutoUpdateScheduler.Name = "chkAutoUpdateScheduler";
			this.chkAutoUpdateScheduler.Size = new System.Drawing.Size(197, 17);
			this.chkAutoUpdateScheduler.TabIndex = 21;
			this.chkAutoUpdateScheduler.Text = "Update scheduler automaticlly every";
			this.chkAutoUpdateScheduler.UseVisualStyleBackColor = true;
			this.chkAutoUpdateScheduler.CheckedChanged += new System.EventHandler(this.chkAutoUpdateScheduler_CheckedChanged);
			//
			// txtAutoUpdateSchedulerInterval
			//
			this.errorProvider.SetAllowEmpty(this.txtAutoUpdateSchedulerInterval, true);
			this.txtAutoUpdateSchedulerInterval.Enabled = false;
			this.errorProvider.SetFieldType(this.txtAutoUpdateSchedulerInterval, OPUS.UI.General.FieldType.Integer);
			this.txtAutoUpdateSchedulerInterval.Location = new System.Drawing.Point(304, 451);
			this.txtAutoUpdateSchedulerInterval.MaxLength = 2;
			this.errorProvider.SetMaxSize(this.txtAutoUpdateSchedulerInterval, 0);
			this.errorProvider.SetMinSize(this.txtAutoUpdateSchedulerInterval, 0);
			this.txtAutoUpdateSchedulerInterval.Name = "txtAutoUpdateSchedulerInterval";
			this.txtAutoUpdateSchedulerInterval.Size = new System.Drawing.Size(20, 20);
			this.txtAutoUpdateSchedulerInterval.TabIndex = 14;
			this.txtAutoUpdateSchedulerInterval.Leave += new System.EventHandler(this.txtAutoUpdateSchedulerInterval_Leave);
			//
			// opusLabel1
			//
			this.opusLabel1.AutoSize = true;
			this.opusLabel1.BorderColor = System.Drawing.Color.Black;
			this.opusLabel1.BorderWidth = 1;
			this.opusLabel1.Location = new System.Drawing.Point(336, 455);
			this.opusLabel1.Name = "opusLabel1";
			this.opusLabel1.Size = new System.Drawing.Size(43, 13);
			this.opusLabel1.TabIndex = 23;
			this.opusLabel1.Text = "minutes";
			//
			// frmSchedulerSetting
			//
			this.AcceptButton = this.cmdOK;
			this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
			this.CancelButton = this.cmdCancel;
			this.ClientSize = new System.Drawing.Size(424, 510);
			this.Controls.Add(this.opusLabel1);
			this.Controls.Add(this.txtAutoUpdateSchedulerInterval);
			this.Controls.Add(this.chkAutoUpdateScheduler);
			this.Controls.Add(this.chkCallcenter);
			this.Controls.Add(this.chkPersonalTexts);
			this.Controls.Add(this.chkUpdate);
			this.Controls.Add(this.chkGreyMark);
			this.Controls.Add(this.chkAddToWaitinglistAtCancel);
			this.Controls.Add(this.chkIcons);
			this.Controls.Add(this.chkShowPersonalbooking);
			this.Controls.Add(this.lblMaxProvider);
			this.Controls.Add(this.txtMaxProvider);
			this.Controls.Add(this.chkAuto);
			this.Controls.Add(this.chkActivateProvider);
			this.Controls.Add(this.grpWeekbuttons);
			this.Controls.Add(this.lblMax);
			this.Controls.Add(this.txtMax);
			this.Controls.Add(this.chkWarningOutside);
			this.Controls.Add(this.chkShowMoved);
			this.Controls.Add(this.chkRegMovedFee);
			this.Controls.Add(this.chkRegMoved);
			this.Controls.Add(this.groupDisplayPrio);
			this.Controls.Add(this.cmdCancel);
			this.Controls.Add(this.cmdOK);
			this.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle;
			this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
			this.MaximizeBox = false;
			this.MinimizeBox = false;
			this.Name = "frmSchedulerSetting";
			this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
			this.Text = "frmSchedulerSetting";
			this.Load += new System.EventHandler(this.frmSchedulerSetting_Load);
			((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
			this.groupDisplayPrio.ResumeLayout(false);
			this.groupDisplayPrio.PerformLayout();
			this.grpWeekbuttons.ResumeLayout(false);
			this.grpWeekbuttons.PerformLayout();
			this.ResumeLayout(false);
			this.PerformLayout();
		}
		#endregion

		#region "Controls"
		private void cmdCancel_Click(object sender, System.EventArgs e) {
			try {
				this.DialogResult = DialogResult.Cancel;
				this.Close();
			} catch (Exception ex) {
				HandleError(ex);
			}
		}

		/// <summary>
		/// If SaveSettings throws (for example on a non-numeric box), the DialogResult and Close
		/// lines are skipped, so the error goes to HandleError and the dialog stays open.
		/// </summary>
		private void cmdOK_Click(object sender, System.EventArgs e) {
			try {
				SaveSettings();
				this.DialogResult = DialogResult.OK;
				this.Close();
			} catch (Exception ex) {
				HandleError(ex);
			}
		}

		/// <summary>
		/// Order matters: GetSettings fills the controls, and ValidateCheckBox then applies the
		/// name and fee rules to the loaded values.
		/// </summary>
		private void frmSchedulerSetting_Load(object sender, System.EventArgs e)
		{
			GetSettings();
			ValidateCheckBox();
			// Seeds the value that txtAutoUpdateSchedulerInterval_Leave restores on bad input; if
			// the loaded text does not parse, TryParse writes 0 here.
			short.TryParse(this.txtAutoUpdateSchedulerInterval.Text, out _autoUpdateInterval);
		}


		
		/// <summary>
		/// Unchecking Name is undone at once, because ValidateCheckBox forces chkName back to
		/// checked.
		/// </summary>
		private void chkName_Click(object sender, System.EventArgs e)
		{
			try {
				ValidateCheckBox();
			} catch (Exception ex) {
				HandleError(ex);
			}
		}

		/// <summary>
		/// Keeps chkRegMovedFee cleared and disabled whenever chkRegMoved is unchecked.
		/// </summary>
		private void chkRegMoved_Click(object sender, System.EventArgs e)
		{
			try {
				ValidateCheckBox();
			} catch (Exception ex) {
				HandleError(ex);
			}
		}


		/// <summary>
		/// Selects the whole text on entry, so a single typed digit replaces the old position
		/// instead of being appended to it.
		/// </summary>
		private void Text_GotFocus(object sender, System.EventArgs e)
		{
			try {
				System.Windows.Forms.TextBox txt = (System.Windows.Forms.TextBox)sender;
				txt.SelectionStart = 0;
				txt.SelectionLength = txt.TextLength;
			} catch (Exception ex) {
				HandleError(ex);
			}

		}


		/// <summary>
		/// Shared TextChanged handler for all four position boxes; the sender is the box the user
		/// edited.
		/// </summary>
		private void txtPosition_TextChanged(object sender, System.EventArgs e)
		{
			try {
				// The flag is raised before any Text is written below, so the nested TextChanged
				// events those writes cause return at once.
				if (!_loading) {
					_loading = true;
					System.Windows.Forms.TextBox txt = (System.Windows.Forms.TextBox)sender;
                    // Accepts exactly one digit from 1 to 4. "3" goes to CorrectPositions; "",
                    // "0", "5" or "12" go to the else branch.
                    if (Regex.IsMatch(txt.Text, "^[1-4]{1}$"))
					{
						//Loop positions
						CorrectPositions(sender, e);
					}
					else
					{
						// Clearing the box first lets ResetPositions treat it as unassigned when
						// it looks for a free number.
						txt.Text = "";
						ResetPositions(sender, e);
					}
					_loading = false;
				}
			} catch (Exception ex) {
				HandleError(ex);
			}
		}

		/// <summary>
		/// Writes into the sender the lowest of 1–4 that none of the other three boxes holds.
		/// Example: others hold 1, 2 and 4, so 1 and 2 are taken, 3 is free and becomes the
		/// sender's text. The other three boxes must contain numbers, otherwise Convert.ToInt16
		/// throws to the caller's handler.
		/// </summary>
		private void ResetPositions(object sender, System.EventArgs e)
		{

			System.Windows.Forms.TextBox txt = (System.Windows.Forms.TextBox)sender;
			short select = 0;
			// Only three other boxes are checked, so at most three numbers are taken and a free
			// one is found by select = 4 at the latest. When the others are distinct, deleting a
			// digit therefore puts back the box's previous number.
			while (select != 4) {
				select = (short)(select + 1);

				bool assigned = false;
				if (txt != txtName) {
					//If another textbox have this number assigned then continue
					if (System.Convert.ToInt16(this.txtName.Text) == select) {
						assigned = true;
					}
				}
				if (txt != txtPatientNo) {
					//If another textbox have this number assigned then continue
					if (System.Convert.ToInt16(this.txtPatientNo.Text) == select) {
						assigned = true;
					}
				}
				if (txt != txtBirthDate) {
					//If another textbox have this number assigned then continue
					if (System.Convert.ToInt16(this.txtBirthDate.Text) == select) {
						assigned = true;
					}
				}
				if (txt != txtEmployeeNo) {
					//If another textbox have this number assigned then continue
					if (System.Convert.ToInt16(this.txtEmployeeNo.Text) == select) {
						assigned = true;
					}
				}

				// The first number not taken wins, and break stops further assignment.
				if (!assigned) {
					txt.Text = select.ToString();
					break;
				}
			}
		}

		/// <summary>
		/// Gives the box that already holds the newly typed number the number the sender just gave
		/// up, so the four boxes stay a permutation of 1–4. This works only if the values formed a
		/// permutation before the edit.
		/// </summary>
		private void CorrectPositions(object sender, System.EventArgs e)
		{

			System.Windows.Forms.TextBox txt = (System.Windows.Forms.TextBox)sender;
			// The new position; any other box equal to it has to move.
			short textPos = System.Convert.ToInt16(txt.Text);
			//Remove when selected number
			short firstStep = (short)(System.Convert.ToInt16(10) + System.Convert.ToInt16(txt.Text) - System.Convert.ToInt16(txtName.Text) - System.Convert.ToInt16(txtPatientNo.Text) - System.Convert.ToInt16(this.txtBirthDate.Text) - System.Convert.ToInt16(this.txtEmployeeNo.Text));
			//First reset another controls to fit with 
			if (txt != txtName) {
				// Only a box other than the sender, and one whose value clashes, is changed.
				// Because of the permutation rule, at most one box matches.
				if (textPos == System.Convert.ToInt16(txtName.Text)) {
					txtName.Text = firstStep.ToString();
				}
			}
			if (txt != txtPatientNo) {
				//If another textbox have this number assigned then continue
				if (textPos == System.Convert.ToInt16(txtPatientNo.Text)) {
					txtPatientNo.Text = firstStep.ToString();
				}
			}
			if (txt != txtBirthDate) {
				//If another textbox have this number assigned then continue
				if (textPos == System.Convert.ToInt16(this.txtBirthDate.Text)) {
					txtBirthDate.Text = firstStep.ToString();
				}
			}
			if (txt != txtEmployeeNo) {
				//If another textbox have this number assigned then continue
				if (textPos == System.Convert.ToInt16(this.txtEmployeeNo.Text)) {
					txtEmployeeNo.Text = firstStep.ToString();
				}
			}

		}
		#endregion

		#region "Methods"
		/// <summary>
		/// Replaces the captions with resource strings. An exception is only traced, so controls
		/// after the failing line keep their designer text.
		/// </summary>
		public override void Translate()
		{
			try {
				//Translate all controls
                this.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerSetting_Text;
				
				this.cmdOK.Text = OPUS.UI.General.Properties.Resources.cmdOK_Text;
				this.cmdCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;

                this.groupDisplayPrio.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerSetting_groupDisplayPrio_Text;
				
				this.chkName.Text = OPUS.UI.General.Properties.Resources.ResText_Name;
                this.chkPatientNo.Text = OPUS.UI.General.Properties.Resources.ResText_PatientNumber;
                this.chkBirthDate.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerSetting_chkBirthDate_Text;
                this.chkEmployeeNo.Text = OPUS.UI.General.Properties.Resources.ResText_EmployeeNumber;
                this.chkClinic.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerSetting_Clinic_Text;

                this.chkRegMovedFee.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerSetting_chkRegMovedFee_Text;
				
				this.chkRegMoved.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerSetting_chkRegMoved_Text;
                this.chkShowMoved.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerSetting_chkShowMoved_Text;
				
                this.chkWarningOutside.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerSetting_chkWarningOutside_Text;
				
                // The colon is added in code, so the resource text holds the label without it.
                this.lblMax.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerSetting_lblMax_Text + ":";

                this.grpWeekbuttons.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerSetting_grpWeekbuttons_Text;
                this.optWeek5days.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerSetting_5Week;
                this.optWeek6days.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerSetting_6Week;
                this.optWeek7days.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerSetting_7Week;

                this.chkActivateProvider.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerSetting_chkActivateProvider_Text;
                this.chkAuto.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerSetting_chkAuto_Text;

                this.chkWeekButton.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerSetting_chkShowWeekButton_Text;

                this.lblMaxProvider.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerSetting_lblMaxProvider_Text + ":";

                this.chkGreyMark.Text = Properties.Resources.frmSchedulerSetting_chkGreyMark_Text;
                this.chkUpdate.Text = Properties.Resources.frmSchedulerSetting_chkUpdate_Text;

                this.chkShowPersonalbooking.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerSetting_chkShowPersonalbooking_Text;
                this.chkIcons.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerSetting_chkIcons_Text;
                this.chkAddToWaitinglistAtCancel.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerSetting_chkAddToWaitinglistAtCancel_Text;
                this.chkPersonalTexts.Text = OPUS.UI.Scheduler.Properties.Resources.frmSchedulerSetting_chkPersonalTexts_Text;

                this.chkAutoUpdateScheduler.Text = Properties.Resources.frmSchedulerSetting_chkAutoUpdateScheduler_Text;
                this.chkCallcenter.Text = Properties.Resources.frmSchedulerSetting_chkCallcenter_Text;
                this.opusLabel1.Text = Properties.Resources.frmSchedulerSetting_minutes;

                // Only the call-center option gets a tooltip, using the base form's toolTip
                // component.
                this.toolTip.SetToolTip(chkCallcenter, Properties.Resources.frmSchedulerSetting_chkCallcenter_ToolTip);
			} catch (Exception e) {
				Trace.WriteLine("Exception: " + e.Message);
			}
		}

		/// <summary>
		/// Validate checkBoxes
		/// </summary>
		/// <remarks></remarks>
		protected internal void ValidateCheckBox()
		{
			// Name must always be one of the displayed fields. GetSettings never loads chkName and
			// SaveSettings never saves it, so this is what keeps it checked.
			if (!chkName.Checked) {
				//User has to use name as one of the prio
				chkName.Checked = true;
			}

			// The fee option depends on recording the move; turning recording off also clears the
			// fee, so SaveSettings cannot store fee without record.
			if (!chkRegMoved.Checked) {
				chkRegMovedFee.Checked = false;
				chkRegMovedFee.Enabled = false;
			} else {
				chkRegMovedFee.Enabled = true;
			}
		}


		/// <summary>
		/// Get Scheduler settings
		/// </summary>
		/// <remarks></remarks>
		private void GetSettings()
		{
            
			// Each check box takes its stored value through ValueToBool. Setting Checked can raise
			// CheckedChanged handlers even during load.
			chkPatientNo.Checked = this.objUI.groupSettings[PlannerSettings.shwPatientNo].ValueToBool();
			chkBirthDate.Checked = this.objUI.groupSettings[PlannerSettings.shwBirthDate].ValueToBool();
			chkEmployeeNo.Checked = this.objUI.groupSettings[PlannerSettings.shwEmployeeNo].ValueToBool();
            chkClinic.Checked = this.objUI.groupSettings[PlannerSettings.shwClinic].ValueToBool();

			chkRegMoved.Checked = this.objUI.groupSettings[PlannerSettings.RegMoved].ValueToBool();
			chkRegMovedFee.Checked = this.objUI.groupSettings[PlannerSettings.RegMovedFee].ValueToBool();
			chkShowMoved.Checked = this.objUI.groupSettings[PlannerSettings.ShowMoved].ValueToBool();

			chkWarningOutside.Checked = this.objUI.groupSettings[PlannerSettings.WarningOutside].ValueToBool();
			
			chkActivateProvider.Checked = this.objUI.groupSettings[PlannerSettings.ActivateProvider].ValueToBool();
			// AutoApp is loaded after ActivateProvider. When the provider setting turns off, its
			// CheckedChanged handler clears chkAuto, and loading in this order keeps the stored
			// AutoApp value from being overwritten.
			chkAuto.Checked = this.objUI.groupSettings[PlannerSettings.AutoApp].ValueToBool();

			// Sets the enabled state directly, because CheckedChanged does not fire when the
			// loaded value equals the current one.
			chkAuto.Enabled = chkActivateProvider.Checked;
			
			chkWeekButton.Checked = this.objUI.groupSettings[PlannerSettings.WeekButton].ValueToBool();
			chkShowPersonalbooking.Checked = this.objUI.groupSettings[PlannerSettings.ShowPersonalbooking].ValueToBool();
			chkGreyMark.Checked = this.objUI.groupSettings[PlannerSettings.ShowGreyTime].ValueToBool();
			chkUpdate.Checked = this.objUI.groupSettings[PlannerSettings.UpdateScheduler].ValueToBool();

            
			//Show icons on booking
			chkIcons.Checked = this.objUI.groupSettings[PlannerSettings.SchShowIcons].ValueToBool();
			//Add appointment to waitinglist at cancel
			chkAddToWaitinglistAtCancel.Checked = this.objUI.groupSettings[PlannerSettings.AddToWaitingListAtCancel].ValueToBool();
			//Show personal texts
			chkPersonalTexts.Checked = this.objUI.groupSettings[PlannerSettings.ShowPersonalAppointmentTexts].ValueToBool();

			chkCallcenter.Checked = this.objUI.groupSettings[PlannerSettings.Callcenter].ValueToBool();
			
			//Update scheduler, automatic
			chkAutoUpdateScheduler.Checked = this.objUI.groupSettings[PlannerSettings.autoUpdateScheduler].ValueToBool();


			// Suppresses the position handlers while the four boxes are filled one by one.
			// Otherwise a half-filled set would be corrected, or Convert would fail on a
			// still-empty box.
			_loading = true;
			txtName.Text = this.objUI.groupSettings[PlannerSettings.PosName].ValueToString();
			txtPatientNo.Text = this.objUI.groupSettings[PlannerSettings.PosPatientNo].ValueToString();
			txtBirthDate.Text = this.objUI.groupSettings[PlannerSettings.PosBirthDate].ValueToString();
			txtEmployeeNo.Text = this.objUI.groupSettings[PlannerSettings.PosEmployeeNo].ValueToString();
			txtMax.Text = this.objUI.groupSettings[PlannerSettings.MaxBookings].ValueToString();
			
			txtMaxProvider.Text = this.objUI.groupSettings[PlannerSettings.MaxProvider].ValueToString();

			txtAutoUpdateSchedulerInterval.Text = this.objUI.groupSettings[PlannerSettings.autoUpdateIntervalScheduler].Value.ToString();


			// short.Parse throws if the stored value is not numeric; numbers other than 5, 6 or 7
			// fall back to the 5-day option.
			switch (short.Parse(objUI.groupSettings[PlannerSettings.WeekScope].ValueToString())) {
                case 5:
                    this.optWeek5days.Checked = true;
                    break;
                case 6:
                    this.optWeek6days.Checked = true;
                    break;
                case 7:
                    this.optWeek7days.Checked = true;
                    break;
                default:
                    this.optWeek5days.Checked = true;
                    break;
            }
			_loading = false;
		}

		/// <summary>
		/// Save Scheduler settings
		/// </summary>
		/// <remarks></remarks>
		private void SaveSettings()
		{
			// A wait cursor is shown while values are written and persisted.
			Cursor.Current = Cursors.WaitCursor;
			
			// The check boxes map one to one onto boolean settings. chkName is not among them.
			this.objUI.groupSettings[PlannerSettings.shwPatientNo].Value = chkPatientNo.Checked;
			this.objUI.groupSettings[PlannerSettings.shwClinic].Value = chkClinic.Checked;
			this.objUI.groupSettings[PlannerSettings.shwBirthDate].Value = chkBirthDate.Checked;
			this.objUI.groupSettings[PlannerSettings.shwEmployeeNo].Value = chkEmployeeNo.Checked;

			this.objUI.groupSettings[PlannerSettings.RegMoved].Value = chkRegMoved.Checked;
			this.objUI.groupSettings[PlannerSettings.RegMovedFee].Value = chkRegMovedFee.Checked;
			this.objUI.groupSettings[PlannerSettings.ShowMoved].Value = chkShowMoved.Checked;
			this.objUI.groupSettings[PlannerSettings.WarningOutside].Value = chkWarningOutside.Checked;

			this.objUI.groupSettings[PlannerSettings.ActivateProvider].Value = chkActivateProvider.Checked;
			this.objUI.groupSettings[PlannerSettings.AutoApp].Value = chkAuto.Checked;

			this.objUI.groupSettings[PlannerSettings.WeekButton].Value = chkWeekButton.Checked;
			this.objUI.groupSettings[PlannerSettings.ShowPersonalbooking].Value = chkShowPersonalbooking.Checked;
			this.objUI.groupSettings[PlannerSettings.ShowGreyTime].Value = chkGreyMark.Checked;
			this.objUI.groupSettings[PlannerSettings.UpdateScheduler].Value = chkUpdate.Checked;
			
			//Show icons on booking
			this.objUI.groupSettings[PlannerSettings.SchShowIcons].Value = chkIcons.Checked;
			//Add appointment to waitinglist at cancel
			this.objUI.groupSettings[PlannerSettings.AddToWaitingListAtCancel].Value = chkAddToWaitinglistAtCancel.Checked;
			//Show personal texts
			this.objUI.groupSettings[PlannerSettings.ShowPersonalAppointmentTexts].Value = chkPersonalTexts.Checked;
			
			//Update scheduler automatic
			this.objUI.groupSettings[PlannerSettings.autoUpdateScheduler].Value = chkAutoUpdateScheduler.Checked;

			this.objUI.groupSettings[PlannerSettings.Callcenter].Value = chkCallcenter.Checked;

			// Convert.ToInt16 throws a FormatException on empty or non-numeric text. That aborts
			// the save before SaveSchedulerSettings runs, and cmdOK_Click reports it.
			this.objUI.groupSettings[PlannerSettings.PosName].Value = System.Convert.ToInt16(txtName.Text);
			this.objUI.groupSettings[PlannerSettings.PosPatientNo].Value = System.Convert.ToInt16(txtPatientNo.Text);
			this.objUI.groupSettings[PlannerSettings.PosBirthDate].Value = System.Convert.ToInt16(txtBirthDate.Text);
			this.objUI.groupSettings[PlannerSettings.PosEmployeeNo].Value = System.Convert.ToInt16(txtEmployeeNo.Text);
			this.objUI.groupSettings[PlannerSettings.MaxBookings].Value = System.Convert.ToInt16(txtMax.Text);
			
			this.objUI.groupSettings[PlannerSettings.MaxProvider].Value = System.Convert.ToInt16(txtMaxProvider.Text);

			// The interval is stored as Int32, while the other numeric settings above are stored
			// as Int16.
			this.objUI.groupSettings[PlannerSettings.autoUpdateIntervalScheduler].Value = System.Convert.ToInt32(txtAutoUpdateSchedulerInterval.Text);

            // The three radio buttons share grpWeekbuttons, so at most one is checked. If none is,
            // WeekScope keeps its previous value.
            if (this.optWeek5days.Checked) {
                this.objUI.groupSettings[PlannerSettings.WeekScope].Value = System.Convert.ToInt16(5);
            } else if (this.optWeek6days.Checked) {
                this.objUI.groupSettings[PlannerSettings.WeekScope].Value = System.Convert.ToInt16(6);
            } else if (this.optWeek7days.Checked) {
                this.objUI.groupSettings[PlannerSettings.WeekScope].Value = System.Convert.ToInt16(7);
            }

			// Persists only after every value has been assigned to groupSettings.
			objUI.SaveSchedulerSettings();
			
			Cursor.Current = Cursors.Default;

		}

		#endregion

		/// <summary>
		/// chkAuto is usable only with provider activation, and turning activation off also clears
		/// it.
		/// </summary>
		private void chkActivateProvider_CheckedChanged(object sender, System.EventArgs e)
		{
			chkAuto.Enabled = chkActivateProvider.Checked;
			if(!chkActivateProvider.Checked)
				chkAuto.Checked = false;
		}

        /// <summary>
        /// The last accepted refresh interval in minutes, restored when the user leaves an invalid
        /// value. The initial 5 is overwritten in the Load handler.
        /// </summary>
        private short _autoUpdateInterval = 5;
        /// <summary>
        /// The interval box can be edited only while automatic updating is checked.
        /// </summary>
        private void chkAutoUpdateScheduler_CheckedChanged(object sender, EventArgs e)
        {
            if ((sender as CheckBox).Checked)
            {
                txtAutoUpdateSchedulerInterval.Enabled = true;
            }
            else
            {
                txtAutoUpdateSchedulerInterval.Enabled = false;
            }
        }

        /// <summary>
        /// Validates the interval when focus leaves the box. Text that does not parse leaves
        /// interval at 0, as does "0", and either one shows an error and restores the last accepted
        /// value. Example: "ab" is replaced by "5", while "15" is kept and remembered.
        /// </summary>
        private void txtAutoUpdateSchedulerInterval_Leave(object sender, EventArgs e)
        {
            short interval = 0;
            short.TryParse(txtAutoUpdateSchedulerInterval.Text, out interval);
            if (interval == 0)
            {
                UserMessage.ShowError(Properties.Resources.frmSchedulerSetting_WarningAutoUpdateInterval);
                txtAutoUpdateSchedulerInterval.Text = _autoUpdateInterval.ToString();
            }
            else
                _autoUpdateInterval = interval;
        }

	}
}
