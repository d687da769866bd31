/*
 * Runs the scheduler window: a WinForms form that lays out the appointment grid, month calendar,
 * waiting list and toolbars, and hands nearly every user action on to its public events. Each
 * relay handler wraps the raise in try/catch and sends any exception to HandleError from frmBase.
 * The UIScheduler given to the constructor is kept in _objUI and shared with the grid; it supplies
 * the planner row, group settings, the booking dataset and SaveBooking. Selecting a booking in the
 * grid stores its time slot in _selectedTimeSlot, which the booking context-menu handlers read
 * later, so a selection must come before them. Only the patient-arrived handler works on the
 * database directly: it counts today's finished journals, deletes ghost booking rows and saves the
 * booking.
 */
using System.Drawing;
using System.Windows.Forms;
using Infragistics.Win.UltraWinGrid;
using OPUS.BusinessLogic;
using OPUS.Data;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Scheduler.Properties;
using DA = OPUS.BusinessLogic.DA;
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Data.SqlClient;


namespace OPUS.UI.Scheduler
{
	public partial class frmScheduler : frmBase
	{
		#region Definitions

		#region Fields

		/// <summary>
		/// Controller shared with opusAppGrid. The SchedulerView setter and the planner combo
		/// handler read its drPlanner to build the window title, and the patient-arrived handler
		/// saves through it.
		/// </summary>
		private UIScheduler _objUI;
		/// <summary>
		/// Time slot of the booking most recently selected in the grid, set just before the booking
		/// popup menu is raised. HasPatientJournalFinised, RemoveGhostBooking and
		/// mnuPatientArrived_Click all read it, so their menu items rely on a booking having been
		/// selected first.
		/// </summary>
		private TimeSlot _selectedTimeSlot;
		private bool _activatedFormFirstTime;
		public bool IsStartedFromElderix;
		public OPUS.UI.General.OpusMonthCalendar monthCalendar1;
		private OPUS.UI.General.OpusComboBox cboHeight;
		private OPUS.UI.General.OpusComboBox cboRowTime;
		private System.Windows.Forms.ToolBarButton toolBarButton1;
		internal System.Windows.Forms.SplitContainer splitMain;
		public OpusAppGrid opusAppGrid;
		private System.Windows.Forms.SplitContainer splitWaitingList;
		public System.Windows.Forms.Label lblPatientInfo;
		internal Infragistics.Win.UltraWinGrid.UltraGrid gridWaitingList;
		private System.Windows.Forms.Label lblPatientInfoCaption;
		internal System.Windows.Forms.ListBox lstSchemaBatch;
		internal OPUS.UI.General.OpusGroupBox grpShowEmployee;
		internal OPUS.UI.General.OpusGroupBox grpSchemaBatch;
		internal OPUS.UI.General.OpusCheckBox chkAcceptRecall;
		internal System.Windows.Forms.SplitContainer splitGridWorkingPane;
		public System.Windows.Forms.ListView chkLstEmployee;
		private OPUS.UI.General.OpusButton cmdRepeatWeek;
		private OPUS.UI.General.OpusButton cmdDeleteWeek;
		private System.Windows.Forms.ToolStripContainer toolStripContainer1;
		internal System.Windows.Forms.ToolStrip toolStripDays;
		internal System.Windows.Forms.ToolStripButton toolStripButtonCancelMovement;
		internal System.Windows.Forms.ToolStripButton toolStripButtonSchema;
		internal System.Windows.Forms.ToolStripButton toolStripButtonWeek;
		internal System.Windows.Forms.ToolStripButton toolStripButton1day;
		internal System.Windows.Forms.ToolStripButton toolStripButton2day;
		internal System.Windows.Forms.ToolStripButton toolStripButton3day;
		internal System.Windows.Forms.ToolStripButton toolStripButton4day;
		internal System.Windows.Forms.ToolStripButton toolStripButton5day;
		internal System.Windows.Forms.ToolStripButton toolStripButton6day;
		internal System.Windows.Forms.ToolStripButton toolStripButton7day;
		internal System.Windows.Forms.ToolStripButton toolStripButton8day;
		internal System.Windows.Forms.ToolStripButton toolStripButton9day;
		internal System.Windows.Forms.ToolStripButton toolStripButton10day;
		internal System.Windows.Forms.ToolStripButton toolStripButton20day;
		internal System.Windows.Forms.ToolStripButton toolStripButton30day;
		internal System.Windows.Forms.ToolStripButton toolStripButtonSetting;
		internal System.Windows.Forms.ToolStripButton toolStripButtonPrevMonth;
		internal System.Windows.Forms.ToolStripButton toolStripButtonPrevWeek;
		internal System.Windows.Forms.ToolStripButton toolStripButtonPrevView;
		internal System.Windows.Forms.ToolStripButton toolStripButtonPrevDay;
		internal System.Windows.Forms.ToolStripButton toolStripButtonToday;
		internal System.Windows.Forms.ToolStripButton toolStripButtonNextDay;
		internal System.Windows.Forms.ToolStripButton toolStripButtonNextView;
		internal System.Windows.Forms.ToolStripButton toolStripButtonNextWeek;
		internal System.Windows.Forms.ToolStripButton toolStripButtonNextMonth;
		internal System.Windows.Forms.ToolStripButton toolStripButtonNext6Months;
		internal System.Windows.Forms.ToolStripButton toolStripButtonNext12Months;
		internal System.Windows.Forms.ToolStripButton toolStripButtonSearch;
		internal System.Windows.Forms.ToolStripButton toolStripButtonHideBookings;
		internal System.Windows.Forms.ToolStripButton toolStripButtonPersonal;
		internal System.Windows.Forms.ToolStripButton toolStripButtonClock;
		internal System.Windows.Forms.ToolStripButton toolStripButtonPlanner;
		internal System.Windows.Forms.ToolStripButton toolStripButtonSwitchPlanner;
		internal System.Windows.Forms.ToolStripButton toolStripButtonCalendar;
		internal System.Windows.Forms.ToolStripSeparator toolStripSeparator1;
		internal System.Windows.Forms.ToolStripSeparator toolStripSeparator2;
		internal System.Windows.Forms.ToolStripSeparator toolStripSeparator3;
		internal System.Windows.Forms.ToolStripSeparator toolStripSeparator4;
		private System.Windows.Forms.ToolStripSeparator toolStripSeparator6;
		private System.Windows.Forms.ToolStripSeparator toolStripSeparator5;
		internal System.Windows.Forms.ToolStripComboBox toolStripComboPlanner;
		internal System.Windows.Forms.ToolStripDropDownButton toolStripDropDownButtonColour;
		internal System.Windows.Forms.ToolStripDropDownButton toolStripDropDownButtonPrint;
		private System.Windows.Forms.ContextMenuStrip cmnuPrint;
		public OPUS.UI.General.OpusContextMenu cmnuBooking;
		public OPUS.UI.General.OpusContextMenu cmnuGrid;
		public OPUS.UI.General.OpusContextMenu cmnuWaitingList;
		public OPUS.UI.General.OpusContextMenu cmnuPreblock;
		public OPUS.UI.General.OpusContextMenu cmnuSchemaBatch;
		public OPUS.UI.General.OpusContextMenu cmnuWorkingHour;
		public OPUS.UI.General.OpusMenuItem mnuOpenBooking;
		public OPUS.UI.General.OpusMenuItem mnuNewBooking;
		public OPUS.UI.General.OpusMenuItem mnuPrint;
		public OPUS.UI.General.OpusMenuItem mnuSeparator7;
		public OPUS.UI.General.OpusMenuItem mnuPrivate;
		public OPUS.UI.General.OpusMenuItem mnuDisplayBookingAs;
		public OPUS.UI.General.OpusMenuItem mnuDisplayAsPrivate;
		public OPUS.UI.General.OpusMenuItem mnuSeparator8;
		public OPUS.UI.General.OpusMenuItem mnuLabel;
		public OPUS.UI.General.OpusMenuItem mnuBusy;
		public OPUS.UI.General.OpusMenuItem mnuSeparator1;
		public OPUS.UI.General.OpusMenuItem mnuDelete;
		public OPUS.UI.General.OpusMenuItem mnuSeparator5;
		public OPUS.UI.General.OpusMenuItem mnuPatientArrived;
		public OPUS.UI.General.OpusMenuItem mnuInsertBooking;
		public OPUS.UI.General.OpusMenuItem mnuNewDayEvent;
		public OPUS.UI.General.OpusMenuItem mnuToDay;
		public OPUS.UI.General.OpusMenuItem mnuGoToDate;
		public OPUS.UI.General.OpusMenuItem mnuSeparator3;
		public OPUS.UI.General.OpusMenuItem mnuProperties;
		public OPUS.UI.General.OpusMenuItem mnuActivatePatient;
		public OPUS.UI.General.OpusMenuItem mnuEditPreDef;
		public OPUS.UI.General.OpusMenuItem mnuRegisterBooking;
		public OPUS.UI.General.OpusMenuItem mnuDeleteWorkingHour;
		public OPUS.UI.General.OpusMenuItem opusMenuItem12;
		public OPUS.UI.General.OpusMenuItem mnuInsertPreBlock;
		public OPUS.UI.General.OpusMenuItem mnuSeparatorPreBlock;
		public OPUS.UI.General.OpusMenuItem mnuEditPreBlock;
		public OPUS.UI.General.OpusMenuItem mnuEditViewPreblock;
		public OPUS.UI.General.OpusMenuItem mnuDeletePreblock;
		public OPUS.UI.General.OpusMenuItem opusMenuItem9;
		public OPUS.UI.General.OpusMenuItem mnuSchemaBatchRestore;
		public System.Windows.Forms.MenuItem mnuMovePatient;
		public System.Windows.Forms.MenuItem mnuMoveClinic;
		public System.Windows.Forms.MenuItem mnuMoveAllPatient;
		public System.Windows.Forms.MenuItem mnuMoveAllClinic;
		public System.Windows.Forms.MenuItem mnuMoveDay;
		public System.Windows.Forms.MenuItem mnuMoveIncorrect;
		public System.Windows.Forms.MenuItem mnuSMSReminder;
		public System.Windows.Forms.MenuItem mnuSMSDirect;
		public System.Windows.Forms.MenuItem mnuShowText;
		public System.Windows.Forms.MenuItem mnuAbsent;
		public System.Windows.Forms.MenuItem mnuMoveWorkingHour;
		public System.Windows.Forms.MenuItem mnuMoveDayWorkingHour;
		public System.Windows.Forms.MenuItem mnuRepeat;
		public System.Windows.Forms.MenuItem mnuRepeatNotWeekend;
		public System.Windows.Forms.MenuItem mnuWorkingHourAcceptRecall;
		public System.Windows.Forms.MenuItem menuItem5;
		public System.Windows.Forms.MenuItem menuItem4;
		public System.Windows.Forms.MenuItem menuItem3;
		public System.Windows.Forms.MenuItem menuItem2;
		public System.Windows.Forms.MenuItem mnuPreblockMove;
		public System.Windows.Forms.ToolStripMenuItem mnuColourDisplayPridebar;
		public System.Windows.Forms.ToolStripMenuItem mnuColourEmployee;
		public System.Windows.Forms.ToolStripMenuItem mnuColourPride;
		public System.Windows.Forms.ToolStripMenuItem mnuColourMoney;
		public System.Windows.Forms.ToolStripMenuItem mnuColourPatient;
		public System.Windows.Forms.ToolStripMenuItem mnuColourDefault;
		public System.Windows.Forms.ToolStripMenuItem toolStripMenuItemPrintSelectedDay;
		public System.Windows.Forms.ToolStripMenuItem toolStripMenuItemPrintView;
		public System.Windows.Forms.ToolStripMenuItem toolStripMenuItemPrintFromTo;
		private System.ComponentModel.IContainer components;
		internal System.Windows.Forms.ContextMenuStrip cmnu;
		public System.Windows.Forms.MenuItem mnuPrintAbsentee;
		internal OPUS.UI.General.OpusCheckBox chkViewProviders;
		internal OPUS.UI.General.OpusLabel lblWorkingHourInfo;
		private OPUS.UI.General.OpusButton cmdProviderSetting;
		public System.Windows.Forms.ToolStripButton toolStripButtonWaitingList;
		public OPUS.UI.General.OpusMenuItem mnuEmailReminder;
		public OPUS.UI.General.OpusCheckBox chkScheduleBookings;
		public System.Windows.Forms.MenuItem mnuRepeatBooking;
		public System.Windows.Forms.MenuItem mnuRepeatPreBlock;
		private OPUS.UI.General.OpusButton btnClearHistory;
		public OPUS.UI.General.OpusMenuItem mnuDeletePreblockSerie;
		internal OPUS.UI.General.OpusCheckBox chkViewAllMyWorkHours;
		public System.Windows.Forms.MenuItem mnuCommunicationTemplates;
		private OPUS.UI.General.OpusButton btnPublishToWeb;
		internal System.Windows.Forms.ToolStripButton toolStripButtonPrivacy;
		public System.Windows.Forms.MenuItem mnuPatientReadyThankYouForVisiting;
		public System.Windows.Forms.MenuItem mnuSalesOfferSms;

