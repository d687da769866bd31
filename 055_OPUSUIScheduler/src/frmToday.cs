using System;
using System.Text;
using System.Windows.Forms;
using System.Drawing;
using System.Data;
using Infragistics.Win.UltraWinGrid;
using OPUS.Main;
using OPUS.Data;
using OPUS.Global;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Enums;
using OPUS.BusinessLogic.Helpers;
using OPUS.General;
using OPUS.UI.General;
using OPUS.UI.General.Properties;

namespace OPUS.UI.Scheduler
{
	internal partial class frmToday : frmBase
	{
		#region Member Variables

		/// <summary>
		/// The dataset from the most recent GetSearchResult, null until the first search. Handlers
		/// read its Booking, Period, SMS and SEFKPatientActor tables, mostly through the backing
		/// field.
		/// </summary>
		protected internal DataSet dsSearchResult
		{
			get { return _dsSearchResult; }
			set { _dsSearchResult = value; }
		}

		protected internal UIScheduler objUI
		{
			get { return _objUI; }
			set { _objUI = value; }
		}

		public OpusButton cmdChoose;
		public OpusButton cmdClose;
		public OpusButton cmdSMS;
		public OpusDateTimePicker dtmBookingDate;
		protected OpusButton cmdPrint;
		internal Infragistics.Win.UltraWinGrid.UltraGrid gridList;

		/// <summary>
		/// Filled by Translate and shown by Print when the grid has no data source.
		/// </summary>
		private string _errMsgNoPatients;
		internal OpusRadioButton optActiveEmployee;
		internal OpusRadioButton optActiveBusiness;

		private OpusGlobal _opusGlobal = OpusGlobal.Instance();
		private UIScheduler _objUI;
		private DataSet _dsSearchResult;
		private int _menuIndex;
		private OpusContextMenu mnuSMS;
		private System.Windows.Forms.MenuItem mnuItem_General;
		private System.Windows.Forms.MenuItem mnuItem_Reminder1;
		private System.Windows.Forms.MenuItem mnuItem_Reminder2;
		private System.Windows.Forms.MenuItem mnuItem_Reminder3;
		private System.Windows.Forms.MenuItem mnuItem_Postbooking;
		private System.ComponentModel.IContainer components;
		/// <summary>
		/// Copied from the global SMS state once in the constructor, and nothing in this form
		/// reassigns it. It decides whether the SMS button is enabled and whether the four reminder
		/// columns are created, positioned, sized and shown.
		/// </summary>
		private SMS_State _smsState;
		public OpusButton cmdCheckPatient;
		protected OpusButton cmdSetting;
		private OpusContextMenu mnuPrinter;
		private System.Windows.Forms.MenuItem mnuPrint;
		private System.Windows.Forms.MenuItem mnuCommunicationTemplates;
		internal OpusRadioButton optActiveBusinessResource;
		public OpusButton cmdUpdate;
		private OPUS.UI.Main.SMS _smsHandler;
		internal OpusRadioButton optActiveOrganisation;

		/// <summary>
		/// The numeric value of the chosen member is sent to GetTodayList as the selection code.
		/// The resource option maps to OfficeResource but still sends the active business's actor
		/// ID.
		/// </summary>
		public enum TodaySelectionType
		{
			Employee = 1,
			Office = 2,
			OfficeResource = 3,
			Enterprise = 4
		};

		public enum MenuType
		{
			ActivatePatient = 1,
			SendSMS = 2,
			ViewSMSReply = 3
		}
		#endregion

		#region Constructors

		/// <summary>
		/// Steps run in this order: the SMS state is read, the controls are built, the global
		/// refresh event is subscribed, and then the date is set. Setting the date can raise
		/// ValueChanged and so run GetToday before the constructor finishes. Translate later
		/// replaces the dated title with the bare resource title, and GetToday rebuilds the dated
		/// title with the selection's name.
		/// </summary>
		public frmToday()
		{
			_smsState = _opusGlobal.SMSState;
			_smsHandler = new OPUS.UI.Main.SMS();

			InitializeComponent();

			// The global object is a shared instance that outlives this form, so Dispose removes
			// this subscription again.
			_opusGlobal.RefreshSchedulerForms += new EventHandler(opusGlobal_RefreshSchedulerForms);

			dtmBookingDate.Value = new DateTime(DateTime.Today.Year, DateTime.Today.Month, DateTime.Today.Day);
			this.Text = Properties.Resources.frmToday_Text + " [" + DateTime.Today.ToShortDateString() + "]";
			
			setSMSVisibility();
			Translate();

			// In the clinical application the resource option ends up hidden, and the business
			// option takes the resource label instead.
			if (_opusGlobal.App.MinorType == MinorApplicationType.Clinical)
			{
				this.optActiveBusinessResource.Visible = true;
				this.optActiveBusinessResource.Visible = false;
				this.optActiveBusiness.Text = GetString("ResText_ActiveOfficeResource", "Aktiv klinikk");
			}
			// Does nothing unless a search has already bound the grid.
			ShowColumns();
		}

		private void bgWkr_Translate(object sender, System.ComponentModel.DoWorkEventArgs e)
		{
			Translate();
		}

		#endregion 
		
		#region Dispose

		/// <summary>
		/// Unsubscribing with a new delegate works because delegates with the same target and
		/// method compare equal. Without this step, the global refresh event would keep the
		/// disposed form alive and keep calling GetToday on it.
		/// </summary>
		protected override void Dispose(bool disposing)
		{
			_opusGlobal.RefreshSchedulerForms -= new EventHandler(opusGlobal_RefreshSchedulerForms);

			if (disposing)
			{
				if (components != null)
					components.Dispose();
			}

			base.Dispose(disposing);
		}

		#endregion

		#region Designer