		/// <summary>
		/// Starts as TimeBook. Assigning through SchedulerView also raises SetSchedulerView and
		/// rebuilds the caption; writing this field directly does neither.
		/// </summary>
		private eSchedulerView _schedulerView = eSchedulerView.TimeBook;
		private string _resShow = "";

		#endregion

		#region Events

        #region UI Events

        #region Form Events

        public event MouseEventHandler PopupTimeMenu;                       // Called when timemenu popup
        internal event OpusAppMouseEventHandler PopupTimeSlotMenu;          // Called when booking popup
        internal event OpusAppMouseEventHandler MouseUpInGridArea;

        /// <summary>
        /// The events below are raised directly by the relay handlers, with no null check.
        /// Subscribers must be attached before the controls fire; otherwise the resulting
        /// NullReferenceException is passed to HandleError like any other error.
        /// </summary>
        public event System.Windows.Forms.ToolStripItemClickedEventHandler ToolBar_ButtonClick;        
        public event EventHandler Calendar_DateSelected;
        public event EventHandler Calendar_Leave;
        public event EventHandler OpenBooking;
        public event EventHandler RepeatBooking;
        public event EventHandler RepeatPreBlock;
		public event OpusOpenNewBookingDelegate OpenNewBooking;
		public event System.EventHandler Colour_Click;
		public event System.EventHandler ButtonPlanner_Click;
		public event System.EventHandler Planner_Changed;
		public event KeyEventHandler Form_KeyUp;
		public event System.EventHandler ActivatePatient;

		public event OpusAppDragEventHandler BeforeDragDrop;
		public event OpusAppDragEventHandler DragOver;
        public event OpusAppDragFromOutsideEventHandler DragOverOutside;
        public event OpusAppDropEventHandler DragCompleted;
        public event OpusAppDragFromOutsideEventHandler DragOutsideCompleted;
		public event OpusAppDragEventHandler BeforeResizeBooking;
		public event OpusAppDragEventHandler BookingResizing;
		public event OpusAppGridEventHandler GridSelectionChanged;
		public event OpusAppGridEventHandler DoubleClickInGridArea;
		public event OpusAppEventHandler DoubleClickVirtualBooking;
        public event OpusAppEventHandler BookingTextEditCompleted;
        public event System.EventHandler CreateOrDeleteThankYouForVisitingSms;
        public event System.EventHandler SalesOfferSms;
        
		#endregion

		public event System.EventHandler Form_Activated;
		public event System.EventHandler Form_Closed;
        
        public event System.EventHandler EditPreDef;
        public event System.EventHandler PrintAbsentee;
		public event System.EventHandler EditPreBlock;
        public event System.EventHandler DeletePreBlock;
        public event System.EventHandler DeletePreBlockSerie;
        public event System.EventHandler EditViewPreblock;
		public event System.EventHandler SwitchPlanner;
		public event UIScheduler.OpusSearchBookingEventHandler SearchFreeBlock;
		public event OpusAppMouseEventHandler OpenPlannerNote;
		public event OpusAppGrid.OpusAppNavigate NavigateOutsideOfCurrentSelection;
		public event System.EventHandler DeleteBooking;
		public event System.EventHandler Form_Refresh;
		public event System.EventHandler ProviderSetting_Click;
		public event System.Windows.Forms.DrawListViewItemEventHandler LstEmployee_DrawItem;
        