		private void InitializeComponent()
		{
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmToday));
            this.cmdChoose = new OpusButton();
            this.cmdClose = new OpusButton();
            this.dtmBookingDate = new OpusDateTimePicker();
            this.cmdSMS = new OpusButton();
            this.cmdPrint = new OpusButton();
            this.gridList = new Infragistics.Win.UltraWinGrid.UltraGrid();
            this.optActiveEmployee = new OpusRadioButton();
            this.optActiveBusiness = new OpusRadioButton();
            this.mnuSMS = new OpusContextMenu();
            this.mnuItem_General = new System.Windows.Forms.MenuItem();
            this.mnuItem_Reminder1 = new System.Windows.Forms.MenuItem();
            this.mnuItem_Reminder2 = new System.Windows.Forms.MenuItem();
            this.mnuItem_Reminder3 = new System.Windows.Forms.MenuItem();
            this.mnuItem_Postbooking = new System.Windows.Forms.MenuItem();
            this.cmdCheckPatient = new OpusButton();
            this.cmdSetting = new OpusButton();
            this.mnuPrinter = new OpusContextMenu();
            this.mnuPrint = new System.Windows.Forms.MenuItem();
            this.mnuCommunicationTemplates = new System.Windows.Forms.MenuItem();
            this.optActiveBusinessResource = new OpusRadioButton();
            this.cmdUpdate = new OpusButton();
            this.optActiveOrganisation = new OpusRadioButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridList)).BeginInit();
            this.SuspendLayout();
            // 
            // cmdChoose
            // 
            this.cmdChoose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdChoose.BackColor = System.Drawing.Color.Transparent;
            this.cmdChoose.DockingControl = null;
            this.cmdChoose.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdChoose.Location = new System.Drawing.Point(836, 530);
            this.cmdChoose.Name = "cmdChoose";
            this.cmdChoose.Size = new System.Drawing.Size(76, 24);
            this.cmdChoose.TabIndex = 148;
            this.cmdChoose.Text = "Choose";
            this.cmdChoose.UseVisualStyleBackColor = false;
            this.cmdChoose.Click += new System.EventHandler(this.cmdChoose_Click);
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdClose.DockingControl = null;
            this.cmdClose.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdClose.Location = new System.Drawing.Point(917, 530);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(76, 24);
            this.cmdClose.TabIndex = 147;
            this.cmdClose.Text = "Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // dtmBookingDate
            // 
            this.dtmBookingDate.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.dtmBookingDate.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dtmBookingDate.Location = new System.Drawing.Point(5, 511);
            this.dtmBookingDate.MaxDate = new System.DateTime(2100, 1, 1, 0, 0, 0, 0);
            this.dtmBookingDate.MinDate = new System.DateTime(1900, 1, 1, 0, 0, 0, 0);
            this.dtmBookingDate.Name = "dtmBookingDate";
            this.dtmBookingDate.Size = new System.Drawing.Size(95, 20);
            this.dtmBookingDate.TabIndex = 149;
            this.dtmBookingDate.ValueChanged += new System.EventHandler(this.dtmBookingDate_ValueChanged);
            // 
            // cmdSMS
            // 
            this.cmdSMS.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdSMS.BackColor = System.Drawing.Color.Transparent;
            this.cmdSMS.DockingControl = null;
            this.cmdSMS.Image = ((System.Drawing.Image)(resources.GetObject("cmdSMS.Image")));
            this.cmdSMS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.cmdSMS.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdSMS.Location = new System.Drawing.Point(661, 530);
            this.cmdSMS.Name = "cmdSMS";
            this.cmdSMS.Size = new System.Drawing.Size(87, 24);
            this.cmdSMS.TabIndex = 151;
            this.cmdSMS.Text = "Skicka SMS";
            this.cmdSMS.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cmdSMS.UseVisualStyleBackColor = false;
            this.cmdSMS.Click += new System.EventHandler(this.cmdSMS_Click);
            // 
            // cmdPrint
            // 
            this.cmdPrint.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.cmdPrint.BackColor = System.Drawing.Color.Transparent;
            this.cmdPrint.DockingControl = null;
            this.cmdPrint.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdPrint.ForeColor = System.Drawing.Color.Navy;
            this.cmdPrint.Image = ((System.Drawing.Image)(resources.GetObject("cmdPrint.Image")));
            this.cmdPrint.Location = new System.Drawing.Point(465, 525);
            this.cmdPrint.Name = "cmdPrint";
            this.cmdPrint.Size = new System.Drawing.Size(32, 32);
            this.cmdPrint.TabIndex = 154;
            this.cmdPrint.UseVisualStyleBackColor = false;
            this.cmdPrint.Click += new System.EventHandler(this.cmdPrint_Click);
            // 
            // gridList
            // 
            this.gridList.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.AlphaPerPixel;
            this.gridList.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gridList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
            this.gridList.Location = new System.Drawing.Point(0, 0);
            this.gridList.Name = "gridList";
            this.gridList.Size = new System.Drawing.Size(997, 501);
            this.gridList.TabIndex = 236;
            this.gridList.InitializeLayout += new Infragistics.Win.UltraWinGrid.InitializeLayoutEventHandler(this.gridList_InitializeLayout);
            this.gridList.InitializeRow += new Infragistics.Win.UltraWinGrid.InitializeRowEventHandler(this.gridList_InitializeRow);
            this.gridList.DoubleClickRow += new Infragistics.Win.UltraWinGrid.DoubleClickRowEventHandler(this.gridList_DoubleClickRow);
            // 
            // optActiveEmployee
            // 
            this.optActiveEmployee.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.optActiveEmployee.BackColor = System.Drawing.Color.Transparent;
            this.optActiveEmployee.Checked = true;
            this.optActiveEmployee.Location = new System.Drawing.Point(107, 512);
            this.optActiveEmployee.Name = "optActiveEmployee";
            this.optActiveEmployee.Size = new System.Drawing.Size(123, 19);
            this.optActiveEmployee.TabIndex = 237;
            this.optActiveEmployee.TabStop = true;
            this.optActiveEmployee.Text = "Active provider";
            this.optActiveEmployee.UseVisualStyleBackColor = false;
            this.optActiveEmployee.CheckedChanged += new System.EventHandler(this.optSelection_CheckedChanged);
            // 
            // optActiveBusiness
            // 
            this.optActiveBusiness.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.optActiveBusiness.BackColor = System.Drawing.Color.Transparent;
            this.optActiveBusiness.Location = new System.Drawing.Point(214, 511);
            this.optActiveBusiness.Name = "optActiveBusiness";
            this.optActiveBusiness.Size = new System.Drawing.Size(111, 20);
            this.optActiveBusiness.TabIndex = 238;
            this.optActiveBusiness.Text = "Active business";
            this.optActiveBusiness.UseVisualStyleBackColor = false;
            this.optActiveBusiness.CheckedChanged += new System.EventHandler(this.optSelection_CheckedChanged);
            // 
            // mnuSMS
            // 
            this.mnuSMS.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
							this.mnuItem_General,
							this.mnuItem_Reminder1,
							this.mnuItem_Reminder2,
							this.mnuItem_Reminder3,
							this.mnuItem_Postbooking});
            // 
            // mnuItem_General
            // 
            this.mnuItem_General.Index = 0;
            this.mnuItem_General.Text = "General";
            this.mnuItem_General.Click += new System.EventHandler(this.mnuItem_General_Click);
            // 
            // mnuItem_Reminder1
            // 
            this.mnuItem_Reminder1.Index = 1;
            this.mnuItem_Reminder1.Text = "Reminder 1";
            this.mnuItem_Reminder1.Click += new System.EventHandler(this.mnuItem_Reminder1_Click);
            // 
            // mnuItem_Reminder2
            // 
            this.mnuItem_Reminder2.Index = 2;
            this.mnuItem_Reminder2.Text = "Reminder 2";
            this.mnuItem_Reminder2.Click += new System.EventHandler(this.mnuItem_Reminder2_Click);
            // 
            // mnuItem_Reminder3
            // 
            this.mnuItem_Reminder3.Index = 3;
            this.mnuItem_Reminder3.Text = "Reminder 3";
            this.mnuItem_Reminder3.Click += new System.EventHandler(this.mnuItem_Reminder3_Click);
            // 
            // mnuItem_Postbooking
            // 
            this.mnuItem_Postbooking.Index = 4;
            this.mnuItem_Postbooking.Text = "Post booking";
            this.mnuItem_Postbooking.Click += new System.EventHandler(this.mnuItem_Postbooking_Click);
            // 
            // cmdCheckPatient
            // 
            this.cmdCheckPatient.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdCheckPatient.BackColor = System.Drawing.Color.Transparent;
            this.cmdCheckPatient.DockingControl = null;
            this.cmdCheckPatient.Image = ((System.Drawing.Image)(resources.GetObject("cmdCheckPatient.Image")));
            this.cmdCheckPatient.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft;
            this.cmdCheckPatient.ImageTextAlign = OPUS.UI.General.OpusButton.ImageTextAlignStyles.ImageLeft;
            this.cmdCheckPatient.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdCheckPatient.Location = new System.Drawing.Point(502, 529);
            this.cmdCheckPatient.Name = "cmdCheckPatient";
            this.cmdCheckPatient.Size = new System.Drawing.Size(153, 24);
            this.cmdCheckPatient.TabIndex = 239;
            this.cmdCheckPatient.Text = "Uppdatera från FK";
            this.cmdCheckPatient.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            this.cmdCheckPatient.UseVisualStyleBackColor = false;
            this.cmdCheckPatient.Visible = false;
            this.cmdCheckPatient.Click += new System.EventHandler(this.cmdCheckPatient_Click);
            // 
            // cmdSetting
            // 
            this.cmdSetting.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.cmdSetting.BackColor = System.Drawing.Color.Transparent;
            this.cmdSetting.DockingControl = null;
            this.cmdSetting.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdSetting.ForeColor = System.Drawing.Color.Navy;
            this.cmdSetting.Image = ((System.Drawing.Image)(resources.GetObject("cmdSetting.Image")));
            this.cmdSetting.Location = new System.Drawing.Point(427, 525);
            this.cmdSetting.Name = "cmdSetting";
            this.cmdSetting.Size = new System.Drawing.Size(32, 32);
            this.cmdSetting.TabIndex = 240;
            this.cmdSetting.UseVisualStyleBackColor = false;
            this.cmdSetting.Click += new System.EventHandler(this.cmdSetting_Click);
            // 
            // mnuPrinter
            // 
            this.mnuPrinter.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
							this.mnuPrint,
							this.mnuCommunicationTemplates});
            // 
            // mnuPrint
            // 
            this.mnuPrint.Index = 0;
            this.mnuPrint.Text = "Print";
            this.mnuPrint.Click += new System.EventHandler(this.mnuPrint_Click);
            // 
            // mnuCommunicationTemplates
            // 
            this.mnuCommunicationTemplates.Index = 1;
            this.mnuCommunicationTemplates.Text = "Dokumenthantering";
            // 
            // optActiveBusinessResource
            // 
            this.optActiveBusinessResource.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.optActiveBusinessResource.BackColor = System.Drawing.Color.Transparent;
            this.optActiveBusinessResource.Location = new System.Drawing.Point(323, 511);
            this.optActiveBusinessResource.Name = "optActiveBusinessResource";
            this.optActiveBusinessResource.Size = new System.Drawing.Size(111, 20);
            this.optActiveBusinessResource.TabIndex = 241;
            this.optActiveBusinessResource.Text = "Aktiv klinikk";
            this.optActiveBusinessResource.UseVisualStyleBackColor = false;
            this.optActiveBusinessResource.Visible = false;
            this.optActiveBusinessResource.CheckedChanged += new System.EventHandler(this.optSelection_CheckedChanged);
            // 
            // cmdUpdate
            // 
            this.cmdUpdate.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdUpdate.BackColor = System.Drawing.Color.Transparent;
            this.cmdUpdate.DockingControl = null;
            this.cmdUpdate.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdUpdate.Location = new System.Drawing.Point(754, 530);
            this.cmdUpdate.Name = "cmdUpdate";
            this.cmdUpdate.Size = new System.Drawing.Size(76, 24);
            this.cmdUpdate.TabIndex = 242;
            this.cmdUpdate.Text = "Update";
            this.cmdUpdate.UseVisualStyleBackColor = false;
            this.cmdUpdate.Click += new System.EventHandler(this.cmdUpdate_Click);
            // 
            // optActiveOrganisation
            // 
            this.optActiveOrganisation.Anchor = System.Windows.Forms.AnchorStyles.Bottom;
            this.optActiveOrganisation.BackColor = System.Drawing.Color.Transparent;
            this.optActiveOrganisation.Location = new System.Drawing.Point(107, 536);
            this.optActiveOrganisation.Name = "optActiveOrganisation";
            this.optActiveOrganisation.Size = new System.Drawing.Size(163, 19);
            this.optActiveOrganisation.TabIndex = 243;
            this.optActiveOrganisation.Text = "Active organisation";
            this.optActiveOrganisation.UseVisualStyleBackColor = false;
            this.optActiveOrganisation.CheckedChanged += new System.EventHandler(this.optSelection_CheckedChanged);
            // 
            // frmToday
            // 
            this.AcceptButton = this.cmdChoose;
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(997, 561);
            this.Controls.Add(this.optActiveOrganisation);
            this.Controls.Add(this.cmdUpdate);
            this.Controls.Add(this.cmdSetting);
            this.Controls.Add(this.optActiveBusinessResource);
            this.Controls.Add(this.cmdCheckPatient);
            this.Controls.Add(this.optActiveBusiness);
            this.Controls.Add(this.optActiveEmployee);
            this.Controls.Add(this.gridList);
            this.Controls.Add(this.cmdPrint);
            this.Controls.Add(this.cmdSMS);
            this.Controls.Add(this.dtmBookingDate);
            this.Controls.Add(this.cmdChoose);
            this.Controls.Add(this.cmdClose);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "frmToday";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Today\'s patients";
            this.Load += new System.EventHandler(this.frmToday_Load);
            this.KeyUp += new System.Windows.Forms.KeyEventHandler(this.frmToday_KeyUp);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridList)).EndInit();
            this.ResumeLayout(false);

		}
		#endregion

		#region EventHandlers

		/// <summary>
		/// Also runs on Enter, since this button is the form's AcceptButton. With exactly one
		/// selected row, it activates that row's patient. With none or several selected, it reloads
		/// the list instead.
		/// </summary>
		private void cmdChoose_Click(object sender, System.EventArgs e)
		{
			try
			{
				if (this.gridList.Selected.Rows.Count == 1)
				{
					ActivateRow(sender, this.gridList.Selected.Rows[0]);
				}
                else
                {
                    this.GetToday();
                }
			}
			catch (Exception ex)    
			{
				base.HandleError(ex);
			}
		}

		/// <summary>
		/// Gives the grid focus so the keyboard moves between rows straight away.
		/// </summary>
		private void frmToday_Load(object sender, System.EventArgs e)
		{
			this.gridList.Select();
		}
		
		/// <summary>
		/// Only a double-click in the FKStatus column opens the patient window, using the row's
		/// Actor_ID. The cell is then selected again.
		/// </summary>
		private void gridList_DoubleClickCell(object sender, DoubleClickCellEventArgs e)
		{
            if (e.Cell.Column.Key == "FKStatus")
            {
                _opusGlobal.OpenSEFKPatient(this, new OpusFormEventArgs(true, (int)e.Cell.Row.Cells["Actor_ID"].Value));
                e.Cell.Selected = true;
            }
		}

		#endregion
        
		#region Search

		/// <summary>
		/// Maps the checked radio button to a selection code and an actor ID. The final else covers
		/// the resource option, and also the case where no option is checked. For example, with the
		/// organisation option checked the call is GetTodayList(date, 4, enterprise actor ID,
		/// orthodontist flag, true).
		/// </summary>
		private void GetSearchResult(DateTime _getFromDate)
		{
			// These starting values are overwritten in every branch below.
			int _intSelectedEntity = 0;
			int _intTodaySelection = 1;
			
			if (optActiveEmployee.Checked)
			{
				_intSelectedEntity = _opusGlobal.ActiveEmployee.ActorID;
				_intTodaySelection = (int)TodaySelectionType.Employee;
			}
                
			else if (optActiveBusiness.Checked)
			{
				_intSelectedEntity = _opusGlobal.ActiveBusiness.ActorID;
				_intTodaySelection = (int)TodaySelectionType.Office;
            }
            else if(optActiveOrganisation.Checked)
            {
                _intSelectedEntity = _opusGlobal.ActiveEnterprise.ActorID;
                _intTodaySelection = (int)TodaySelectionType.Enterprise;
            }
			else
			{
				_intSelectedEntity = _opusGlobal.ActiveBusiness.ActorID;
				_intTodaySelection = (int)TodaySelectionType.OfficeResource;
			}

			// The orthodontist flag is passed to the service. InitializeLayout, ColResize and
			// ShowColumns expect the XRayDate, OPGDate, BWDate and BoxNo columns whenever this
			// flag is true.
			bool _h = _opusGlobal.ActiveEmployeeHandler.Orthodontist;
			this.dsSearchResult = _opusGlobal.SchedulerWebService.GetTodayList(_getFromDate, _intTodaySelection, _intSelectedEntity, _h, true);

			// Append each period's pride marker and duration to its parent row
			foreach (DataRow row in this.dsSearchResult.Tables["Period"].Rows)
			{
				// Follows the data relation named Period from each child row to the row that shows
				// the combined Pride text.
				DataRow rowParent = row.GetParentRow("Period");

				string strPeriod = "";

				// A parent that already holds text gets a space before the next piece. For
				// example, a parent with null Pride and children (Free2, 30) then (Provider1, 15)
				// becomes "+30" and then "+30 *15". A DBNull parent concatenates as an empty
				// string.
				if (rowParent["Pride"] != System.DBNull.Value)
				{
					strPeriod = " ";
				}
				// Child rows need a non-null Pride, because Convert.ToInt32 throws on DBNull. A
				// Pride value outside these five cases adds no marker, only the duration.
				switch (Convert.ToInt32(row["Pride"]))
				{
                    case (int)ePride.Dentist:
						strPeriod += "/"; break;
                    case (int)ePride.Free1:
						strPeriod += "•"; break;
                    case (int)ePride.Free2:
						strPeriod += "+"; break;
                    case (int)ePride.Provider1:
						strPeriod += "*"; break;
                    case (int)ePride.Provider2:
						strPeriod += "?"; break;
				}

				strPeriod += row["PeriodDuration"].ToString();
				rowParent["Pride"] = rowParent["Pride"] + strPeriod;
			}

			foreach (DataRow row in this.dsSearchResult.Tables["Booking"].Rows)
			{

				// Masking happens before the new-patient prefix is added. So a protected booking
				// without a customer number shows the prefix, then "# VIP".
				if (row["Protected"] != System.DBNull.Value && (bool)row["Protected"] == true)
				{
					row["CustomerDisplayedName"] = "VIP";
				}
				if (row["CustomerNo"] == System.DBNull.Value)
				{
					row["CustomerDisplayedName"] = Properties.Resources.frmScheduler_newPatient + "# " + row["CustomerDisplayedName"];
				}
                // Runs after the two name rewrites, so the protection helper receives the already
                // rewritten name. When protection applies, it also blanks the personal number and
                // all three phone numbers.
                byte addressProtection = OpusConvertDBNull.NullToByte(row["AddressProtection"]);
                if (AddressProtection.HasAddressProtection(addressProtection))
                {
                    row["CustomerDisplayedName"] = AddressProtection.GetPatientName(Convert.ToString(row["CustomerDisplayedName"]), addressProtection);
                    row["DisplayedPersonalNo"] = "";
                    row["Home"] = "";
                    row["Work"] = "";
                    row["Mobile"] = "";
                }
			}

			// Marks the display rewrites as unchanged, so the dataset does not list them as
			// pending modifications.
			this.dsSearchResult.AcceptChanges();
			// Binding raises InitializeLayout and then InitializeRow for each row. Band 1 is the
			// child band that comes from the relation, and hiding it leaves only the bookings
			// visible.
			this.gridList.DataSource = this.dsSearchResult;
			gridList.DisplayLayout.Bands[1].Hidden = true;
		}
		
		#endregion
		
		#region SMS

		/// <summary>
		/// The SMS button is enabled only when SMS is on and the user has Modify permission on the
		/// SMS entity. Otherwise it is disabled.
		/// </summary>
		private void setSMSVisibility()
		{
			if (this._smsState == SMS_State.On)
			{
				this.cmdSMS.Enabled = _opusGlobal.Permission.HasAccess(Entity.SMS,Permission.Modify);
			}
			else
			{
				this.cmdSMS.Enabled = false;
			}
		}

		#endregion 

		#region Grid

		/// <summary>
		/// This runs on each rebind. The unbound columns are guarded against being added twice.
		/// </summary>
		private void gridList_InitializeLayout(object sender, Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs e)
		{
			// Makes rows read-only, lets a click select the whole row, and lets header clicks sort
			// by several columns.
			e.Layout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn;
			e.Layout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.False;

			e.Layout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect;
			e.Layout.Override.RowSizing = Infragistics.Win.UltraWinGrid.RowSizing.AutoFree;
			e.Layout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti;
			// "t" is the .NET short time pattern, so Start shows only the time of day in the
			// current culture.
			e.Layout.Bands[0].Columns["Start"].Format = "t";
			e.Layout.Bands[0].Columns["NextAppointment"].Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DateTimeCalendarCombo;

			// Create some invisible columns
			if (e.Layout.Bands[0].Columns.IndexOf("StatusText") < 0)
			{
				// An unbound text column. InitializeRow fills it with Arrived, Absentee or an
				// empty string.
				e.Layout.Bands[0].Columns.Add("StatusText", "");
				e.Layout.Bands[0].Columns["StatusText"].DataType = typeof(System.String);
				e.Layout.Bands[0].Columns["StatusText"].CellMultiLine = Infragistics.Win.DefaultableBoolean.True;
			}

			if (e.Layout.Bands[0].Columns.IndexOf("DentalRecordCheckBox") < 0)
			{
				// An unbound flag column. InitializeRow sets it from DentalRecord, and GetToday
				// reads it to choose the row to scroll to.
				e.Layout.Bands[0].Columns.Add("DentalRecordCheckBox", "");
                e.Layout.Bands[0].Columns["DentalRecordCheckBox"].DataType = typeof(Boolean);
				e.Layout.Bands[0].Columns["DentalRecordCheckBox"].CellMultiLine = Infragistics.Win.DefaultableBoolean.True;
			}

			// Hides every column in every band except the two unbound ones. ShowColumns later
			// reveals columns according to the saved settings, which is why GetToday has to call
			// it after each bind.
			foreach (UltraGridBand band in this.gridList.DisplayLayout.Bands)
			{
				foreach (UltraGridColumn column0 in band.Columns)
				{
					if (column0.Key != "StatusText" &&
						column0.Key != "DentalRecordCheckBox")
					{
						column0.Hidden = true;
					}
				}
			}
			
			// The reminder columns exist only while SMS is on. findSMSStatus writes into them.
			if (this._smsState == SMS_State.On && e.Layout.Bands[0].Columns.IndexOf("Reminder1") < 0)
			{
				// Create some invisible columns
				e.Layout.Bands[0].Columns.Add("Reminder1", "");
				e.Layout.Bands[0].Columns["Reminder1"].DataType = typeof(System.String);
				e.Layout.Bands[0].Columns.Add("Reminder2", "");
				e.Layout.Bands[0].Columns["Reminder2"].DataType = typeof(System.String);
				e.Layout.Bands[0].Columns.Add("Reminder3", "");
				e.Layout.Bands[0].Columns["Reminder3"].DataType = typeof(System.String);
				e.Layout.Bands[0].Columns.Add("PostReminder", "");
				e.Layout.Bands[0].Columns["PostReminder"].DataType = typeof(System.String);
			}
			
			// Fixes the left-to-right order. Positions 15–18 go to the reminders and 19–22 to the
			// orthodontist columns, only when those columns exist.
			e.Layout.Bands[0].Columns["Start"].Header.VisiblePosition = 0; 
			e.Layout.Bands[0].Columns["Duration"].Header.VisiblePosition = 1; 
			e.Layout.Bands[0].Columns["ResourceName"].Header.VisiblePosition = 2;
			e.Layout.Bands[0].Columns["NextAppointment"].Header.VisiblePosition = 3;
			e.Layout.Bands[0].Columns["EmployeeDisplayedName"].Header.VisiblePosition = 4;
			e.Layout.Bands[0].Columns["CustomerNo"].Header.VisiblePosition = 5;
			e.Layout.Bands[0].Columns["DisplayedPersonalNo"].Header.VisiblePosition = 6;
			e.Layout.Bands[0].Columns["CustomerDisplayedName"].Header.VisiblePosition = 7;			
			e.Layout.Bands[0].Columns["Description"].Header.VisiblePosition = 8;
			e.Layout.Bands[0].Columns["Home"].Header.VisiblePosition = 9;	
			e.Layout.Bands[0].Columns["Work"].Header.VisiblePosition = 10;
			e.Layout.Bands[0].Columns["Mobile"].Header.VisiblePosition = 11;
			e.Layout.Bands[0].Columns["StatusText"].Header.VisiblePosition = 12;	
			e.Layout.Bands[0].Columns["DentalRecordCheckBox"].Header.VisiblePosition = 13;
			e.Layout.Bands[0].Columns["Pride"].Header.VisiblePosition = 14;			

			if (this._smsState == SMS_State.On)
			{
				e.Layout.Bands[0].Columns["Reminder1"].Header.VisiblePosition = 15; 
				e.Layout.Bands[0].Columns["Reminder1"].Header.Caption = Properties.Resources.frmToday_grid_reminder1_Text;
				e.Layout.Bands[0].Columns["Reminder2"].Header.VisiblePosition = 16; 
				e.Layout.Bands[0].Columns["Reminder2"].Header.Caption = Properties.Resources.frmToday_grid_reminder2_Text;
				e.Layout.Bands[0].Columns["Reminder3"].Header.VisiblePosition = 17; 
				e.Layout.Bands[0].Columns["Reminder3"].Header.Caption = Properties.Resources.frmToday_grid_reminder3_Text;
				e.Layout.Bands[0].Columns["PostReminder"].Header.VisiblePosition = 18; 
				e.Layout.Bands[0].Columns["PostReminder"].Header.Caption = Properties.Resources.frmToday_grid_postReminder_Text;

				e.Layout.Bands[0].Columns["Reminder1"].CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center;
				e.Layout.Bands[0].Columns["Reminder2"].CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center;
				e.Layout.Bands[0].Columns["Reminder3"].CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center;
				e.Layout.Bands[0].Columns["PostReminder"].CellAppearance.TextHAlign = Infragistics.Win.HAlign.Center;
			}

			// These columns come from the service data and must be present whenever the
			// orthodontist flag is true.
			if (_opusGlobal.ActiveEmployeeHandler.Orthodontist)
			{
				e.Layout.Bands[0].Columns["XRayDate"].Header.VisiblePosition = 19; 
				e.Layout.Bands[0].Columns["XRayDate"].Header.Caption = Properties.Resources.frmToday_gridcolXRayDate;
				e.Layout.Bands[0].Columns["OPGDate"].Header.VisiblePosition = 20; 
				e.Layout.Bands[0].Columns["OPGDate"].Header.Caption = Properties.Resources.frmToday_gridcolOPGDate;
				e.Layout.Bands[0].Columns["BWDate"].Header.VisiblePosition = 21; 
				e.Layout.Bands[0].Columns["BWDate"].Header.Caption = Properties.Resources.frmToday_gridcolBWDate;
				e.Layout.Bands[0].Columns["BoxNo"].Header.VisiblePosition = 22; 
				e.Layout.Bands[0].Columns["BoxNo"].Header.Caption = UI.Main.Properties.Resources.frmPatientBase_grpBoxNo_Text;
			}

			// Adjust Columns after visibility change
			ColResize();

			// Headers
			e.Layout.Bands[0].Columns["Start"].Header.Caption = Properties.Resources.frmToday_gridTime;
			// Duration is captioned in short minutes and right-aligned as a number.
			e.Layout.Bands[0].Columns["Duration"].Header.Caption = Properties.Resources.ResText_MinutesShort;
			e.Layout.Bands[0].Columns["Duration"].CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right;
			e.Layout.Bands[0].Columns["ResourceName"].Header.Caption = GetString("ResText_Resource", "Resource");
			e.Layout.Bands[0].Columns["NextAppointment"].Header.Caption = Properties.Resources.frmToday_grid_NextAppointment;
			e.Layout.Bands[0].Columns["CustomerDisplayedName"].Header.Caption = GetString("ResText_Patient", "Patient");
			e.Layout.Bands[0].Columns["CustomerNo"].Header.Caption = GetString("ResText_CustNo", "Cust No");
			e.Layout.Bands[0].Columns["CustomerNo"].CellAppearance.TextHAlign = Infragistics.Win.HAlign.Right;
			e.Layout.Bands[0].Columns["DisplayedPersonalNo"].Header.Caption = GetString("ResText_SSN", "SSN");
			e.Layout.Bands[0].Columns["Home"].Header.Caption = GetString("ResText_Home", "Home");
			e.Layout.Bands[0].Columns["Work"].Header.Caption = GetString("ResText_Work", "Work");
			e.Layout.Bands[0].Columns["Mobile"].Header.Caption = GetString("ResText_Mobile", "Mobile");
			e.Layout.Bands[0].Columns["StatusText"].Header.Caption = Properties.Resources.ResText_Status;
			e.Layout.Bands[0].Columns["DentalRecordCheckBox"].Header.Caption = Properties.Resources.ResText_Record;
			e.Layout.Bands[0].Columns["Pride"].Header.Caption = Properties.Resources.frmScheduler_mnuColourPride_Text;
			e.Layout.Bands[0].Columns["Description"].Header.Caption = Properties.Resources.frmAppointments_gridAppText;
			e.Layout.Bands[0].Columns["EmployeeDisplayedName"].Header.Caption = GetString("ResText_Employee", "Provider");

			// With single-band view and one scroll region, the ActiveRowScrollRegion used by
			// GetToday is the only region in the grid.
			e.Layout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.Free;
			e.Layout.MaxRowScrollRegions = 1;
            e.Layout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand;
		}

		/// <summary>
		/// Sets fixed pixel widths, but only when the grid is bound, because before binding these
		/// columns do not exist. The reminder and orthodontist widths follow the same conditions
		/// under which InitializeLayout creates or positions those columns.
		/// </summary>
		private void ColResize()
		{
			if (this.gridList.DataSource != null)
			{
				this.gridList.DisplayLayout.Bands[0].Columns["Start"].Width = 40; 
				this.gridList.DisplayLayout.Bands[0].Columns["Duration"].Width = 30; 
				this.gridList.DisplayLayout.Bands[0].Columns["ResourceName"].Width = 50;
				this.gridList.DisplayLayout.Bands[0].Columns["NextAppointment"].Width = 100;
				this.gridList.DisplayLayout.Bands[0].Columns["CustomerNo"].Width = 60;
				this.gridList.DisplayLayout.Bands[0].Columns["DisplayedPersonalNo"].Width = 100;
				this.gridList.DisplayLayout.Bands[0].Columns["CustomerDisplayedName"].Width = 120;			
				this.gridList.DisplayLayout.Bands[0].Columns["Home"].Width = 0;	
				this.gridList.DisplayLayout.Bands[0].Columns["Work"].Width = 90;
				this.gridList.DisplayLayout.Bands[0].Columns["Mobile"].Width = 90;
				this.gridList.DisplayLayout.Bands[0].Columns["StatusText"].Width = 75;	
				this.gridList.DisplayLayout.Bands[0].Columns["DentalRecordCheckBox"].Width = 50;
				this.gridList.DisplayLayout.Bands[0].Columns["Pride"].Width = 90;			
				this.gridList.DisplayLayout.Bands[0].Columns["Description"].Width = 125;
				this.gridList.DisplayLayout.Bands[0].Columns["EmployeeDisplayedName"].Width = 170;
			
				if (this._smsState == SMS_State.On)
				{
					this.gridList.DisplayLayout.Bands[0].Columns["Reminder1"].Width = 40;
					this.gridList.DisplayLayout.Bands[0].Columns["Reminder2"].Width = 40;
					this.gridList.DisplayLayout.Bands[0].Columns["Reminder3"].Width = 40;
					this.gridList.DisplayLayout.Bands[0].Columns["PostReminder"].Width = 40;
				}

				if (_opusGlobal.ActiveEmployeeHandler.Orthodontist)
				{
					this.gridList.DisplayLayout.Bands[0].Columns["XRayDate"].Width = 70; 
					this.gridList.DisplayLayout.Bands[0].Columns["OPGDate"].Width = 70; 
					this.gridList.DisplayLayout.Bands[0].Columns["BWDate"].Width = 70; 
					this.gridList.DisplayLayout.Bands[0].Columns["BoxNo"].Width = 40; 
				}
			}
		}
		
		/// <summary>
		/// Unbinds the grid and repaints it empty. It has the event-handler signature, so it can
		/// also be wired to events directly.
		/// </summary>
		protected internal void ResetResult(object sender,System.EventArgs e)
		{
			this.gridList.DataSource = null;
			this.gridList.Refresh();
		}
		
		/// <summary>
		/// Reloads the list for the picked date and the checked option. The date is cut to midnight
		/// by Value.Date before the search. For example, with the employee option checked the title
		/// becomes the resource title, then " [date]", then three spaces, then the employee's name.
		/// </summary>
		protected internal void GetToday()
		{
			Cursor.Current = Cursors.WaitCursor;
			this.ResetResult(this,new EventArgs());
			GetSearchResult(dtmBookingDate.Value.Date);

			StringBuilder sb = new StringBuilder(Properties.Resources.frmToday_Text);
            sb.AppendFormat("{0}{1}{2}", " [", dtmBookingDate.Value.ToShortDateString(), "]");
			sb.Append("   ");
			// Only the checked option's name is appended. If none is checked, the title ends with
			// the three spaces.
			if (optActiveEmployee.Checked)
			{
				sb.Append(_opusGlobal.ActiveEmployee.DisplayedName);
			}
				
			else if (optActiveBusiness.Checked || optActiveBusinessResource.Checked)
			{
				sb.Append(this._opusGlobal.ActiveBusiness.DisplayedName);
			}
            else if (optActiveOrganisation.Checked)
            {
                sb.Append(this._opusGlobal.ActiveEnterprise.DisplayedName);
            }

			this.Text = sb.ToString();

			Cursor.Current = Cursors.Default;

			// Scroll to the first row without dental record that is neither DontBook nor NoShow
			for (int i = 0; i < this.gridList.Rows.Count; i++)
			{
				// Picks the first row, in grid order, that has no dental record and whose status
				// is neither DontBook nor NoShow, and scrolls it to the top. For example, if rows
				// 0 and 1 have records and row 2 is a no-show, the list scrolls to row 3.
				if (Convert.ToBoolean(this.gridList.Rows[i].Cells["DentalRecordCheckBox"].Value) == false)
				{
					eBookingStatus _status = (eBookingStatus)Convert.ToInt16(this.gridList.Rows[i].Cells["Status"].Value);
					if (_status != eBookingStatus.DontBook && 
						_status != eBookingStatus.NoShow)
					{
						this.gridList.ActiveRowScrollRegion.FirstRow = this.gridList.Rows[i];
						break;
					}
				}
			}
			// Whatever row is at the top of the region gets selected, and focus moves to Choose so
			// that Enter activates that row.
			if (this.gridList.ActiveRowScrollRegion.FirstRow != null)
			{
				this.gridList.ActiveRowScrollRegion.FirstRow.Selected = true;
				cmdChoose.Select();
			}
			
			// Must run after binding, because InitializeLayout has just hidden all the bound
			// columns.
			ShowColumns();
		}

		/// <summary>
		/// The empty catch means a failing resource lookup leaves that text, and every text after
		/// it, at its designer or earlier value.
		/// </summary>
		private void Translate()
		{
            try
            {
			cmdChoose.Text = GetString("cmdChoose_Text", "Choose");
			cmdClose.Text = GetString("cmdClose_Text", "Close");

			cmdSMS.Text = Properties.Resources.frmToday_cmdSMS_Text;
			cmdUpdate.Text = OPUS.UI.General.Properties.Resources.cmdRefresh_Text;
			this.Text = Properties.Resources.frmToday_Text;

			optActiveBusiness.Text = GetString("ResText_ActiveOffice", "Active clinic");
			optActiveEmployee.Text = GetString("ResText_ActiveEmployee", "Active provider");
			optActiveBusinessResource.Text = GetString("ResText_ActiveOfficeResource", "Aktiv klinikk");
            optActiveOrganisation.Text = Properties.Resources.frmToday_optActiveOrganisation;

			_errMsgNoPatients = Properties.Resources.frmToday_errorMsgNoPatients_Text;

			mnuItem_General.Text = OPUS.General.Functions.GetRightText(UI.Main.Properties.Resources.ResText_SMSType_General);
			mnuItem_Reminder1.Text = OPUS.General.Functions.GetRightText(UI.Main.Properties.Resources.ResText_SMSType_Reminder1);
			mnuItem_Reminder2.Text = OPUS.General.Functions.GetRightText(UI.Main.Properties.Resources.ResText_SMSType_Reminder2);
			mnuItem_Reminder3.Text = OPUS.General.Functions.GetRightText(UI.Main.Properties.Resources.ResText_SMSType_Reminder3);
			mnuItem_Postbooking.Text = OPUS.General.Functions.GetRightText(UI.Main.Properties.Resources.ResText_SMSType_PostBooking);

			mnuCommunicationTemplates.Text = Original.ProjectResources.strDocumentManagementSystem;
            }
            catch { }
		}
		#endregion

		#region Events

		/// <summary>
		/// Only rows in band 0 are coloured and filled. A NoShow row is always tomato, and its
		/// DentalRecordCheckBox is left unset. For other rows, arrived rows start yellow and the
		/// rest start white, and then a dental record turns the row light green, or green if the
		/// journal is finished. For example, an arrived patient with DentalRecord 2 and
		/// JournalFinished 0 shows light green with the status text Arrived.
		/// </summary>
		private void gridList_InitializeRow(object sender, Infragistics.Win.UltraWinGrid.InitializeRowEventArgs e)
		{
			if (e.Row.Band.Index == 0)
			{
				if (Convert.ToInt16(e.Row.Cells["Status"].Value) == (short)eBookingStatus.NoShow)
				{
					e.Row.Appearance.BackColor = Color.Tomato;
				}
				else
				{
					if (e.Row.Cells["PatientHasArrived"].Value != System.DBNull.Value)
					{
						// Yellow backcolor if patient has arrived.
						e.Row.Appearance.BackColor = Color.Yellow;
					}
					else
					{
						e.Row.Appearance.BackColor = Color.White;
					}

					// DentalRecord and JournalFinished are cast straight to int, so they must be
					// non-null integers.
					if ((int)e.Row.Cells["DentalRecord"].Value > 0)
					{
						e.Row.Cells["DentalRecordCheckBox"].Value = true;
						e.Row.Appearance.BackColor = Color.LightGreen;
						if ((int)e.Row.Cells["JournalFinished"].Value > 0)
						{
							// Stronger green if journal exists and is set to finished
							e.Row.Appearance.BackColor = Color.Green;
						}
					}
					else
					{
						e.Row.Cells["DentalRecordCheckBox"].Value = false;
					}
				}

				// An arrival takes priority over NoShow for the status text, even though the
				// colour check above puts NoShow first.
				if (e.Row.Cells["PatientHasArrived"].Value != System.DBNull.Value)
				{
					e.Row.Cells["StatusText"].Value = Properties.Resources.frmToday_Arrived;
				}
				else if (Convert.ToInt16(e.Row.Cells["Status"].Value) == (short)eBookingStatus.NoShow)
				{
                    e.Row.Cells["StatusText"].Value = Properties.Resources.frmToday_Absentee;                    
				}
				else
				{
					e.Row.Cells["StatusText"].Value = "";
				}

				// Only when SMS is on, because the reminder columns exist only then.
				if (this._smsState == SMS_State.On)
					this.findSMSStatus(e.Row);
			}
		}

		/// <summary>
		/// Scans the whole SMS table for each row, so the cost grows with the number of rows times
		/// the number of SMS messages. When a booking has several messages of the same type, the
		/// last one in the table sets the cell. Messages of type General have no column and are
		/// ignored. For example, a Reminder2 message for booking 7 writes its short status text, in
		/// its status colour and in bold, into row 7's Reminder2 cell.
		/// </summary>
		private void findSMSStatus(UltraGridRow row)
		{
			int bookingID = (int)row.Cells["BookingID"].Value;
			
			if (_smsState == SMS_State.Off)
				return;

			for (int i = 0; i < _dsSearchResult.Tables["SMS"].Rows.Count; i ++)
			{
				int s = 0;
				if ((int)_dsSearchResult.Tables["SMS"].Rows[i]["Booking_ID"] == bookingID)
				{
					// Status is parsed from its text form, so any value whose ToString is an
					// integer is accepted.
					s = int.Parse(_dsSearchResult.Tables["SMS"].Rows[i]["Status"].ToString());
					switch ((SMS_Type)_dsSearchResult.Tables["SMS"].Rows[i]["Type"])
					{
						case SMS_Type.Reminder1:
							row.Cells["Reminder1"].Value = OPUS.UI.Main.SMS.GetShortStatusText((SMS_Status)s);
							row.Cells["Reminder1"].Appearance.ForeColor = OPUS.UI.Main.SMS.GetStatusColor((SMS_Status)s);
							row.Cells["Reminder1"].Appearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True;
							break;
						case SMS_Type.Reminder2:
							row.Cells["Reminder2"].Value = OPUS.UI.Main.SMS.GetShortStatusText((SMS_Status)s);
							row.Cells["Reminder2"].Appearance.ForeColor = OPUS.UI.Main.SMS.GetStatusColor((SMS_Status)s);
							row.Cells["Reminder2"].Appearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True;
							break;
						case SMS_Type.Reminder3:
							row.Cells["Reminder3"].Value = OPUS.UI.Main.SMS.GetShortStatusText((SMS_Status)s);
							row.Cells["Reminder3"].Appearance.ForeColor = OPUS.UI.Main.SMS.GetStatusColor((SMS_Status)s);
							row.Cells["Reminder3"].Appearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True;
							break;
						case SMS_Type.PostBooking:
							row.Cells["PostReminder"].Value = OPUS.UI.Main.SMS.GetShortStatusText((SMS_Status)s);
							row.Cells["PostReminder"].Appearance.ForeColor = OPUS.UI.Main.SMS.GetStatusColor((SMS_Status)s);
							row.Cells["PostReminder"].Appearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True;
							break;
					}
				}
			}
		}

		#endregion // Events

		#region Misc

		/// <summary>
		/// Rebuilds the template submenu on every click. Clearing it first stops the entries from
		/// piling up. Standard templates open standardMI_Click and booking templates open
		/// bookingMI_Click. The menu appears just to the right of the print button.
		/// </summary>
		private void cmdPrint_Click(object sender, EventArgs e)
		{
			try
			{
				mnuCommunicationTemplates.MenuItems.Clear();

				OPUS.UI.Main.Communication.ComTemplateMgr m = new OPUS.UI.Main.Communication.ComTemplateMgr(this._opusGlobal.ActiveBusiness.ActorID, this._opusGlobal.ActiveEmployee.ActorID);

				MenuItem[] menuList = m.GetMenu(CommunicationTemplateType.Standard);

				foreach (MenuItem standardMI in menuList )
				{
					standardMI.Click += new EventHandler(this.standardMI_Click);
				}
				mnuCommunicationTemplates.MenuItems.Add(m.GetMenuHeader(CommunicationTemplateType.Standard), menuList);

				menuList = m.GetMenu(CommunicationTemplateType.Booking);

				foreach (MenuItem standardMI in menuList)
				{
					standardMI.Click += new EventHandler(this.bookingMI_Click);
				}
				mnuCommunicationTemplates.MenuItems.Add(m.GetMenuHeader(CommunicationTemplateType.Booking), menuList);

				Point p = this.cmdPrint.Location;
				p.X += this.cmdPrint.Width;
				mnuPrinter.Show(this, p);
				
			}
			catch(Exception ex)
			{
				base.HandleError(ex);
			}
		}

		/// <summary>
		/// Collects actor IDs for the selected rows that have a customer number. For each such row,
		/// it adds one Patient row per booking in the dataset with that customer number. So a
		/// patient with two bookings that day appears twice, and selecting both of those bookings
		/// adds four entries. The menu item's Tag must hold a Guid string for the template.
		/// </summary>
		private void standardMI_Click(object sender, System.EventArgs e)
		{
			DataSet patientDS = new DataSet();
			int ActorID = 0;

			patientDS.Tables.Add("Patient");
			patientDS.Tables["Patient"].Columns.Add("ActorID", ActorID.GetType());

			foreach (UltraGridRow row in this.gridList.Selected.Rows)
			{
				if (row.Cells["CustomerNo"].Value == System.DBNull.Value)
					continue;
				int custNo = (int)row.Cells["CustomerNo"].Value;

				foreach (DataRow rowB in this._dsSearchResult.Tables["Booking"].Rows)
				{
					if (rowB["CustomerNo"] != System.DBNull.Value && (int)rowB["CustomerNo"] == custNo)
					{
						ActorID = (int)rowB["Actor_ID"];
						patientDS.Tables["Patient"].Rows.Add(new object[] { ActorID});
					}
				}
			}

			OPUS.UI.Main.Communication.frmCommunicationItem f = new OPUS.UI.Main.Communication.frmCommunicationItem(new Guid(((MenuItem)sender).Tag.ToString()), patientDS, true);
			f.ShowDialog();	 
		}

		/// <summary>
		/// Works like standardMI_Click, but adds ActorID and BookingID pairs. A selected row brings
		/// in every booking of its patient, not only the booking that was selected.
		/// </summary>
		private void bookingMI_Click(object sender, System.EventArgs e)
		{
			DataSet patientDS = new DataSet();
			int ActorID = 0;
			int bookingID = 0;

			patientDS.Tables.Add("Patient");
			patientDS.Tables["Patient"].Columns.Add("ActorID", ActorID.GetType());
			patientDS.Tables["Patient"].Columns.Add("BookingID", bookingID.GetType());

			foreach (UltraGridRow row in this.gridList.Selected.Rows)
			{
				if (row.Cells["CustomerNo"].Value == System.DBNull.Value)
					continue;
				int custNo = (int)row.Cells["CustomerNo"].Value;

				foreach (DataRow rowB in this._dsSearchResult.Tables["Booking"].Rows)
				{
					if (rowB["CustomerNo"] != System.DBNull.Value && (int)rowB["CustomerNo"] == custNo)
					{
						ActorID = (int)rowB["Actor_ID"];
						bookingID = (int)rowB["BookingID"];
						patientDS.Tables["Patient"].Rows.Add(new object[]{ActorID, bookingID});
					}
				}
			}

			OPUS.UI.Main.Communication.frmCommunicationItem f = new OPUS.UI.Main.Communication.frmCommunicationItem(new Guid(((MenuItem)sender).Tag.ToString()), patientDS, true);
			f.ShowDialog();	 
		}
		
		/// <summary>
		/// The report carries the employee's name when the employee option is checked, and the
		/// business name for any other option, including organisation. It prints the grid's rows in
		/// landscape, and it only warns instead when the grid is unbound.
		/// </summary>
		private void Print()
		{
			try
			{
				string strTitle, practitionerOrOffice;

				strTitle = Properties.Resources.frmToday_Text;
				if (optActiveEmployee.Checked)
				{
					practitionerOrOffice = _opusGlobal.ActiveEmployee.DisplayedName;
				}
				else
				{
					practitionerOrOffice = _opusGlobal.ActiveBusiness.DisplayedName;
				}
			
				if (this.gridList.DataSource != null)
				{
					rptDynamicDataset rpt; // the report whose layout is set below

					rpt = new rptDynamicDataset(this.gridList.Rows, 8, false, 
						strTitle,
						practitionerOrOffice,
						this.dtmBookingDate.Value.ToShortDateString(),
						"");
					
					rpt._layout = rptDynamicDataset.ReportLayout.Landscape_LetterA4;
					PrintUI.PrintReport(rpt, PrintType.PromptUserOrPreview);
				}
				else
				{
					UserMessage.ShowWarning(this._errMsgNoPatients);
				}
			}
			catch(Exception ex)
			{
				base.HandleError(ex);
			}
		}

		/// <summary>
		/// Returns Visible for the first direct child whose type is exactly VScrollBar. Subclasses
		/// do not match, and the method returns false when there is no such child.
		/// </summary>
		private bool IsScrollBarVisible(System.Windows.Forms.Control aControl)
		{
			foreach (System.Windows.Forms.Control c in aControl.Controls)
			{
				if (c.GetType().Equals(typeof(System.Windows.Forms.VScrollBar)))
				{
					return c.Visible;
				}
			}

			return false;
		}
		
		/// <summary>
		/// Double-clicking a row does the same as choosing it.
		/// </summary>
		private void gridList_DoubleClickRow(object sender, Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs e)
		{
			ActivateRow(sender, e.Row);
		}

		/// <summary>
		/// A null row is ignored. Otherwise the row's Actor_ID becomes the active customer and the
		/// form closes. Any error, such as a DBNull ID, goes to HandleError and the form stays
		/// open.
		/// </summary>
		private void ActivateRow(object sender, Infragistics.Win.UltraWinGrid.UltraGridRow row)
		{
			try
			{
				if (row == null)
				{
                    return;
				}

				_opusGlobal.ChangeActiveCustomer(sender, Convert.ToInt32(row.Cells["Actor_ID"].Value), false, false, false);
				base.Close();
			}
			catch (Exception ex)    
			{
				base.HandleError(ex);
			}
		}

		/// <summary>
		/// CheckedChanged fires both for the option being unchecked and for the one being checked.
		/// Reloading only for the checked one gives one search per switch.
		/// </summary>
		private void optSelection_CheckedChanged(object sender, System.EventArgs e)
		{
			try
			{
				if (sender is RadioButton && ((RadioButton)sender).Checked)
				{
					this.GetToday();
				}
			}
			catch (Exception ex)
			{
				base.HandleError(ex);
			}
		}

		/// <summary>
		/// Every date change runs a new search.
		/// </summary>
		private void dtmBookingDate_ValueChanged(object sender, System.EventArgs e)
		{
			try
			{
				this.GetToday();
			}
			catch (Exception ex) 
			{
				base.HandleError(ex);
			}
		}

		/// <summary>
		/// Shows the SMS type menu just right of the SMS button's position.
		/// </summary>
		private void cmdSMS_Click(object sender, System.EventArgs e)
		{
			try 
			{
				Point p = this.cmdSMS.Location;
				p.X += this.cmdPrint.Width;
				mnuSMS.Show(this, p);
			}
			catch (Exception ex)
			{
				base.HandleError(ex);
			}
		}

		/// <summary>
		/// Each of the five menu items passes its own SMS type to sendSMS.
		/// </summary>
		private void mnuItem_General_Click(object sender, System.EventArgs e)
		{
			this.sendSMS(sender, SMS_Type.General);
		}
		private void mnuItem_Reminder1_Click(object sender, System.EventArgs e)
		{
			this.sendSMS(sender, SMS_Type.Reminder1);
		}
		private void mnuItem_Reminder2_Click(object sender, System.EventArgs e)
		{
			this.sendSMS(sender, SMS_Type.Reminder2);
		}
		private void mnuItem_Reminder3_Click(object sender, System.EventArgs e)
		{
			this.sendSMS(sender, SMS_Type.Reminder3);
		}
		private void mnuItem_Postbooking_Click(object sender, System.EventArgs e)
		{
			this.sendSMS(sender, SMS_Type.PostBooking);
		}

		/// <summary>
		/// Copies the selected bookings into a new dataset whose Booking table has the cloned
		/// schema, and hands that dataset to the SMS send list window. Renaming the column affects
		/// only the copy, so the grid's table keeps CustomerDisplayedName. Nothing happens when no
		/// row is selected.
		/// </summary>
		private void sendSMS(object sender, SMS_Type smstype)
		{
			try
			{
				if (gridList.Selected.Rows.Count > 0)
				{
					DataSet ds = new DataSet();
					DataRow row = null;
					
					// Lets create datatable from records in grid for selected rows
					// and call sendsms.
					ds.Tables.Add(_dsSearchResult.Tables["Booking"].Clone());
					
					// Only indexes below VisibleRowCount are checked for selection.
					for (int i = 0; i < this.gridList.Rows.VisibleRowCount; i++)
					{
						// If the row is selected we create a new row and add it to dataset
						if (this.gridList.Rows[i].Selected)						
						{
							// The grid is bound to a DataSet, so each row's ListObject is a
							// DataRowView whose Row can be imported.
							row = ((DataRowView)this.gridList.Rows[i].ListObject).Row;
							ds.Tables["Booking"].ImportRow(row);
						}
					}
                    ds.Tables["Booking"].Columns["CustomerDisplayedName"].ColumnName = "DisplayedName";
					_opusGlobal.OpenSMSSendListWindow(sender, ds, smstype);
				}
			}
			catch (Exception ex) 
			{
				base.HandleError(ex);
			}
		}
		

        /// <summary>
        /// Runs on the BackgroundWorker thread with the dataset built by cmdCheckPatient_Click. It
        /// calls the web-service method that matches the configured version, passing the table name
        /// and the column names to read. Versions 6 to 8 also send the clinic number. Any other
        /// version makes no call, and the completion handler still runs.
        /// </summary>
        private void bgWorker_DoWork(object sender, System.ComponentModel.DoWorkEventArgs e)
        {
            DataSet ds = (DataSet)e.Argument;
            int actor_id = this._opusGlobal.ActiveBusiness.ActorID;
            string orgno = this._opusGlobal.ActiveBusiness.OrgNo;
            string clinicno = this._opusGlobal.ActiveBusiness.ClinicNo;
            // Run Webservice call asynchron (modeless)
            if (_opusGlobal.App.FKServiceVersion == FKServiceVersion.v2_0)
            {
                _opusGlobal.DentalWebService.TandenCheckPatients_V2(actor_id, orgno, ds, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo", "PassportNo");
            }
            else if (_opusGlobal.App.FKServiceVersion == FKServiceVersion.v3_0)
            {
                _opusGlobal.DentalWebService.TandenCheckPatients_V3(actor_id, orgno, ds, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo", "PassportNo");
            }
            else if (_opusGlobal.App.FKServiceVersion == FKServiceVersion.v4_0)
            {
                _opusGlobal.DentalWebService.TandenCheckPatients_V4(actor_id, orgno, ds, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo", "PassportNo");
            }
            else if (_opusGlobal.App.FKServiceVersion == FKServiceVersion.v5_0)
            {
                _opusGlobal.DentalWebService.TandenCheckPatients_V5(actor_id, orgno, ds, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo", "PassportNo");
            }
            else if (_opusGlobal.App.FKServiceVersion == FKServiceVersion.v6_0)
            {
                _opusGlobal.DentalWebService.TandenCheckPatients_V6(actor_id, clinicno, orgno, ds, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo", "PassportNo");
            }
            else if (_opusGlobal.App.FKServiceVersion == FKServiceVersion.v7_0)
            {
                _opusGlobal.DentalWebService.TandenCheckPatients_V7(actor_id, clinicno, orgno, ds, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo", "PassportNo");
            }
            else if (_opusGlobal.App.FKServiceVersion == FKServiceVersion.v8_0)
            {
                _opusGlobal.DentalWebService.TandenCheckPatients_V8(actor_id, clinicno, orgno, ds, "SEFKPatientActor", "ActorID", "CountryCode", "DisplayedPersonalNo", "EUCertificateNo", "PassportNo");
            }
        }

		/// <summary>
		/// Does nothing when the grid shows no rows. Otherwise it copies the matching
		/// SEFKPatientActor row of each selected visible row, or of every visible row when none is
		/// selected, and starts the worker. For example, Actor_ID 42 gives the filter "ActorID =
		/// 42", and only the first match is copied. The button stays disabled until the worker
		/// completes, which prevents a second run from overlapping.
		/// </summary>
		private void cmdCheckPatient_Click(object sender, System.EventArgs e)
		{
			try
			{
				// Start a modeless async thread
				System.ComponentModel.BackgroundWorker bgWorker = new System.ComponentModel.BackgroundWorker();
				bgWorker.DoWork += new System.ComponentModel.DoWorkEventHandler(this.bgWorker_DoWork);
				bgWorker.RunWorkerCompleted += new System.ComponentModel.RunWorkerCompletedEventHandler(this.bgWorker_RunWorkerCompleted);

				if (this.gridList.Rows.VisibleRowCount > 0)
				{	
					// add SEFKPatientActor dataset to new dataset (ds) containing only the chosen rows in grid
					DataSet ds = new DataSet();
					ds.Tables.Add(this._dsSearchResult.Tables["SEFKPatientActor"].Clone());
					if (this.gridList.Selected.Rows.Count > 0)
					{
						// Add all rows
						for (int i = 0; i < this.gridList.Rows.VisibleRowCount; i++)
						{
							// If the row is selected we create a new row and add it to dataset
							if (this.gridList.Rows[i].Selected)						
							{
								string Actor_ID = ((DataRowView)this.gridList.Rows[i].ListObject).Row["Actor_ID"].ToString();
								DataRow[] rows = this._dsSearchResult.Tables["SEFKPatientActor"].Select("ActorID = " + Actor_ID);
								if (rows.Length > 0) 
								{
									ds.Tables["SEFKPatientActor"].ImportRow(rows[0]);
								}
							}
						}
						// Start async thread that checks the swedish national patient register for patient changes
						this.cmdCheckPatient.Enabled = false;
						this.cmdCheckPatient.Text = "...uppdaterar...";
						bgWorker.RunWorkerAsync(ds);
					}
					else //if no row is selected we do it on all VISIBLE rows in grid
					{
						for (int i = 0; i < this.gridList.Rows.VisibleRowCount; i++)
						{
							string Actor_ID = ((DataRowView)this.gridList.Rows[i].ListObject).Row["Actor_ID"].ToString();
							DataRow[] rows = this._dsSearchResult.Tables["SEFKPatientActor"].Select("ActorID = " + Actor_ID);
							if (rows.Length > 0) 
							{
								ds.Tables["SEFKPatientActor"].ImportRow(rows[0]);
							}
						}
						// Start async thread that checks the swedish national patient register for patient changes
						this.cmdCheckPatient.Enabled = false;
						this.cmdCheckPatient.Text = "...uppdaterar...";
						bgWorker.RunWorkerAsync(ds);
					}
				}
			}
			catch (Exception ex)
			{
				base.HandleError(ex);
			}
		}

        /// <summary>
        /// BackgroundWorker raises this event on the thread that started it, here the UI thread, so
        /// touching controls is allowed. Reloading brings the checked data into the grid.
        /// </summary>
        private void bgWorker_RunWorkerCompleted(object sender, System.ComponentModel.RunWorkerCompletedEventArgs e)
        {
            this.cmdCheckPatient.Enabled = true;
            this.cmdCheckPatient.Text = "Uppdatera från FK";
            this.GetToday(); // refresh the grid with updated data
        }


		#endregion // Misc

        /// <summary>
        /// Only an OK result reapplies the column flags that the dialog may have changed.
        /// </summary>
        private void cmdSetting_Click(object sender, EventArgs e)
        {
            
                frmTodaySetting f = new frmTodaySetting();

                if (f.ShowDialog() == DialogResult.OK)
                {
                    ShowColumns();
                }

           
        }

        /// <summary>
        /// Hides every known column and then reveals those whose flag in the saved setting string
        /// is "1". Flag positions are: 0 Start, 1 Duration, 2 Resource, 3 Employee, 4 CustomerNo, 5
        /// PersonalNo, 6 Name, 7 Description, 8–10 phones, 11 Status, 12 Record, 13 Pride, 14–17
        /// reminders, 18–20 X-ray dates, 22 BoxNo, 23 NextAppointment. Position 21 is not read.
        /// </summary>
        private void ShowColumns()
        {
            if (this.gridList.DataSource != null)
            {
                this.gridList.DisplayLayout.Bands[0].Columns["Start"].Hidden = true;
                this.gridList.DisplayLayout.Bands[0].Columns["Duration"].Hidden = true;
                this.gridList.DisplayLayout.Bands[0].Columns["ResourceName"].Hidden = true;
                this.gridList.DisplayLayout.Bands[0].Columns["NextAppointment"].Hidden = true;
                this.gridList.DisplayLayout.Bands[0].Columns["CustomerNo"].Hidden = true;
                this.gridList.DisplayLayout.Bands[0].Columns["DisplayedPersonalNo"].Hidden = true;
                this.gridList.DisplayLayout.Bands[0].Columns["CustomerDisplayedName"].Hidden = true;
                this.gridList.DisplayLayout.Bands[0].Columns["Home"].Hidden = true;
                this.gridList.DisplayLayout.Bands[0].Columns["Work"].Hidden = true;
                this.gridList.DisplayLayout.Bands[0].Columns["Mobile"].Hidden = true;
                this.gridList.DisplayLayout.Bands[0].Columns["StatusText"].Hidden = true;
                this.gridList.DisplayLayout.Bands[0].Columns["DentalRecordCheckBox"].Hidden = true;
                this.gridList.DisplayLayout.Bands[0].Columns["Pride"].Hidden = true;
                this.gridList.DisplayLayout.Bands[0].Columns["Description"].Hidden = true;
                this.gridList.DisplayLayout.Bands[0].Columns["EmployeeDisplayedName"].Hidden = true;

                if (this._smsState == SMS_State.On)
                {
                    this.gridList.DisplayLayout.Bands[0].Columns["Reminder1"].Hidden = true;
                    this.gridList.DisplayLayout.Bands[0].Columns["Reminder2"].Hidden = true;
                    this.gridList.DisplayLayout.Bands[0].Columns["Reminder3"].Hidden = true;
                    this.gridList.DisplayLayout.Bands[0].Columns["PostReminder"].Hidden = true;
                }

                if (_opusGlobal.ActiveEmployeeHandler.Orthodontist)
                {
                    this.gridList.DisplayLayout.Bands[0].Columns["XRayDate"].Hidden = true;
                    this.gridList.DisplayLayout.Bands[0].Columns["OPGDate"].Hidden = true;
                    this.gridList.DisplayLayout.Bands[0].Columns["BWDate"].Hidden = true;
                    this.gridList.DisplayLayout.Bands[0].Columns["BoxNo"].Hidden = true;
                }

                #region Loop
                string settingValues = "";
                OpusSetting _settings = new OpusSetting(false);
                settingValues = _settings.GetSettingGroup(SettingGroup.Scheduler)[PlannerSettings.TodaysPatientsGridView].ValueToString();

                // Short strings are padded with "1", so flags that were never saved count as
                // visible. For example, a saved "10" hides only Duration.
                while (settingValues.Length < 24)
                {
                    settingValues += "1";
                }

                ShowColumn("Start", settingValues.Substring(0, 1));
                ShowColumn("Duration", settingValues.Substring(1, 1));
                ShowColumn("ResourceName", settingValues.Substring(2, 1));
                ShowColumn("NextAppointment", settingValues.Substring(23, 1));
                ShowColumn("CustomerNo", settingValues.Substring(4, 1));
                ShowColumn("DisplayedPersonalNo", settingValues.Substring(5, 1));
                ShowColumn("CustomerDisplayedName", settingValues.Substring(6, 1));
                ShowColumn("Home", settingValues.Substring(8, 1));
                ShowColumn("Work", settingValues.Substring(9, 1));
                ShowColumn("Mobile", settingValues.Substring(10, 1));
                ShowColumn("StatusText", settingValues.Substring(11, 1));
                ShowColumn("DentalRecordCheckBox", settingValues.Substring(12, 1));
                ShowColumn("Pride", settingValues.Substring(13, 1));
                ShowColumn("Description", settingValues.Substring(7, 1));
                // The employee column can appear only for the business and organisation options,
                // so it stays hidden for the employee and resource options.
                if (optActiveBusiness.Checked || optActiveOrganisation.Checked)
                {
                    ShowColumn("EmployeeDisplayedName", settingValues.Substring(3, 1));
                }
                if (this._smsState == SMS_State.On)
                {
                    ShowColumn("Reminder1", settingValues.Substring(14, 1));
                    ShowColumn("Reminder2", settingValues.Substring(15, 1));
                    ShowColumn("Reminder3", settingValues.Substring(16, 1));
                    ShowColumn("PostReminder", settingValues.Substring(17, 1));
                }

                if (_opusGlobal.ActiveEmployeeHandler.Orthodontist)
                {
                    ShowColumn("XRayDate", settingValues.Substring(18, 1));
                    ShowColumn("OPGDate", settingValues.Substring(19, 1));
                    ShowColumn("BWDate", settingValues.Substring(20, 1));
                    ShowColumn("BoxNo", settingValues.Substring(22, 1));
                }

                #endregion

            }
        }

        /// <summary>
        /// Only a "1" un-hides the column. Any other flag leaves it hidden, as ShowColumns set it
        /// just before.
        /// </summary>
        private void ShowColumn(string name, string hidden)
        {
            if (hidden == "1")
            {
                this.gridList.DisplayLayout.Bands[0].Columns[name].Hidden = false;
            }
        }

        private void mnuPrint_Click(object sender, EventArgs e)
        {
            this.Print();
        }

        private void frmToday_KeyUp(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.F1)
            {
                HelpActivator.ShowHelp(this, "117");
            }
        }

        /// <summary>
        /// A refresh broadcast through the global object reloads the list with the current date and
        /// option.
        /// </summary>
        private void opusGlobal_RefreshSchedulerForms(object sender, EventArgs e)
        {
            this.GetToday();
        }

        private void cmdUpdate_Click(object sender, EventArgs e)
        {
            this.GetToday();
        }

        private void cmdClose_Click(object sender, EventArgs e)
        {
            this.Close();
        }
	}
}