		public event System.EventHandler MovePatient;
		public event System.EventHandler MoveClinic;
		public event System.EventHandler MoveAllPatient;
		public event System.EventHandler MoveAllClinic;
		public event System.EventHandler MoveIncorrect;
		public event System.EventHandler MoveDay;
		public event System.EventHandler MoveWorkingHour;
		public event System.EventHandler MoveDayWorkingHour;

		///
		/// WaitingList
		///
		public event Infragistics.Win.UltraWinGrid.InitializeLayoutEventHandler WaitingList_InitializeLayout;
		public event Infragistics.Win.UltraWinGrid.InitializeRowEventHandler WaitingList_InitializeRow;
		public event System.EventHandler RegisterBooking_Click;
		public event System.Windows.Forms.MouseEventHandler WaitingList_MouseDown;
        
        public event System.EventHandler Repeat;
        public event System.EventHandler RepeatNotWeekend;
        public event System.EventHandler RepeatWeek;
        public event System.EventHandler DeleteWeek;

		public event System.Windows.Forms.MouseEventHandler SchemaBatch_MouseDown;
		public event System.EventHandler SchemaBatchRestore_Click;
		public event System.EventHandler ToDay_Click;
	    public event System.EventHandler MenuItemPrintScheduler;
		public event System.EventHandler SetSchedulerView;
	    public event System.EventHandler SendSMSReminder;
	    public event System.EventHandler SendSMS;
	    public event System.EventHandler SendEmailReminder;
		#endregion

		#endregion

		#endregion

		#region Properties

		/// <summary>
		/// Current display mode of the scheduler. Reading it only returns the stored value; setting
		/// it also notifies subscribers and updates the window caption.
		/// </summary>
		public eSchedulerView SchedulerView
		{
			get
			{
				return _schedulerView;
			}
			set
			{
				// The value is stored before SetSchedulerView is raised, so handlers that read
				// SchedulerView during the event already see the new mode.
				_schedulerView = value;
				SetSchedulerView(this, new EventArgs());

				// Bookings and BookingsAndWorkingHours use the schedule caption; every other mode
				// keeps the default scheduler caption.
				string formText = Properties.Resources.frmScheduler_Text;
				if (_schedulerView == eSchedulerView.Bookings || _schedulerView == eSchedulerView.BookingsAndWorkingHours)
				{
					formText = Properties.Resources.frmScheduler_ScheduleText;
				}

				// With a planner loaded, its name is appended after a dash, for example "<schedule
				// caption> - <planner name>". With no planner the caption stands alone. This needs
				// _objUI, which the public constructor sets.
				if (this._objUI.drPlanner != null)
				{
					this.Text = String.Format("{0} - {1}", formText, this._objUI.drPlanner.PlannerName);
					return;
				}
				this.Text = formText;
			}
		}

		#endregion

		#region Constructors and Destructors

		protected frmScheduler()
		{
		}

		/// <summary>
		/// 
		/// </summary>
		/// <param name="objUI"></param>
		/// <param name="mdiParentSize"></param>
		public frmScheduler(UIScheduler objUI, Size mdiParentSize)
		{
			// Stored before InitializeComponent, so the controller is ready before the grid is
			// handed it a few lines below.
			this._objUI = objUI;
            this._objUI.bShowAllMyWorkHours = true;
			
			// Manual positioning must be set before the form is shown, otherwise Windows would
			// ignore the Top and Left values of 0 set below.
			this.StartPosition = FormStartPosition.Manual;
			this.InitializeComponent();

			// The grid gets the same controller as the form, so both work on one shared set of
			// scheduler state.
			this.opusAppGrid.ObjUI = this._objUI;

			// Determin the form location and size
			this.Top = 0;
			this.Left = 0;

			// Width is the parent size minus 4 pixels. Height is the parent height minus the
			// form's non-client height (Size minus ClientSize, that is caption and borders). For
			// example, a parent of 1200x800 with a 27-pixel non-client height gives a 1196x773
			// form.
			int newWidth = mdiParentSize.Width - 4;
			int newHeight = mdiParentSize.Height - (this.Size.Height - this.ClientSize.Height);
			this.Size = new Size(newWidth, newHeight);

			Translate();
			SetPermissions();
			this.toolStripButtonPlanner.Visible = false;

			// Group planners hide the personal and schema toolbar buttons; non-group planners show
			// them. Both branches set the values explicitly, so the designer defaults do not
			// matter here.
			if(_objUI.groupSettings[PlannerSettings.PlannerIsGroupPlanner].ValueToBool())
			{
				this.toolStripButtonPersonal.Visible = false;
                this.toolStripButtonSchema.Visible = false;
			}
			else
			{
                this.toolStripButtonPersonal.Visible = true;
				this.toolStripButtonSchema.Visible = true;
			}

		    // For a user whose timebook is anonymized, privacy is forced on. The button is checked
		    // and disabled so it cannot be turned off, and the grid renders in privacy mode.
		    if (OpusGlobal.Instance().ActiveUser.AnonymizedTimebook)
            {
                this.toolStripButtonPrivacy.Checked = true;
                this.toolStripButtonPrivacy.Enabled = false;
                this.opusAppGrid.Privacy = true;
            }

		    // Brings the calendar in front of any overlapping controls in its container.
		    this.monthCalendar1.BringToFront();

		    this.CheckSMSState();

            
            this.mnuColourMoney.Visible = false;
		}

		/// <summary>
		/// Relays a refresh request to Form_Refresh subscribers, with empty event args.
		/// </summary>
		private void frmScheduler_RefreshSchedulerForms(object sender, EventArgs e)
		{
			try
			{
				Form_Refresh(this, EventArgs.Empty);
			}
			catch(Exception exc)
			{
				HandleError(exc);
			}
		}
		
		#endregion

		// --------------------------------------------------------------------
		// UI Eventhandlers
		// --------------------------------------------------------------------
		#region UI Eventhandlers

		#region Form

		private void opusAppGrid_QueryContinueDrag(object sender, System.Windows.Forms.QueryContinueDragEventArgs e)
		{
            
		}

		private void opusAppGrid_DragDrop(object sender, System.Windows.Forms.DragEventArgs e)
		{
		}

		private void opusAppGrid_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e)
		{
        }

		/// <summary>
		/// notifyIcon1_MouseDown
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void notifyIcon1_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e)
		{
		}

        /// <summary>
        /// cmnuColour_Popup
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void cmnuColour_Popup(object sender, System.EventArgs e)
        {
        }

        private void cmdPatient_Click(object sender, System.EventArgs e)
        {
        }

        private void frmScheduler_KeyPress(object sender, System.Windows.Forms.KeyPressEventArgs e)
        {
	        
        }

		/// <summary>
		/// Remembers the clicked booking before raising PopupTimeSlotMenu. Subscribers, and the
		/// menu items they show, can then act on _selectedTimeSlot.
		/// </summary>
		private void opusAppGrid_BookingSelected(object sender, OpusAppMouseEventArgs e)
		{
			try
			{
				// Set before the popup is raised, so the field already holds the new slot even if
				// the popup handler throws.
				_selectedTimeSlot = e.TimeSlot;
				PopupTimeSlotMenu(sender, e);
			}
			catch(Exception exc)
			{
				HandleError(exc);
			}
		}

		/// <summary>
		/// Passes a mouse-up in the grid area straight to MouseUpInGridArea subscribers, with the
		/// original sender and args.
		/// </summary>
		private void opusAppGrid_MouseUpInGridArea(object sender, OpusAppMouseEventArgs e)
		{
			try
			{
				this.MouseUpInGridArea(sender, e);
			}
			catch(Exception exc)
			{
				HandleError(exc);
			}
		}

		/// <summary>
		/// monthCalendar1_DateSelected
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void monthCalendar1_DateSelected(object sender, System.Windows.Forms.DateRangeEventArgs e)
		{
			// Calendar date picks are relayed unchanged. The DateRangeEventArgs are passed as
			// plain EventArgs, so subscribers must cast them to read the range.
			try
			{
				this.Calendar_DateSelected(sender, e);
			}
			catch(Exception exc)
			{
				this.HandleError(exc);
			}
		}

		private void monthCalendar1_Leave(object sender, System.EventArgs e)
		{
			try
			{
				Calendar_Leave(sender, e);
			}
			catch(Exception exc)
			{
				this.HandleError(exc);
			}
		}

		/// <summary>
		/// mnuOpenBooking_Click
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void mnuOpenBooking_Click(object sender, System.EventArgs e)
		{
			// Opening a booking is left entirely to OpenBooking subscribers; errors surface
			// through the base HandleError.
			try
			{
				OpenBooking(sender, e);
			}
			catch(Exception exc)
			{
				base.HandleError(exc);
			}
		}

		/// <summary>
		/// cmnuColour_Click
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void cmnuColour_Click(object sender, System.EventArgs e)
		{
			// The colour menu click is relayed with the clicked item as sender, so subscribers can
			// tell which colour scheme was chosen.
			try
			{
                Colour_Click(sender, e);
			}
			catch(Exception exc)
			{
				HandleError(exc);
			}
		}

		/// <summary>
		/// frmScheduler_KeyUp
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void frmScheduler_KeyUp(object sender, System.Windows.Forms.KeyEventArgs e)
		{
			// Key releases on the form are forwarded to Form_KeyUp subscribers. Whether a key is
			// handled depends on those handlers and on the form's key preview setting.
			try
			{
				Form_KeyUp(sender, e);
			}
			catch(Exception exc)
			{
				this.HandleError(exc);
			}
		}

		/// <summary>
		/// Relays the planner button click to ButtonPlanner_Click.
		/// </summary>
		private void cmdPlanner_Click(object sender, System.EventArgs e)
		{
			try
			{
				this.ButtonPlanner_Click(sender, e);
			}
			catch(Exception exc)
			{
				this.HandleError(exc);
			}
		}

		/// <summary>
		/// Responds to a new planner choice in the combo box.
		/// </summary>
		private void cboPlanner_SelectedIndexChanged(object sender, System.EventArgs e)
		{
			try
			{
				// The grid takes focus before subscribers reload the planner, so keyboard input
				// goes to the grid afterwards.
				this.opusAppGrid.Focus();
				this.Planner_Changed(sender, e);

				// The caption is built after Planner_Changed, so it reflects whatever planner row
				// the subscribers left in drPlanner. Here only the Bookings view selects the
				// schedule caption.
				string formText = Properties.Resources.frmScheduler_Text;
				if (this.SchedulerView == eSchedulerView.Bookings)
				{
					formText = Properties.Resources.frmScheduler_ScheduleText;
				}

				// Same caption format as the SchedulerView setter: "<caption> - <planner name>"
				// when a planner is loaded, otherwise the caption alone.
				if (this._objUI.drPlanner != null)
				{
					this.Text = String.Format("{0} - {1}", formText, this._objUI.drPlanner.PlannerName);
				}
				else
				{
					this.Text = formText;
				}

			}
			catch(Exception exc)
			{
				base.HandleError(exc);
			}
		}

		/// <summary>
		/// mnuNewBooking_Click
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void mnuNewBooking_Click(object sender, System.EventArgs e)
		{
			try
			{
				// The new-booking delegate takes only the sender; the click args are not passed
				// on.
				OpenNewBooking(sender);
			}
			catch(Exception exc)
			{
				base.HandleError(exc);
			}
		}

		/// <summary>
		/// mnuActivatePatient_Click
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void mnuActivatePatient_Click(object sender, System.EventArgs e)
		{
			// FeatureStarted and FeatureEnded bracket the activation so the logger can time it.
			// FeatureEnded sits after the catch, so it runs both on success and after a handled
			// error.
			PerformanceLogger.Instance.FeatureStarted("Select patient app. book", "mnuActivatePatient_Click");
			try
			{	
				// Shows a wait cursor while subscribers activate the patient, then puts back the
				// cursor captured here.
				Cursor currentCursor = Cursor.Current;
				Cursor.Current = Cursors.WaitCursor;
				ActivatePatient(sender, e);
				Cursor.Current = currentCursor;
			}
			catch(Exception exc)
			{
				base.HandleError(exc);
			}
			PerformanceLogger.Instance.FeatureEnded("mnuActivatePatient_Click");
		}

		private void frmScheduler_Closing(object sender, System.ComponentModel.CancelEventArgs e)
		{

		}

		/// <summary>
		/// Raised before a dragged booking is dropped. Subscribers receive the same args object, so
		/// changes they make to it are visible to the grid once they return.
		/// </summary>
		private void opusAppGrid_BeforeDragDrop(object sender, OpusAppDragEventArgs e)
		{
			try
			{
				this.BeforeDragDrop(sender, e);
			}
			catch(Exception exc)
			{
				HandleError(exc);
			}
		}

		private void opusAppGrid_DragOver(object sender, OpusAppDragEventArgs e)
		{
			try
			{
				this.DragOver(sender, e);
			}
			catch(Exception exc)
			{
				HandleError(exc);
			}
		}

		/// <summary>
		/// Drops of bookings dragged inside the grid and drops from outside the grid go to separate
		/// events, DragCompleted and DragOutsideCompleted.
		/// </summary>
		private void opusAppGrid_DragCompleted(object sender, OpusAppDropEventArgs e)
		{
			try
			{
				this.DragCompleted(sender, e);
			}
			catch(Exception exc)
			{
				HandleError(exc);
			}

		}

        private void opusAppGrid_DragFromOutsideCompleted(object sender, OpusAppDropEventArgs e)
        {
            try
            {
                this.DragOutsideCompleted(sender, e);
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

		/// <summary>
		/// BeforeResizeBooking fires once when a resize starts; BookingResizing, below, fires while
		/// it continues.
		/// </summary>
		private void opusAppGrid_BeforeResizeBooking(object sender, OpusAppDragEventArgs e)
		{
			try
			{
				this.BeforeResizeBooking(sender, e);
			}
			catch(Exception exc)
			{
				HandleError(exc);
			}
		}

		private void opusAppGrid_BookingResizing(object sender, OpusAppDragEventArgs e)
		{
			try
			{
				this.BookingResizing(sender, e);
			}
			catch(Exception exc)
			{
				HandleError(exc);
			}
		}

		/// <summary>
		/// Raised when the grid selection changes, passing the grid's event args on unchanged.
		/// </summary>
		private void opusAppGrid_GridSelectionChanged(object sender, OpusAppGridEventArgs e)
		{
			try
			{
				this.GridSelectionChanged(sender, e);
			}
			catch(Exception exc)
			{
				HandleError(exc);
			}
		}

		private void opusAppGrid_DoubleClickInGridArea(object sender, OpusAppGridEventArgs e)
		{
			try
			{
				this.DoubleClickInGridArea(sender, e);
			}
			catch(Exception exc)
			{
				this.HandleError(exc);
			}
		}

		private void opusAppGrid_DoubleClickVirtualBooking(object sender, OpusAppEventArgs e)
		{
			try
			{
				this.DoubleClickVirtualBooking(sender, e);
			}
			catch(Exception exc)
			{
				this.HandleError(exc);
			}
		}

        private void opusAppGrid_BookingTextEditCompleted(object sender, OpusAppEventArgs e)
        {
            try
            {
                this.BookingTextEditCompleted(sender, e);
            }
            catch (Exception exc)
            {
                this.HandleError(exc);
            }
        }

		/// <summary>
		/// Relays form closing to Form_Closed subscribers, which perform any teardown.
		/// </summary>
		private void frmScheduler_Closed(object sender, System.EventArgs e)
		{
			try
			{
				this.Form_Closed(sender, e);
			}
			catch(Exception exc)
			{
				HandleError(exc);
			}
		}

		#endregion
				
		/// <summary>
		/// Menu handlers from here on follow the same pattern: raise the matching event and send
		/// failures to the base HandleError.
		/// </summary>
		private void mnuEditPreDef_Click(object sender, System.EventArgs e)
		{
			try
			{
				this.EditPreDef(sender, e);
			}
			catch(Exception exc)
			{
				base.HandleError(exc);
			}
		}

		

		/// <summary>
		/// Relays the switch-planner command to SwitchPlanner subscribers.
		/// </summary>
		private void cmdSwitchPlanner_Click(object sender, System.EventArgs e)
		{
			try
			{
				this.SwitchPlanner(sender, e);
			}
			catch(Exception exc)
			{
				base.HandleError(exc);
			}
		}

		/// <summary>
		/// Deleting the selected booking is done by DeleteBooking subscribers; this handler only
		/// raises the event.
		/// </summary>
		private void mnuDelete_Click(object sender, System.EventArgs e)
		{
			try
			{
				this.DeleteBooking(sender, e);
			}
			catch(Exception exc)
			{
				base.HandleError(exc);
			}
		}


		/// <summary>
		/// returns true if the selected patient has already a journal that has finished today.
		/// </summary>
		/// <returns></returns>
		private bool HasPatientJournalFinised()
		{
			// Casts directly to Booking, so a selected slot of another TimeSlot type throws
			// InvalidCastException. The caller's catch then reports it.
			int patientId = ((Booking)_selectedTimeSlot).Patient.ActorID;
			// Counts journal rows marked finished for this patient. For patient 42 the command
			// begins "...JournalFinished = 1 AND PID=42".
			string commandText = "Select Count(*) From Journal Where JournalFinished = 1 AND PID=" + patientId.ToString();
			// Limits the count to today from 00:00:00 to 23:59:59, using the local machine clock
			// and the yyyy-MM-dd format.
			commandText = commandText + " AND DATO BETWEEN '" + DateTime.Now.ToString("yyyy-MM-dd 00:00:00") + "' AND '" + DateTime.Now.ToString("yyyy-MM-dd 23:59:59") + "'";
			// COUNT(*) comes back as an int in the first cell of the first table. Any count of one
			// or more means a journal was already finished today.
			if ((int)DA.DatabaseFactory.ExecuteDataSet(commandText).Tables[0].Rows[0][0] > 0)
			{
				return true;
			}
			return false;
		}

        /// <summary>
        /// when a patient has arrived, the ghost booking of his original booking will be deleted :
        /// </summary>
        private void RemoveGhostBooking()
        {
            // The as-cast yields null when the selection is not a Booking. The caller only reaches
            // this after its own direct cast to Booking succeeded.
            Booking originalBooking = _selectedTimeSlot as Booking;
            List<SqlParameter> sqlParams = new List<SqlParameter>();
            // The booking id is passed as a parameter. The batch refers to it four times, but only
            // one parameter is needed.
            sqlParams.Add(new SqlParameter("@BookingID", originalBooking.BookingID));
            // Deletes the ghost booking's treatment links, periods, ghost object row and base
            // object row inside one transaction. Each subquery finds the ghost id through
            // GhostBooking.OriginalBooking_ID. Each subquery must return at most one id; if none
            // is found, the comparison with NULL matches nothing and no rows are deleted.
            string commandText = "BEGIN TRAN " +
                                 "DELETE FROM lnkBookingTreatment WHERE Booking_ID = (SELECT GhostBookingID FROM GhostBooking WHERE OriginalBooking_ID = @BookingID); " +
                                 "DELETE FROM Period WHERE Booking_ID = (SELECT GhostBookingID FROM GhostBooking WHERE OriginalBooking_ID = @BookingID); " +
                                 "DELETE FROM GhostBookingObject WHERE GhostBookingID = (SELECT GhostBookingID FROM GhostBooking WHERE OriginalBooking_ID = @BookingID); " +
                                 "DELETE FROM BaseBookingObject WHERE BaseBookingID = (SELECT GhostBookingID FROM GhostBooking WHERE OriginalBooking_ID = @BookingID); COMMIT TRAN";
            // The command returns no rows, so the returned DataSet is ignored. The null argument
            // leaves the command options at the factory's defaults.
            DA.DatabaseFactory.ExecuteDataSet(commandText, null, sqlParams);
        }
		#endregion

		/// <summary>
		/// mnuPatientArrived_Click
		/// </summary>
		/// <param name="sender"></param>
		/// <param name="e"></param>
		private void mnuPatientArrived_Click(object sender, System.EventArgs e)
		{
			try
			{
			    // Bookings without a patient (ActorID 0) are skipped, and nothing is changed or
			    // saved.
			    if (((Booking) _selectedTimeSlot).Patient.ActorID != 0)
			    {
				    // check if the patient have already a finished journal :
				    if(HasPatientJournalFinised())
				    {
					    // Only informs the user; arrival time and status stay unchanged. The
					    // booking is still saved further down.
					    UserMessage.ShowInformation(Properties.Resources.frmScheduler_PatientHasJournalFinished);
				    }
				    else if(((Booking)_selectedTimeSlot).Status == eBookingStatus.Absentee)
				    {
					    // Asks about an absentee who has now arrived. Abort cancels the whole
					    // action before anything changes. Yes and No both reactivate the booking
					    // and stamp the arrival time, but only Yes removes the journal row.
					    DialogResult res = UserMessage.ShowQuestionCancel(Properties.Resources.frmSceduler_RemoveJornalRowWhenArrivedAfterAbsentee);
					    if(res == DialogResult.Abort)
						    return;
					    ((Booking)_selectedTimeSlot).Status = eBookingStatus.Active;
					    ((Booking)_selectedTimeSlot).PatientHasArrived = System.DateTime.Now;
					    // Yes is the only answer that removes the journal row. The ghost booking
					    // below is removed for both Yes and No.
					    if(res == DialogResult.Yes)
					    {
						    // the patient pushed the Yes - button -> delete the journal row :
						    this.RemoveJournalRow();
					    }
					    // The absentee booking is active again, so its ghost copy in the database
					    // is deleted.
					    RemoveGhostBooking();
				    }
				    else
				    {
					    // An arrival time equal to default(DateTime) means the patient has not
					    // arrived yet. Clicking marks the patient arrived with the current time;
					    // clicking a booking that already has a time clears it back to the
					    // default, so the menu item toggles.
					    if(((Booking)_selectedTimeSlot).PatientHasArrived == new System.DateTime())
					    {
						    // Prepare the message
						    string messageBody = "Your patient has arrived !!";
						    // Builds a patient-arrived message addressed from the logged-in
						    // employee to the booking's responsible employee.
						    OpusMessengerObject messengerObject = new OpusMessengerObject(((Booking)_selectedTimeSlot).RespEmployeeID,
							    ParticipantType.Employee, string.Empty, OpusGlobal.Instance().ActiveEmployee.ActorID,
							    ParticipantType.Employee, OpusGlobal.Instance().ActiveEmployee.DisplayedName,
							    MessageType.Patient, MessageSubType.PatientArrived, messageBody);
						    // Links the message to the booking's patient.
						    messengerObject.MessageActorID = ((Booking)(_selectedTimeSlot)).Patient.ActorID;

						    ((Booking)_selectedTimeSlot).PatientHasArrived = System.DateTime.Now;
					    }
					    else
					    {
						    ((Booking)_selectedTimeSlot).PatientHasArrived = new System.DateTime();
					    }
				    }

				    // save the arrived patient
				    ArrayList removedPeriodIds = new ArrayList();
				    // The selected booking is passed in the list argument of SaveBooking.
				    removedPeriodIds.Add(_selectedTimeSlot);
				    // Saves the booking against the controller's scheduler dataset, so the new
				    // status or arrival time is stored in every branch that reaches this point.
				    _objUI.SaveBooking(this, removedPeriodIds, null, false, false, true, _objUI.dsSchedulerBooking, true, true, false,false);
				    // Repaints the grid so the booking shows its new arrival state straight away.
				    this.opusAppGrid.Refresh();      
			    }
			}
			catch(Exception exc)
			{
				base.HandleError(exc);
			}
		}
	}
}
