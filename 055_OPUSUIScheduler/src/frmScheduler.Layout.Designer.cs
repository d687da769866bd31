using System;
using System.ComponentModel;
using System.Windows.Forms;
using System.Drawing;

using OPUS.UI;
using OPUS.UI.General;



using OPUS.BusinessLogic;






using OPUS.UI.Main;
using System.Collections.Generic;
using System.Linq;
using System.Globalization;

namespace OPUS.UI.Scheduler
{
    #region Create Appointmentbook

    public partial class frmScheduler : frmBase
    {
        /// <summary>
        /// Builds the window's controls and menus; the waiting list pane starts collapsed, and each
        /// context menu item's Index must match its position in AddRange.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            Infragistics.Win.Appearance appearance1 = new Infragistics.Win.Appearance();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmScheduler));
            this.cmnuBooking = new OpusContextMenu();
            this.mnuActivatePatient = new OpusMenuItem();
            this.mnuShowText = new System.Windows.Forms.MenuItem();
            this.mnuOpenBooking = new OpusMenuItem();
            this.mnuDelete = new OpusMenuItem();
            this.mnuPrint = new OpusMenuItem();
            this.mnuPrintAbsentee = new System.Windows.Forms.MenuItem();
            this.mnuSMSReminder = new System.Windows.Forms.MenuItem();
            this.mnuSMSDirect = new System.Windows.Forms.MenuItem();
            this.mnuEmailReminder = new OpusMenuItem();
            this.mnuSeparator7 = new OpusMenuItem();
            this.mnuPrivate = new OpusMenuItem();
            this.mnuDisplayBookingAs = new OpusMenuItem();
            this.mnuDisplayAsPrivate = new OpusMenuItem();
            this.mnuSeparator8 = new OpusMenuItem();
            this.mnuLabel = new OpusMenuItem();
            this.mnuBusy = new OpusMenuItem();
            this.mnuSeparator1 = new OpusMenuItem();
            this.mnuMovePatient = new System.Windows.Forms.MenuItem();
            this.mnuMoveClinic = new System.Windows.Forms.MenuItem();
            this.mnuMoveAllPatient = new System.Windows.Forms.MenuItem();
            this.mnuMoveAllClinic = new System.Windows.Forms.MenuItem();
            this.mnuMoveIncorrect = new System.Windows.Forms.MenuItem();
            this.mnuMoveDay = new System.Windows.Forms.MenuItem();
            this.mnuAbsent = new System.Windows.Forms.MenuItem();
            this.mnuSeparator5 = new OpusMenuItem();
            this.mnuPatientArrived = new OpusMenuItem();
            this.mnuPatientReadyThankYouForVisiting = new System.Windows.Forms.MenuItem();
            this.mnuSalesOfferSms = new System.Windows.Forms.MenuItem();
            this.mnuRepeatBooking = new System.Windows.Forms.MenuItem();
            this.mnuCommunicationTemplates = new System.Windows.Forms.MenuItem();
            this.cmnuGrid = new OpusContextMenu();
            this.mnuInsertBooking = new OpusMenuItem();
            this.mnuEditPreDef = new OpusMenuItem();
            this.mnuNewBooking = new OpusMenuItem();
            this.mnuNewDayEvent = new OpusMenuItem();
            this.menuItem5 = new System.Windows.Forms.MenuItem();
            this.mnuInsertPreBlock = new OpusMenuItem();
            this.mnuEditPreBlock = new OpusMenuItem();
            this.mnuSeparatorPreBlock = new OpusMenuItem();
            this.menuItem4 = new System.Windows.Forms.MenuItem();
            this.mnuToDay = new OpusMenuItem();
            this.mnuGoToDate = new OpusMenuItem();
            this.mnuSeparator3 = new OpusMenuItem();
            this.mnuProperties = new OpusMenuItem();
            this.monthCalendar1 = new OpusMonthCalendar();
            this.toolBarButton1 = new System.Windows.Forms.ToolBarButton();
            this.splitMain = new System.Windows.Forms.SplitContainer();
            this.splitGridWorkingPane = new System.Windows.Forms.SplitContainer();
            this.opusAppGrid = new OpusAppGrid();
            this.btnPublishToWeb = new OPUS.UI.General.OpusButton();
            this.chkScheduleBookings = new OPUS.UI.General.OpusCheckBox();
            this.cmdProviderSetting = new OPUS.UI.General.OpusButton();
            this.lblWorkingHourInfo = new OPUS.UI.General.OpusLabel();
            this.chkAcceptRecall = new OPUS.UI.General.OpusCheckBox();
            this.grpSchemaBatch = new OPUS.UI.General.OpusGroupBox();
            this.btnClearHistory = new OPUS.UI.General.OpusButton();
            this.lstSchemaBatch = new System.Windows.Forms.ListBox();
            this.grpShowEmployee = new OPUS.UI.General.OpusGroupBox();
            this.chkViewAllMyWorkHours = new OPUS.UI.General.OpusCheckBox();
            this.chkViewProviders = new OPUS.UI.General.OpusCheckBox();
            this.chkLstEmployee = new System.Windows.Forms.ListView();
            this.cmdDeleteWeek = new OPUS.UI.General.OpusButton();
            this.cmdRepeatWeek = new OPUS.UI.General.OpusButton();
            this.splitWaitingList = new System.Windows.Forms.SplitContainer();
            this.lblPatientInfoCaption = new System.Windows.Forms.Label();
            this.lblPatientInfo = new System.Windows.Forms.Label();
            this.gridWaitingList = new Infragistics.Win.UltraWinGrid.UltraGrid();
            this.cmnuWaitingList = new OpusContextMenu();
            this.mnuRegisterBooking = new OpusMenuItem();
            this.toolStripContainer1 = new System.Windows.Forms.ToolStripContainer();
            this.toolStripDays = new System.Windows.Forms.ToolStrip();
            this.toolStripButtonSetting = new System.Windows.Forms.ToolStripButton();
            this.toolStripButtonCalendar = new System.Windows.Forms.ToolStripButton();
            this.toolStripButtonSchema = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator2 = new System.Windows.Forms.ToolStripSeparator();
            this.toolStripButtonWeek = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator1 = new System.Windows.Forms.ToolStripSeparator();
            this.toolStripButton1day = new System.Windows.Forms.ToolStripButton();
            this.toolStripButton2day = new System.Windows.Forms.ToolStripButton();
            this.toolStripButton3day = new System.Windows.Forms.ToolStripButton();
            this.toolStripButton4day = new System.Windows.Forms.ToolStripButton();
            this.toolStripButton5day = new System.Windows.Forms.ToolStripButton();
            this.toolStripButton6day = new System.Windows.Forms.ToolStripButton();
            this.toolStripButton7day = new System.Windows.Forms.ToolStripButton();
            this.toolStripButton8day = new System.Windows.Forms.ToolStripButton();
            this.toolStripButton9day = new System.Windows.Forms.ToolStripButton();
            this.toolStripButton10day = new System.Windows.Forms.ToolStripButton();
            this.toolStripButton20day = new System.Windows.Forms.ToolStripButton();
            this.toolStripButton30day = new System.Windows.Forms.ToolStripButton();
            this.toolStripButtonSwitchPlanner = new System.Windows.Forms.ToolStripButton();
            this.toolStripComboPlanner = new System.Windows.Forms.ToolStripComboBox();
            this.toolStripButtonPlanner = new System.Windows.Forms.ToolStripButton();
            this.toolStripButtonPrevMonth = new System.Windows.Forms.ToolStripButton();
            this.toolStripButtonPrevWeek = new System.Windows.Forms.ToolStripButton();
            this.toolStripButtonPrevDay = new System.Windows.Forms.ToolStripButton();
            this.toolStripButtonPrevView = new System.Windows.Forms.ToolStripButton();
            this.toolStripButtonToday = new System.Windows.Forms.ToolStripButton();
            this.toolStripButtonNextView = new System.Windows.Forms.ToolStripButton();
            this.toolStripButtonNextDay = new System.Windows.Forms.ToolStripButton();
            this.toolStripButtonNextWeek = new System.Windows.Forms.ToolStripButton();
            this.toolStripButtonNextMonth = new System.Windows.Forms.ToolStripButton();
            this.toolStripButtonNext6Months = new System.Windows.Forms.ToolStripButton();
            this.toolStripButtonNext12Months = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator3 = new System.Windows.Forms.ToolStripSeparator();
            this.toolStripButtonSearch = new System.Windows.Forms.ToolStripButton();
            this.toolStripButtonHideBookings = new System.Windows.Forms.ToolStripButton();
            this.toolStripButtonPrivacy = new System.Windows.Forms.ToolStripButton();
            this.toolStripButtonPersonal = new System.Windows.Forms.ToolStripButton();
            this.toolStripButtonClock = new System.Windows.Forms.ToolStripButton();
            this.toolStripSeparator4 = new System.Windows.Forms.ToolStripSeparator();
            this.toolStripDropDownButtonColour = new System.Windows.Forms.ToolStripDropDownButton();
            this.mnuColourDefault = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuColourEmployee = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuColourPride = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuColourPatient = new System.Windows.Forms.ToolStripMenuItem();
            this.mnuColourMoney = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator6 = new System.Windows.Forms.ToolStripSeparator();
            this.mnuColourDisplayPridebar = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripSeparator5 = new System.Windows.Forms.ToolStripSeparator();
            this.toolStripButtonWaitingList = new System.Windows.Forms.ToolStripButton();
            this.toolStripButtonCancelMovement = new System.Windows.Forms.ToolStripButton();
            this.toolStripDropDownButtonPrint = new System.Windows.Forms.ToolStripDropDownButton();
            this.cmnuPrint = new System.Windows.Forms.ContextMenuStrip(this.components);
            this.toolStripMenuItemPrintSelectedDay = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripMenuItemPrintView = new System.Windows.Forms.ToolStripMenuItem();
            this.toolStripMenuItemPrintFromTo = new System.Windows.Forms.ToolStripMenuItem();
            this.cmnuWorkingHour = new OpusContextMenu();
            this.mnuDeleteWorkingHour = new OpusMenuItem();
            this.mnuWorkingHourAcceptRecall = new System.Windows.Forms.MenuItem();
            this.mnuRepeatNotWeekend = new System.Windows.Forms.MenuItem();
            this.mnuRepeat = new System.Windows.Forms.MenuItem();
            this.opusMenuItem12 = new OpusMenuItem();
            this.mnuMoveWorkingHour = new System.Windows.Forms.MenuItem();
            this.mnuMoveDayWorkingHour = new System.Windows.Forms.MenuItem();
            this.cmnuSchemaBatch = new OpusContextMenu();
            this.mnuSchemaBatchRestore = new OpusMenuItem();
            this.menuItem3 = new System.Windows.Forms.MenuItem();
            this.menuItem2 = new System.Windows.Forms.MenuItem();
            this.cmnuPreblock = new OpusContextMenu();
            this.mnuEditViewPreblock = new OpusMenuItem();
            this.mnuDeletePreblock = new OpusMenuItem();
            this.mnuDeletePreblockSerie = new OpusMenuItem();
            this.opusMenuItem9 = new OpusMenuItem();
            this.mnuPreblockMove = new System.Windows.Forms.MenuItem();
            this.mnuRepeatPreBlock = new System.Windows.Forms.MenuItem();
            this.cmnu = new System.Windows.Forms.ContextMenuStrip(this.components);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.splitMain)).BeginInit();
            this.splitMain.Panel1.SuspendLayout();
            this.splitMain.Panel2.SuspendLayout();
            this.splitMain.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitGridWorkingPane)).BeginInit();
            this.splitGridWorkingPane.Panel1.SuspendLayout();
            this.splitGridWorkingPane.Panel2.SuspendLayout();
            this.splitGridWorkingPane.SuspendLayout();
            this.grpSchemaBatch.SuspendLayout();
            this.grpShowEmployee.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitWaitingList)).BeginInit();
            this.splitWaitingList.Panel1.SuspendLayout();
            this.splitWaitingList.Panel2.SuspendLayout();
            this.splitWaitingList.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridWaitingList)).BeginInit();
            this.toolStripContainer1.BottomToolStripPanel.SuspendLayout();
            this.toolStripContainer1.ContentPanel.SuspendLayout();
            this.toolStripContainer1.SuspendLayout();
            this.toolStripDays.SuspendLayout();
            this.cmnuPrint.SuspendLayout();
            this.SuspendLayout();
            // 
            // cmnuBooking
            // 
            this.cmnuBooking.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuActivatePatient,
            this.mnuShowText,
            this.mnuOpenBooking,
            this.mnuDelete,
            this.mnuPrint,
            this.mnuPrintAbsentee,
            this.mnuSMSReminder,
            this.mnuSMSDirect,
            this.mnuEmailReminder,
            this.mnuSeparator7,
            this.mnuPrivate,
            this.mnuDisplayBookingAs,
            this.mnuSeparator8,
            this.mnuLabel,
            this.mnuSeparator1,
            this.mnuMovePatient,
            this.mnuMoveClinic,
            this.mnuMoveAllPatient,
            this.mnuMoveAllClinic,
            this.mnuMoveIncorrect,
            this.mnuMoveDay,
            this.mnuAbsent,
            this.mnuSeparator5,
            this.mnuPatientArrived,
            this.mnuPatientReadyThankYouForVisiting,
            this.mnuSalesOfferSms,
            this.mnuRepeatBooking,
            this.mnuCommunicationTemplates});
            // 
            // mnuActivatePatient
            // 
            this.mnuActivatePatient.Index = 0;
            this.mnuActivatePatient.ItemData = 0;
            this.mnuActivatePatient.Parent = null;
            this.mnuActivatePatient.Text = "Activate this appiontment\'s patient";
            this.mnuActivatePatient.Click += new System.EventHandler(this.mnuActivatePatient_Click);
            // 
            // mnuShowText
            // 
            this.mnuShowText.Index = 1;
            this.mnuShowText.Text = "Show all text";
            this.mnuShowText.Click += new System.EventHandler(this.mnuShowText_Click);
            // 
            // mnuOpenBooking
            // 
            this.mnuOpenBooking.Index = 2;
            this.mnuOpenBooking.ItemData = 0;
            this.mnuOpenBooking.Parent = null;
            this.mnuOpenBooking.Text = "Edit";
            this.mnuOpenBooking.Click += new System.EventHandler(this.mnuOpenBooking_Click);
            // 
            // mnuDelete
            // 
            this.mnuDelete.Index = 3;
            this.mnuDelete.ItemData = 0;
            this.mnuDelete.Parent = null;
            this.mnuDelete.Text = "Delete";
            this.mnuDelete.Click += new System.EventHandler(this.mnuDelete_Click);
            // 
            // mnuPrint
            // 
            this.mnuPrint.Index = 4;
            this.mnuPrint.ItemData = 0;
            this.mnuPrint.Parent = null;
            this.mnuPrint.Text = "Print";
            this.mnuPrint.Click += new System.EventHandler(this.mnuPrint_Click);
            // 
            // mnuPrintAbsentee
            // 
            this.mnuPrintAbsentee.Index = 5;
            this.mnuPrintAbsentee.Text = "Print absentee";
            this.mnuPrintAbsentee.Visible = false;
            this.mnuPrintAbsentee.Click += new System.EventHandler(this.mnuPrintAbsentee_Click);
            // 
            // mnuSMSReminder
            // 
            this.mnuSMSReminder.Enabled = false;
            this.mnuSMSReminder.Index = 6;
            this.mnuSMSReminder.Text = "Create SMS reminder";
            this.mnuSMSReminder.Click += new System.EventHandler(this.mnuSMSReminder_Click);
            // 
            // mnuSMSDirect
            // 
            this.mnuSMSDirect.Enabled = false;
            this.mnuSMSDirect.Index = 7;
            this.mnuSMSDirect.Text = "Send SMS direct";
            this.mnuSMSDirect.Click += new System.EventHandler(this.mnuSMSDirect_Click);
            // 
            // mnuEmailReminder
            // 
            this.mnuEmailReminder.Index = 8;
            this.mnuEmailReminder.ItemData = 0;
            this.mnuEmailReminder.Parent = null;
            this.mnuEmailReminder.Text = "Send Email reminder";
            this.mnuEmailReminder.Click += new System.EventHandler(this.mnuEmailReminder_Click);
            // 
            // mnuSeparator7
            // 
            this.mnuSeparator7.Index = 9;
            this.mnuSeparator7.ItemData = 0;
            this.mnuSeparator7.Parent = null;
            this.mnuSeparator7.Text = "-";
            this.mnuSeparator7.Visible = false;
            // 
            // mnuPrivate
            // 
            this.mnuPrivate.Index = 10;
            this.mnuPrivate.ItemData = 0;
            this.mnuPrivate.Parent = null;
            this.mnuPrivate.Text = "Private";
            this.mnuPrivate.Visible = false;
            // 
            // mnuDisplayBookingAs
            // 
            this.mnuDisplayBookingAs.Index = 11;
            this.mnuDisplayBookingAs.ItemData = 0;
            this.mnuDisplayBookingAs.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuDisplayAsPrivate});
            this.mnuDisplayBookingAs.Parent = null;
            this.mnuDisplayBookingAs.Text = "Display booking as";
            this.mnuDisplayBookingAs.Visible = false;
            // 
            // mnuDisplayAsPrivate
            // 
            this.mnuDisplayAsPrivate.Index = 0;
            this.mnuDisplayAsPrivate.ItemData = 0;
            this.mnuDisplayAsPrivate.Parent = null;
            this.mnuDisplayAsPrivate.Text = "Private";
            // 
            // mnuSeparator8
            // 
            this.mnuSeparator8.Index = 12;
            this.mnuSeparator8.ItemData = 0;
            this.mnuSeparator8.Parent = null;
            this.mnuSeparator8.Text = "-";
            this.mnuSeparator8.Visible = false;
            // 
            // mnuLabel
            // 
            this.mnuLabel.Index = 13;
            this.mnuLabel.ItemData = 0;
            this.mnuLabel.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuBusy});
            this.mnuLabel.Parent = null;
            this.mnuLabel.Text = "Label";
            this.mnuLabel.Visible = false;
            // 
            // mnuBusy
            // 
            this.mnuBusy.Index = 0;
            this.mnuBusy.ItemData = 0;
            this.mnuBusy.Parent = null;
            this.mnuBusy.Text = "Busy";
            // 
            // mnuSeparator1
            // 
            this.mnuSeparator1.Index = 14;
            this.mnuSeparator1.ItemData = 0;
            this.mnuSeparator1.Parent = null;
            this.mnuSeparator1.Text = "-";
            this.mnuSeparator1.Visible = false;
            // 
            // mnuMovePatient
            // 
            this.mnuMovePatient.Index = 15;
            this.mnuMovePatient.Text = "Move - Patient\'s request";
            this.mnuMovePatient.Click += new System.EventHandler(this.mnuMovePatient_Click);
            // 
            // mnuMoveClinic
            // 
            this.mnuMoveClinic.Index = 16;
            this.mnuMoveClinic.Text = "Move - Clinic\'s request";
            this.mnuMoveClinic.Click += new System.EventHandler(this.mnuMoveClinic_Click);
            // 
            // mnuMoveAllPatient
            // 
            this.mnuMoveAllPatient.Index = 17;
            this.mnuMoveAllPatient.Text = "Move all - Patient\'s request";
            this.mnuMoveAllPatient.Visible = false;
            this.mnuMoveAllPatient.Click += new System.EventHandler(this.mnuMoveAllPatient_Click);
            // 
            // mnuMoveAllClinic
            // 
            this.mnuMoveAllClinic.Index = 18;
            this.mnuMoveAllClinic.Text = "Move all - Clinic\'s request";
            this.mnuMoveAllClinic.Visible = false;
            this.mnuMoveAllClinic.Click += new System.EventHandler(this.mnuMoveAllClinic_Click);
            // 
            // mnuMoveIncorrect
            // 
            this.mnuMoveIncorrect.Index = 19;
            this.mnuMoveIncorrect.Text = "Move - Incorrectly entered appmt.";
            this.mnuMoveIncorrect.Click += new System.EventHandler(this.mnuMoveIncorrect_Click);
            // 
            // mnuMoveDay
            // 
            this.mnuMoveDay.Index = 20;
            this.mnuMoveDay.Text = "Move entire day";
            this.mnuMoveDay.Click += new System.EventHandler(this.mnuMoveDay_Click);
            // 
            // mnuAbsent
            // 
            this.mnuAbsent.Index = 21;
            this.mnuAbsent.Text = "Absent";
            this.mnuAbsent.Click += new System.EventHandler(this.mnuAbsent_Click);
            // 
            // mnuSeparator5
            // 
            this.mnuSeparator5.Index = 22;
            this.mnuSeparator5.ItemData = 0;
            this.mnuSeparator5.Parent = null;
            this.mnuSeparator5.Text = "-";
            // 
            // mnuPatientArrived
            // 
            this.mnuPatientArrived.Checked = true;
            this.mnuPatientArrived.Index = 23;
            this.mnuPatientArrived.ItemData = 0;
            this.mnuPatientArrived.Parent = null;
            this.mnuPatientArrived.Text = "Patient has arrived";
            this.mnuPatientArrived.Click += new System.EventHandler(this.mnuPatientArrived_Click);
            // 
            // mnuPatientReadyThankYouForVisiting
            // 
            this.mnuPatientReadyThankYouForVisiting.Checked = true;
            this.mnuPatientReadyThankYouForVisiting.Index = 24;
            this.mnuPatientReadyThankYouForVisiting.Text = "Patient ready - Thank you for visiting";
            this.mnuPatientReadyThankYouForVisiting.Click += new System.EventHandler(this.mnuPatientReadyThankYouForVisiting_Click);
            // 
            // mnuSalesOfferSms
            // 
            this.mnuSalesOfferSms.Index = 25;
            this.mnuSalesOfferSms.Text = "Send sales offer SMS";
            this.mnuSalesOfferSms.Visible = false;
            this.mnuSalesOfferSms.Click += new System.EventHandler(this.mnuSalesOfferSms_Click);
            // 
            // mnuRepeatBooking
            // 
            this.mnuRepeatBooking.Index = 26;
            this.mnuRepeatBooking.Text = "Repetera";
            this.mnuRepeatBooking.Click += new System.EventHandler(this.mnuRepeatBooking_Click);
            // 
            // mnuCommunicationTemplates
            // 
            this.mnuCommunicationTemplates.Index = 27;
            this.mnuCommunicationTemplates.Text = "Dokumenthanteringssystem";
            // 
            // cmnuGrid
            // 
            this.cmnuGrid.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuInsertBooking,
            this.mnuNewBooking,
            this.mnuNewDayEvent,
            this.menuItem5,
            this.mnuInsertPreBlock,
            this.menuItem4,
            this.mnuToDay,
            this.mnuGoToDate,
            this.mnuSeparator3,
            this.mnuProperties});
            // 
            // mnuInsertBooking
            // 
            this.mnuInsertBooking.Index = 0;
            this.mnuInsertBooking.ItemData = 0;
            this.mnuInsertBooking.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuEditPreDef});
            this.mnuInsertBooking.Parent = null;
            this.mnuInsertBooking.Text = "Insert booking";
            // 
            // mnuEditPreDef
            // 
            this.mnuEditPreDef.Index = 0;
            this.mnuEditPreDef.ItemData = 0;
            this.mnuEditPreDef.Parent = null;
            this.mnuEditPreDef.Tag = "OpusEditPreDef";
            this.mnuEditPreDef.Text = "Edit predefined bookings";
            this.mnuEditPreDef.Click += new System.EventHandler(this.mnuEditPreDef_Click);
            // 
            // mnuNewBooking
            // 
            this.mnuNewBooking.Index = 1;
            this.mnuNewBooking.ItemData = 0;
            this.mnuNewBooking.Parent = null;
            this.mnuNewBooking.Text = "New booking";
            this.mnuNewBooking.Visible = false;
            this.mnuNewBooking.Click += new System.EventHandler(this.mnuNewBooking_Click);
            // 
            // mnuNewDayEvent
            // 
            this.mnuNewDayEvent.Index = 2;
            this.mnuNewDayEvent.ItemData = 0;
            this.mnuNewDayEvent.Parent = null;
            this.mnuNewDayEvent.Text = "New all day event";
            this.mnuNewDayEvent.Visible = false;
            // 
            // menuItem5
            // 
            this.menuItem5.Index = 3;
            this.menuItem5.Text = "-";
            this.menuItem5.Visible = false;
            // 
            // mnuInsertPreBlock
            // 
            this.mnuInsertPreBlock.Index = 4;
            this.mnuInsertPreBlock.ItemData = 0;
            this.mnuInsertPreBlock.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuEditPreBlock,
            this.mnuSeparatorPreBlock});
            this.mnuInsertPreBlock.Parent = null;
            this.mnuInsertPreBlock.Text = "Insert preblock";
            // 
            // mnuEditPreBlock
            // 
            this.mnuEditPreBlock.Index = 0;
            this.mnuEditPreBlock.ItemData = 0;
            this.mnuEditPreBlock.Parent = null;
            this.mnuEditPreBlock.Tag = "OpusEditPreblock";
            this.mnuEditPreBlock.Text = "Edit preblock";
            this.mnuEditPreBlock.Click += new System.EventHandler(this.mnuEditPreblock_Click);
            // 
            // mnuSeparatorPreBlock
            // 
            this.mnuSeparatorPreBlock.Index = 1;
            this.mnuSeparatorPreBlock.ItemData = 0;
            this.mnuSeparatorPreBlock.Parent = null;
            this.mnuSeparatorPreBlock.Tag = "OpusSeparator";
            this.mnuSeparatorPreBlock.Text = "-";
            this.mnuSeparatorPreBlock.Visible = false;
            // 
            // menuItem4
            // 
            this.menuItem4.Index = 5;
            this.menuItem4.Text = "-";
            this.menuItem4.Visible = false;
            // 
            // mnuToDay
            // 
            this.mnuToDay.Index = 6;
            this.mnuToDay.ItemData = 0;
            this.mnuToDay.Parent = null;
            this.mnuToDay.Text = "To day";
            this.mnuToDay.Visible = false;
            this.mnuToDay.Click += new System.EventHandler(this.mnuToDay_Click);
            // 
            // mnuGoToDate
            // 
            this.mnuGoToDate.Index = 7;
            this.mnuGoToDate.ItemData = 0;
            this.mnuGoToDate.Parent = null;
            this.mnuGoToDate.Text = "Go to date...";
            this.mnuGoToDate.Visible = false;
            // 
            // mnuSeparator3
            // 
            this.mnuSeparator3.Index = 8;
            this.mnuSeparator3.ItemData = 0;
            this.mnuSeparator3.Parent = null;
            this.mnuSeparator3.Text = "-";
            this.mnuSeparator3.Visible = false;
            // 
            // mnuProperties
            // 
            this.mnuProperties.Index = 9;
            this.mnuProperties.ItemData = 0;
            this.mnuProperties.Parent = null;
            this.mnuProperties.Text = "Properties";
            this.mnuProperties.Visible = false;
            this.mnuProperties.Click += new System.EventHandler(this.mnuProperties_Click);
            // 
            // monthCalendar1
            // 
            this.monthCalendar1.Anchor = System.Windows.Forms.AnchorStyles.None;
            this.monthCalendar1.AnnuallyBoldedDates = new System.DateTime[] {
        new System.DateTime(2003, 10, 8, 0, 0, 0, 0)};
            this.monthCalendar1.BoldedDates = new System.DateTime[] {
        new System.DateTime(2003, 10, 15, 0, 0, 0, 0)};
            this.monthCalendar1.CalendarDimensions = new System.Drawing.Size(4, 3);
            this.monthCalendar1.Location = new System.Drawing.Point(1, 15);
            this.monthCalendar1.Name = "monthCalendar1";
            this.monthCalendar1.ShowWeekNumbers = true;
            this.monthCalendar1.TabIndex = 11;
            this.monthCalendar1.Visible = false;
            this.monthCalendar1.DateSelected += new System.Windows.Forms.DateRangeEventHandler(this.monthCalendar1_DateSelected);
            this.monthCalendar1.Leave += new System.EventHandler(this.monthCalendar1_Leave);
            // 
            // toolBarButton1
            // 
            this.toolBarButton1.Name = "toolBarButton1";
            // 
            // splitMain
            // 
            this.splitMain.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitMain.FixedPanel = System.Windows.Forms.FixedPanel.Panel2;
            this.splitMain.Location = new System.Drawing.Point(0, 0);
            this.splitMain.Name = "splitMain";
            this.splitMain.Orientation = System.Windows.Forms.Orientation.Horizontal;
            // 
            // splitMain.Panel1
            // 
            this.splitMain.Panel1.Controls.Add(this.splitGridWorkingPane);
            // 
            // splitMain.Panel2
            // 
            this.splitMain.Panel2.Controls.Add(this.splitWaitingList);
            this.splitMain.Panel2Collapsed = true;
            this.splitMain.Size = new System.Drawing.Size(1031, 362);
            this.splitMain.SplitterDistance = 25;
            this.splitMain.TabIndex = 237;
            // 
            // splitGridWorkingPane
            // 
            this.splitGridWorkingPane.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitGridWorkingPane.FixedPanel = System.Windows.Forms.FixedPanel.Panel2;
            this.splitGridWorkingPane.Location = new System.Drawing.Point(0, 0);
            this.splitGridWorkingPane.Name = "splitGridWorkingPane";
            // 
            // splitGridWorkingPane.Panel1
            // 
            this.splitGridWorkingPane.Panel1.Controls.Add(this.opusAppGrid);
            // 
            // splitGridWorkingPane.Panel2
            // 
            this.splitGridWorkingPane.Panel2.Controls.Add(this.btnPublishToWeb);
            this.splitGridWorkingPane.Panel2.Controls.Add(this.chkScheduleBookings);
            this.splitGridWorkingPane.Panel2.Controls.Add(this.cmdProviderSetting);
            this.splitGridWorkingPane.Panel2.Controls.Add(this.lblWorkingHourInfo);
            this.splitGridWorkingPane.Panel2.Controls.Add(this.chkAcceptRecall);
            this.splitGridWorkingPane.Panel2.Controls.Add(this.grpSchemaBatch);
            this.splitGridWorkingPane.Panel2.Controls.Add(this.grpShowEmployee);
            this.splitGridWorkingPane.Panel2.Controls.Add(this.cmdDeleteWeek);
            this.splitGridWorkingPane.Panel2.Controls.Add(this.cmdRepeatWeek);
            this.splitGridWorkingPane.Size = new System.Drawing.Size(1031, 362);
            this.splitGridWorkingPane.SplitterDistance = 729;
            this.splitGridWorkingPane.TabIndex = 152;
            // 
            // opusAppGrid
            // 
            this.opusAppGrid.AccessibleRole = System.Windows.Forms.AccessibleRole.List;
            this.opusAppGrid.AllowDrag = true;
            this.opusAppGrid.AllowDrop = true;
            this.opusAppGrid.AllowResize = true;
            this.opusAppGrid.AllowTextEditor = true;
            this.opusAppGrid.BackColor = System.Drawing.Color.Transparent;
            this.opusAppGrid.Bookings.Filter = TimeSlots.BookingFilter.All;
            this.opusAppGrid.Bookings.FilterInUse = TimeSlots.BookingFilter.All;
            this.opusAppGrid.BusinessID = 0;
            this.opusAppGrid.ColumnBackgroundColour = OPUSColours.BGColour.Yellow;
            this.opusAppGrid.DisplayColumnFooter = true;
            this.opusAppGrid.Dock = System.Windows.Forms.DockStyle.Fill;
            this.opusAppGrid.EmployeeID = 0;
            this.opusAppGrid.FontBooking = new System.Drawing.Font("Arial", 8F);
            this.opusAppGrid.FontHeader = new System.Drawing.Font("Arial", 11.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.opusAppGrid.GreyAreas.Filter = TimeSlots.BookingFilter.All;
            this.opusAppGrid.GreyAreas.FilterInUse = TimeSlots.BookingFilter.All;
            this.opusAppGrid.GreyMark = false;
            this.opusAppGrid.IsScrollBarVisible = false;
            this.opusAppGrid.Location = new System.Drawing.Point(0, 0);
            this.opusAppGrid.MilliSecondsToStartDrag = 300;
            this.opusAppGrid.Name = "opusAppGrid";
            this.opusAppGrid.ObjUI = null;
            this.opusAppGrid.Padding = new System.Windows.Forms.Padding(2);
            this.opusAppGrid.PreBlocks.Filter = TimeSlots.BookingFilter.All;
            this.opusAppGrid.PreBlocks.FilterInUse = TimeSlots.BookingFilter.All;
            this.opusAppGrid.Privacy = false;
            this.opusAppGrid.SearchBooking = null;
            this.opusAppGrid.ShowPersonalAppBook = false;
            this.opusAppGrid.ShowPersonalBookingsInResources = false;
            this.opusAppGrid.Size = new System.Drawing.Size(729, 362);
            this.opusAppGrid.TabIndex = 151;
            this.opusAppGrid.TopRow = 50;
            this.opusAppGrid.WorkingHours.Filter = TimeSlots.BookingFilter.All;
            this.opusAppGrid.WorkingHours.FilterInUse = TimeSlots.BookingFilter.All;
            this.opusAppGrid.MouseUpInTimeArea += new System.Windows.Forms.MouseEventHandler(this.opusAppGrid_MouseUpInTimeArea);
            this.opusAppGrid.DoubleClickInColumnHeader += new OpusAppGrid.OpusAppMouseEvent(this.opusAppGrid_DoubleClickInColumnHeader);
            this.opusAppGrid.MouseDownInAppHeader += new System.Windows.Forms.MouseEventHandler(this.opusAppGrid_MouseDown);
            this.opusAppGrid.MouseUpInGridArea += new OpusAppGrid.OpusAppMouseEvent(this.opusAppGrid_MouseUpInGridArea);
            this.opusAppGrid.GridSelectionChanged += new OpusAppGrid.OpusAppGridSelectionChanged(this.opusAppGrid_GridSelectionChanged);
            this.opusAppGrid.DoubleClickInGridArea += new OpusAppGrid.OpusAppGridSelectionChanged(this.opusAppGrid_DoubleClickInGridArea);
            this.opusAppGrid.TimeSlotTextEditCompleted += new OpusAppGrid.RightMouseClickInTimeAreaEventHandler(this.opusAppGrid_BookingTextEditCompleted);
            this.opusAppGrid.TimeSlotDoubleClickVirtualTimeSlot += new OpusAppGrid.RightMouseClickInTimeAreaEventHandler(this.opusAppGrid_DoubleClickVirtualBooking);
            this.opusAppGrid.TimeSlotSelected += new OpusAppGrid.OpusAppMouseEvent(this.opusAppGrid_BookingSelected);
            this.opusAppGrid.TimeSlotBeforeDragDrop += new OpusAppGrid.OpusAppDrag(this.opusAppGrid_BeforeDragDrop);
            this.opusAppGrid.TimeSlotDragOver += new OpusAppGrid.OpusAppDrag(this.opusAppGrid_DragOver);
            this.opusAppGrid.TimeSlotDragCompleted += new OpusAppGrid.OpusAppDrop(this.opusAppGrid_DragCompleted);
            this.opusAppGrid.TimeSlotDragOverOutside += new OpusAppGrid.OpusAppDragFromOutside(this.opusAppGrid_DragOverOutside);
            this.opusAppGrid.TimeSlotDragOutsideCompleted += new OpusAppGrid.OpusAppDragFromOutside(this.opusAppGrid_DragFromOutsideCompleted);
            this.opusAppGrid.TimeSlotBeforeResize += new OpusAppGrid.OpusAppDrag(this.opusAppGrid_BeforeResizeBooking);
            this.opusAppGrid.TimeSlotResizing += new OpusAppGrid.OpusAppDrag(this.opusAppGrid_BookingResizing);
            this.opusAppGrid.NavigateOutsideOfCurrentSelection += new OpusAppGrid.OpusAppNavigate(this.opusAppGrid_NavigateOutsideOfCurrentSelection);
            this.opusAppGrid.DragDrop += new System.Windows.Forms.DragEventHandler(this.opusAppGrid_DragDrop);
            this.opusAppGrid.QueryContinueDrag += new System.Windows.Forms.QueryContinueDragEventHandler(this.opusAppGrid_QueryContinueDrag);
            this.opusAppGrid.MouseDown += new System.Windows.Forms.MouseEventHandler(this.opusAppGrid_MouseDown);
            // 
            // btnPublishToWeb
            // 
            this.btnPublishToWeb.DockingControl = null;
            this.btnPublishToWeb.Location = new System.Drawing.Point(182, 332);
            this.btnPublishToWeb.Name = "btnPublishToWeb";
            this.btnPublishToWeb.Size = new System.Drawing.Size(102, 23);
            this.btnPublishToWeb.TabIndex = 139;
            this.btnPublishToWeb.Text = "Publish to web";
            this.btnPublishToWeb.UseVisualStyleBackColor = true;
            this.btnPublishToWeb.Click += new System.EventHandler(this.btnPublishToWeb_Click);
            // 
            // chkScheduleBookings
            // 
            this.chkScheduleBookings.AutoSize = true;
            this.chkScheduleBookings.DockingControl = null;
            this.chkScheduleBookings.Location = new System.Drawing.Point(12, 253);
            this.chkScheduleBookings.Name = "chkScheduleBookings";
            this.chkScheduleBookings.Size = new System.Drawing.Size(200, 17);
            this.chkScheduleBookings.TabIndex = 138;
            this.chkScheduleBookings.Text = "Schemalägg bokningar och preblock";
            this.chkScheduleBookings.UseVisualStyleBackColor = true;
            this.chkScheduleBookings.Click += new System.EventHandler(this.chkScheduleBookings_Click);
            // 
            // cmdProviderSetting
            // 
            this.cmdProviderSetting.DockingControl = null;
            this.cmdProviderSetting.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdProviderSetting.Location = new System.Drawing.Point(12, 331);
            this.cmdProviderSetting.Name = "cmdProviderSetting";
            this.cmdProviderSetting.Size = new System.Drawing.Size(164, 24);
            this.cmdProviderSetting.TabIndex = 137;
            this.cmdProviderSetting.Text = "Provider settings";
            this.cmdProviderSetting.Click += new System.EventHandler(this.cmdProviderSetting_Click);
            // 
            // lblWorkingHourInfo
            // 
            this.lblWorkingHourInfo.BorderColor = System.Drawing.Color.Black;
            this.lblWorkingHourInfo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblWorkingHourInfo.BorderWidth = 1;
            this.lblWorkingHourInfo.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblWorkingHourInfo.Location = new System.Drawing.Point(12, 279);
            this.lblWorkingHourInfo.Name = "lblWorkingHourInfo";
            this.lblWorkingHourInfo.Size = new System.Drawing.Size(272, 49);
            this.lblWorkingHourInfo.TabIndex = 136;
            this.lblWorkingHourInfo.Text = "Active provider is scheduled until:";
            this.lblWorkingHourInfo.TextAlign = System.Drawing.ContentAlignment.TopCenter;
            // 
            // chkAcceptRecall
            // 
            this.chkAcceptRecall.DockingControl = null;
            this.chkAcceptRecall.Location = new System.Drawing.Point(21, 365);
            this.chkAcceptRecall.Name = "chkAcceptRecall";
            this.chkAcceptRecall.Size = new System.Drawing.Size(280, 40);
            this.chkAcceptRecall.TabIndex = 135;
            this.chkAcceptRecall.Text = "Accept recall on new workinghours";
            this.chkAcceptRecall.Click += new System.EventHandler(this.chkAcceptRecall_Click);
            // 
            // grpSchemaBatch
            // 
            this.grpSchemaBatch.Controls.Add(this.btnClearHistory);
            this.grpSchemaBatch.Controls.Add(this.lstSchemaBatch);
            this.grpSchemaBatch.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.grpSchemaBatch.ForeColor = System.Drawing.SystemColors.ControlText;
            this.grpSchemaBatch.Location = new System.Drawing.Point(5, 443);
            this.grpSchemaBatch.Name = "grpSchemaBatch";
            this.grpSchemaBatch.Size = new System.Drawing.Size(285, 204);
            this.grpSchemaBatch.TabIndex = 134;
            this.grpSchemaBatch.TabStop = false;
            this.grpSchemaBatch.Text = "Deleted weeks (replaced caused of repeated weeks)";
            // 
            // btnClearHistory
            // 
            this.btnClearHistory.DockingControl = null;
            this.btnClearHistory.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.btnClearHistory.Location = new System.Drawing.Point(62, 169);
            this.btnClearHistory.Name = "btnClearHistory";
            this.btnClearHistory.Size = new System.Drawing.Size(164, 24);
            this.btnClearHistory.TabIndex = 138;
            this.btnClearHistory.Text = "Empty deleted weeks";
            this.btnClearHistory.Click += new System.EventHandler(this.btnClearHistory_Click);
            // 
            // lstSchemaBatch
            // 
            this.lstSchemaBatch.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.lstSchemaBatch.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lstSchemaBatch.FormattingEnabled = true;
            this.lstSchemaBatch.Location = new System.Drawing.Point(7, 29);
            this.lstSchemaBatch.Name = "lstSchemaBatch";
            this.lstSchemaBatch.Size = new System.Drawing.Size(270, 134);
            this.lstSchemaBatch.TabIndex = 131;
            this.lstSchemaBatch.MouseDown += new System.Windows.Forms.MouseEventHandler(this.lstSchemaBatch_MouseDown_1);
            // 
            // grpShowEmployee
            // 
            this.grpShowEmployee.Controls.Add(this.chkViewAllMyWorkHours);
            this.grpShowEmployee.Controls.Add(this.chkViewProviders);
            this.grpShowEmployee.Controls.Add(this.chkLstEmployee);
            this.grpShowEmployee.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.grpShowEmployee.ForeColor = System.Drawing.SystemColors.ControlText;
            this.grpShowEmployee.Location = new System.Drawing.Point(5, 3);
            this.grpShowEmployee.Name = "grpShowEmployee";
            this.grpShowEmployee.Size = new System.Drawing.Size(285, 244);
            this.grpShowEmployee.TabIndex = 133;
            this.grpShowEmployee.TabStop = false;
            // 
            // chkViewAllMyWorkHours
            // 
            this.chkViewAllMyWorkHours.Checked = true;
            this.chkViewAllMyWorkHours.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkViewAllMyWorkHours.DockingControl = null;
            this.chkViewAllMyWorkHours.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.chkViewAllMyWorkHours.Location = new System.Drawing.Point(7, 7);
            this.chkViewAllMyWorkHours.Name = "chkViewAllMyWorkHours";
            this.chkViewAllMyWorkHours.Size = new System.Drawing.Size(280, 36);
            this.chkViewAllMyWorkHours.TabIndex = 137;
            this.chkViewAllMyWorkHours.Text = "View all my workinghours";
            this.chkViewAllMyWorkHours.CheckedChanged += new System.EventHandler(this.chkViewAllMyWorkHours_CheckedChanged);
            // 
            // chkViewProviders
            // 
            this.chkViewProviders.DockingControl = null;
            this.chkViewProviders.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.chkViewProviders.Location = new System.Drawing.Point(7, 38);
            this.chkViewProviders.Name = "chkViewProviders";
            this.chkViewProviders.Size = new System.Drawing.Size(280, 36);
            this.chkViewProviders.TabIndex = 136;
            this.chkViewProviders.Text = "View workinghours for selected providers connected to these resources";
            this.chkViewProviders.Click += new System.EventHandler(this.chkViewProviders_Click);
            // 
            // chkLstEmployee
            // 
            this.chkLstEmployee.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.chkLstEmployee.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.chkLstEmployee.Location = new System.Drawing.Point(7, 78);
            this.chkLstEmployee.MultiSelect = false;
            this.chkLstEmployee.Name = "chkLstEmployee";
            this.chkLstEmployee.OwnerDraw = true;
            this.chkLstEmployee.ShowItemToolTips = true;
            this.chkLstEmployee.Size = new System.Drawing.Size(272, 152);
            this.chkLstEmployee.TabIndex = 1;
            this.chkLstEmployee.TileSize = new System.Drawing.Size(103, 17);
            this.chkLstEmployee.UseCompatibleStateImageBehavior = false;
            this.chkLstEmployee.View = System.Windows.Forms.View.List;
            this.chkLstEmployee.DrawItem += new System.Windows.Forms.DrawListViewItemEventHandler(this.chkLstEmployee_DrawItem);
            this.chkLstEmployee.SelectedIndexChanged += new System.EventHandler(this.chkLstEmployee_SelectedIndexChanged);
            // 
            // cmdDeleteWeek
            // 
            this.cmdDeleteWeek.DockingControl = null;
            this.cmdDeleteWeek.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdDeleteWeek.Location = new System.Drawing.Point(141, 409);
            this.cmdDeleteWeek.Name = "cmdDeleteWeek";
            this.cmdDeleteWeek.Size = new System.Drawing.Size(99, 24);
            this.cmdDeleteWeek.TabIndex = 130;
            this.cmdDeleteWeek.Text = "Delete week";
            this.cmdDeleteWeek.Click += new System.EventHandler(this.cmdDeleteWeek_Click);
            // 
            // cmdRepeatWeek
            // 
            this.cmdRepeatWeek.DockingControl = null;
            this.cmdRepeatWeek.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdRepeatWeek.Location = new System.Drawing.Point(21, 409);
            this.cmdRepeatWeek.Name = "cmdRepeatWeek";
            this.cmdRepeatWeek.Size = new System.Drawing.Size(104, 24);
            this.cmdRepeatWeek.TabIndex = 129;
            this.cmdRepeatWeek.Text = "Repeat week";
            this.cmdRepeatWeek.Click += new System.EventHandler(this.cmdRepeatWeek_Click);
            // 
            // splitWaitingList
            // 
            this.splitWaitingList.Dock = System.Windows.Forms.DockStyle.Fill;
            this.splitWaitingList.FixedPanel = System.Windows.Forms.FixedPanel.Panel1;
            this.splitWaitingList.Location = new System.Drawing.Point(0, 0);
            this.splitWaitingList.Name = "splitWaitingList";
            // 
            // splitWaitingList.Panel1
            // 
            this.splitWaitingList.Panel1.Controls.Add(this.lblPatientInfoCaption);
            this.splitWaitingList.Panel1.Controls.Add(this.lblPatientInfo);
            this.splitWaitingList.Panel1.Margin = new System.Windows.Forms.Padding(3);
            // 
            // splitWaitingList.Panel2
            // 
            this.splitWaitingList.Panel2.Controls.Add(this.gridWaitingList);
            this.splitWaitingList.Panel2.Margin = new System.Windows.Forms.Padding(3);
            this.splitWaitingList.Size = new System.Drawing.Size(150, 46);
            this.splitWaitingList.SplitterDistance = 121;
            this.splitWaitingList.TabIndex = 239;
            // 
            // lblPatientInfoCaption
            // 
            this.lblPatientInfoCaption.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblPatientInfoCaption.Location = new System.Drawing.Point(0, 0);
            this.lblPatientInfoCaption.Margin = new System.Windows.Forms.Padding(3);
            this.lblPatientInfoCaption.Name = "lblPatientInfoCaption";
            this.lblPatientInfoCaption.Size = new System.Drawing.Size(200, 15);
            this.lblPatientInfoCaption.TabIndex = 240;
            this.lblPatientInfoCaption.Text = "Patient";
            // 
            // lblPatientInfo
            // 
            this.lblPatientInfo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblPatientInfo.Location = new System.Drawing.Point(0, 15);
            this.lblPatientInfo.Margin = new System.Windows.Forms.Padding(3);
            this.lblPatientInfo.Name = "lblPatientInfo";
            this.lblPatientInfo.Size = new System.Drawing.Size(200, 143);
            this.lblPatientInfo.TabIndex = 239;
            // 
            // gridWaitingList
            // 
            this.gridWaitingList.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.Disabled;
            this.gridWaitingList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
            appearance1.BackColor = System.Drawing.Color.Transparent;
            this.gridWaitingList.DisplayLayout.Appearance = appearance1;
            this.gridWaitingList.Dock = System.Windows.Forms.DockStyle.Fill;
            this.gridWaitingList.Location = new System.Drawing.Point(0, 0);
            this.gridWaitingList.Name = "gridWaitingList";
            this.gridWaitingList.Size = new System.Drawing.Size(25, 46);
            this.gridWaitingList.TabIndex = 238;
            this.gridWaitingList.UseFlatMode = Infragistics.Win.DefaultableBoolean.True;
            this.gridWaitingList.InitializeLayout += new Infragistics.Win.UltraWinGrid.InitializeLayoutEventHandler(this.gridWaitingList_InitializeLayout);
            this.gridWaitingList.InitializeRow += new Infragistics.Win.UltraWinGrid.InitializeRowEventHandler(this.gridWaitingList_InitializeRow);
            this.gridWaitingList.MouseDown += new System.Windows.Forms.MouseEventHandler(this.gridWaitingList_MouseDown);
            // 
            // cmnuWaitingList
            // 
            this.cmnuWaitingList.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuRegisterBooking});
            // 
            // mnuRegisterBooking
            // 
            this.mnuRegisterBooking.Index = 0;
            this.mnuRegisterBooking.ItemData = 0;
            this.mnuRegisterBooking.Parent = null;
            this.mnuRegisterBooking.Text = "Register booking";
            this.mnuRegisterBooking.Click += new System.EventHandler(this.mnuRegisterBooking_Click);
            this.mnuRegisterBooking.Popup += new System.EventHandler(this.mnuRegisterBooking_Popup);
            // 
            // toolStripContainer1
            // 
            this.toolStripContainer1.BottomToolStripPanel.BackColor = System.Drawing.SystemColors.Control;
            this.toolStripContainer1.BottomToolStripPanel.Controls.Add(this.toolStripDays);
            this.toolStripContainer1.ContentPanel.AutoScroll = true;
            this.toolStripContainer1.ContentPanel.BackColor = System.Drawing.Color.Transparent;
            this.toolStripContainer1.ContentPanel.Controls.Add(this.splitMain);
            this.toolStripContainer1.ContentPanel.Controls.Add(this.monthCalendar1);
            this.toolStripContainer1.ContentPanel.Size = new System.Drawing.Size(1031, 362);
            this.toolStripContainer1.Dock = System.Windows.Forms.DockStyle.Fill;
            this.toolStripContainer1.Location = new System.Drawing.Point(0, 0);
            this.toolStripContainer1.Name = "toolStripContainer1";
            this.toolStripContainer1.Size = new System.Drawing.Size(1031, 416);
            this.toolStripContainer1.TabIndex = 238;
            this.toolStripContainer1.Text = "toolStripContainer1";
            // 
            // toolStripDays
            // 
            this.toolStripDays.Dock = System.Windows.Forms.DockStyle.None;
            this.toolStripDays.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden;
            this.toolStripDays.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripButtonSetting,
            this.toolStripButtonCalendar,
            this.toolStripButtonSchema,
            this.toolStripSeparator2,
            this.toolStripButtonWeek,
            this.toolStripSeparator1,
            this.toolStripButton1day,
            this.toolStripButton2day,
            this.toolStripButton3day,
            this.toolStripButton4day,
            this.toolStripButton5day,
            this.toolStripButton6day,
            this.toolStripButton7day,
            this.toolStripButton8day,
            this.toolStripButton9day,
            this.toolStripButton10day,
            this.toolStripButton20day,
            this.toolStripButton30day,
            this.toolStripButtonSwitchPlanner,
            this.toolStripComboPlanner,
            this.toolStripButtonPlanner,
            this.toolStripButtonPrevMonth,
            this.toolStripButtonPrevWeek,
            this.toolStripButtonPrevDay,
            this.toolStripButtonPrevView,
            this.toolStripButtonToday,
            this.toolStripButtonNextView,
            this.toolStripButtonNextDay,
            this.toolStripButtonNextWeek,
            this.toolStripButtonNextMonth,
            this.toolStripButtonNext6Months,
            this.toolStripButtonNext12Months,
            this.toolStripSeparator3,
            this.toolStripButtonSearch,
            this.toolStripButtonHideBookings,
            this.toolStripButtonPrivacy,
            this.toolStripButtonPersonal,
            this.toolStripButtonClock,
            this.toolStripSeparator4,
            this.toolStripDropDownButtonColour,
            this.toolStripSeparator5,
            this.toolStripButtonWaitingList,
            this.toolStripButtonCancelMovement,
            this.toolStripDropDownButtonPrint});
            this.toolStripDays.Location = new System.Drawing.Point(3, 0);
            this.toolStripDays.Name = "toolStripDays";
            this.toolStripDays.Size = new System.Drawing.Size(1028, 29);
            this.toolStripDays.TabIndex = 0;
            this.toolStripDays.ItemClicked += new System.Windows.Forms.ToolStripItemClickedEventHandler(this.toolStrip_ItemClicked);
            // 
            // toolStripButtonSetting
            // 
            this.toolStripButtonSetting.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButtonSetting.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonSetting.Image")));
            this.toolStripButtonSetting.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.toolStripButtonSetting.ImageTransparentColor = System.Drawing.Color.White;
            this.toolStripButtonSetting.Name = "toolStripButtonSetting";
            this.toolStripButtonSetting.Size = new System.Drawing.Size(23, 26);
            this.toolStripButtonSetting.Text = "Settings";
            // 
            // toolStripButtonCalendar
            // 
            this.toolStripButtonCalendar.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButtonCalendar.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonCalendar.Image")));
            this.toolStripButtonCalendar.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonCalendar.Name = "toolStripButtonCalendar";
            this.toolStripButtonCalendar.Size = new System.Drawing.Size(23, 26);
            this.toolStripButtonCalendar.Text = "Calendar";
            // 
            // toolStripButtonSchema
            // 
            this.toolStripButtonSchema.CheckOnClick = true;
            this.toolStripButtonSchema.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButtonSchema.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonSchema.Image")));
            this.toolStripButtonSchema.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonSchema.Name = "toolStripButtonSchema";
            this.toolStripButtonSchema.Size = new System.Drawing.Size(23, 26);
            this.toolStripButtonSchema.Text = "toolStripButton1";
            // 
            // toolStripSeparator2
            // 
            this.toolStripSeparator2.Name = "toolStripSeparator2";
            this.toolStripSeparator2.Size = new System.Drawing.Size(6, 29);
            // 
            // toolStripButtonWeek
            // 
            this.toolStripButtonWeek.CheckOnClick = true;
            this.toolStripButtonWeek.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonWeek.Image")));
            this.toolStripButtonWeek.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonWeek.Name = "toolStripButtonWeek";
            this.toolStripButtonWeek.Size = new System.Drawing.Size(56, 26);
            this.toolStripButtonWeek.Tag = "toolStripButtonWeek";
            this.toolStripButtonWeek.Text = "Week";
            this.toolStripButtonWeek.Click += new System.EventHandler(this.toolStripButtonWeek_Click);
            // 
            // toolStripSeparator1
            // 
            this.toolStripSeparator1.Name = "toolStripSeparator1";
            this.toolStripSeparator1.Size = new System.Drawing.Size(6, 29);
            // 
            // toolStripButton1day
            // 
            this.toolStripButton1day.CheckOnClick = true;
            this.toolStripButton1day.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButton1day.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton1day.Image")));
            this.toolStripButton1day.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton1day.Name = "toolStripButton1day";
            this.toolStripButton1day.Size = new System.Drawing.Size(23, 26);
            this.toolStripButton1day.Tag = "1";
            this.toolStripButton1day.Text = "1 day view";
            this.toolStripButton1day.Click += new System.EventHandler(this.toolStripButton1day_Click);
            // 
            // toolStripButton2day
            // 
            this.toolStripButton2day.CheckOnClick = true;
            this.toolStripButton2day.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButton2day.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton2day.Image")));
            this.toolStripButton2day.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton2day.Name = "toolStripButton2day";
            this.toolStripButton2day.Size = new System.Drawing.Size(23, 26);
            this.toolStripButton2day.Tag = "2";
            this.toolStripButton2day.Text = "2 day view";
            this.toolStripButton2day.Click += new System.EventHandler(this.toolStripButton2day_Click);
            // 
            // toolStripButton3day
            // 
            this.toolStripButton3day.CheckOnClick = true;
            this.toolStripButton3day.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButton3day.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton3day.Image")));
            this.toolStripButton3day.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton3day.Name = "toolStripButton3day";
            this.toolStripButton3day.Size = new System.Drawing.Size(23, 26);
            this.toolStripButton3day.Tag = "3";
            this.toolStripButton3day.Text = "3 day view";
            this.toolStripButton3day.Click += new System.EventHandler(this.toolStripButton3day_Click);
            // 
            // toolStripButton4day
            // 
            this.toolStripButton4day.CheckOnClick = true;
            this.toolStripButton4day.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButton4day.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton4day.Image")));
            this.toolStripButton4day.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton4day.Name = "toolStripButton4day";
            this.toolStripButton4day.Size = new System.Drawing.Size(23, 26);
            this.toolStripButton4day.Tag = "4";
            this.toolStripButton4day.Text = "4 day view";
            this.toolStripButton4day.Click += new System.EventHandler(this.toolStripButton4day_Click);
            // 
            // toolStripButton5day
            // 
            this.toolStripButton5day.CheckOnClick = true;
            this.toolStripButton5day.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButton5day.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton5day.Image")));
            this.toolStripButton5day.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton5day.Name = "toolStripButton5day";
            this.toolStripButton5day.Size = new System.Drawing.Size(23, 26);
            this.toolStripButton5day.Tag = "5";
            this.toolStripButton5day.Text = "5 day view";
            this.toolStripButton5day.Click += new System.EventHandler(this.toolStripButton5day_Click);
            // 
            // toolStripButton6day
            // 
            this.toolStripButton6day.CheckOnClick = true;
            this.toolStripButton6day.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButton6day.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton6day.Image")));
            this.toolStripButton6day.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton6day.Name = "toolStripButton6day";
            this.toolStripButton6day.Size = new System.Drawing.Size(23, 26);
            this.toolStripButton6day.Tag = "6";
            this.toolStripButton6day.Text = "6 day view";
            this.toolStripButton6day.Click += new System.EventHandler(this.toolStripButton6day_Click);
            // 
            // toolStripButton7day
            // 
            this.toolStripButton7day.CheckOnClick = true;
            this.toolStripButton7day.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButton7day.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton7day.Image")));
            this.toolStripButton7day.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton7day.Name = "toolStripButton7day";
            this.toolStripButton7day.Size = new System.Drawing.Size(23, 26);
            this.toolStripButton7day.Tag = "7";
            this.toolStripButton7day.Text = "7 day view";
            this.toolStripButton7day.Click += new System.EventHandler(this.toolStripButton7day_Click);
            // 
            // toolStripButton8day
            // 
            this.toolStripButton8day.CheckOnClick = true;
            this.toolStripButton8day.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButton8day.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton8day.Image")));
            this.toolStripButton8day.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton8day.Name = "toolStripButton8day";
            this.toolStripButton8day.Size = new System.Drawing.Size(23, 26);
            this.toolStripButton8day.Tag = "8";
            this.toolStripButton8day.Text = "8 day view";
            this.toolStripButton8day.Click += new System.EventHandler(this.toolStripButton8day_Click);
            // 
            // toolStripButton9day
            // 
            this.toolStripButton9day.CheckOnClick = true;
            this.toolStripButton9day.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButton9day.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton9day.Image")));
            this.toolStripButton9day.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton9day.Name = "toolStripButton9day";
            this.toolStripButton9day.Size = new System.Drawing.Size(23, 26);
            this.toolStripButton9day.Tag = "9";
            this.toolStripButton9day.Text = "9 day view";
            this.toolStripButton9day.Click += new System.EventHandler(this.toolStripButton9day_Click);
            // 
            // toolStripButton10day
            // 
            this.toolStripButton10day.CheckOnClick = true;
            this.toolStripButton10day.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButton10day.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton10day.Image")));
            this.toolStripButton10day.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton10day.Name = "toolStripButton10day";
            this.toolStripButton10day.Size = new System.Drawing.Size(23, 26);
            this.toolStripButton10day.Tag = "10";
            this.toolStripButton10day.Text = "10 day view";
            this.toolStripButton10day.Click += new System.EventHandler(this.toolStripButton10day_Click);
            // 
            // toolStripButton20day
            // 
            this.toolStripButton20day.CheckOnClick = true;
            this.toolStripButton20day.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButton20day.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton20day.Image")));
            this.toolStripButton20day.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton20day.Name = "toolStripButton20day";
            this.toolStripButton20day.Size = new System.Drawing.Size(23, 26);
            this.toolStripButton20day.Tag = "20";
            this.toolStripButton20day.Text = "20 day view";
            this.toolStripButton20day.Click += new System.EventHandler(this.toolStripButton20day_Click);
            // 
            // toolStripButton30day
            // 
            this.toolStripButton30day.CheckOnClick = true;
            this.toolStripButton30day.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButton30day.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButton30day.Image")));
            this.toolStripButton30day.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButton30day.Name = "toolStripButton30day";
            this.toolStripButton30day.Size = new System.Drawing.Size(23, 26);
            this.toolStripButton30day.Tag = "30";
            this.toolStripButton30day.Text = "30 day";
            this.toolStripButton30day.Click += new System.EventHandler(this.toolStripButton30day_Click);
            // 
            // toolStripButtonSwitchPlanner
            // 
            this.toolStripButtonSwitchPlanner.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButtonSwitchPlanner.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonSwitchPlanner.Image")));
            this.toolStripButtonSwitchPlanner.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonSwitchPlanner.Name = "toolStripButtonSwitchPlanner";
            this.toolStripButtonSwitchPlanner.Size = new System.Drawing.Size(23, 26);
            this.toolStripButtonSwitchPlanner.Text = "toolStripButton4";
            this.toolStripButtonSwitchPlanner.Click += new System.EventHandler(this.cmdSwitchPlanner_Click);
            // 
            // toolStripComboPlanner
            // 
            this.toolStripComboPlanner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.toolStripComboPlanner.Name = "toolStripComboPlanner";
            this.toolStripComboPlanner.Size = new System.Drawing.Size(121, 29);
            this.toolStripComboPlanner.SelectedIndexChanged += new System.EventHandler(this.cboPlanner_SelectedIndexChanged);
            // 
            // toolStripButtonPlanner
            // 
            this.toolStripButtonPlanner.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButtonPlanner.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonPlanner.Image")));
            this.toolStripButtonPlanner.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonPlanner.Name = "toolStripButtonPlanner";
            this.toolStripButtonPlanner.Size = new System.Drawing.Size(23, 26);
            this.toolStripButtonPlanner.Click += new System.EventHandler(this.cmdPlanner_Click);
            // 
            // toolStripButtonPrevMonth
            // 
            this.toolStripButtonPrevMonth.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButtonPrevMonth.Image = global::OPUS.UI.Scheduler.Properties.Resources.TB_Skip_Month;
            this.toolStripButtonPrevMonth.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonPrevMonth.Name = "toolStripButtonPrevMonth";
            this.toolStripButtonPrevMonth.Size = new System.Drawing.Size(23, 26);
            this.toolStripButtonPrevMonth.Text = "toolStripButton3";
            // 
            // toolStripButtonPrevWeek
            // 
            this.toolStripButtonPrevWeek.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButtonPrevWeek.Image = global::OPUS.UI.Scheduler.Properties.Resources.TB_Skip_Week;
            this.toolStripButtonPrevWeek.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonPrevWeek.Name = "toolStripButtonPrevWeek";
            this.toolStripButtonPrevWeek.Size = new System.Drawing.Size(23, 26);
            this.toolStripButtonPrevWeek.Text = "toolStripButton4";
            // 
            // toolStripButtonPrevDay
            // 
            this.toolStripButtonPrevDay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButtonPrevDay.Image = global::OPUS.UI.Scheduler.Properties.Resources.TB_Skip_Day_Bwd;
            this.toolStripButtonPrevDay.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonPrevDay.Name = "toolStripButtonPrevDay";
            this.toolStripButtonPrevDay.Size = new System.Drawing.Size(23, 26);
            this.toolStripButtonPrevDay.Text = "toolStripButton6";
            // 
            // toolStripButtonPrevView
            // 
            this.toolStripButtonPrevView.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButtonPrevView.Image = global::OPUS.UI.Scheduler.Properties.Resources.TB_Skip_Bwd;
            this.toolStripButtonPrevView.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonPrevView.Name = "toolStripButtonPrevView";
            this.toolStripButtonPrevView.Size = new System.Drawing.Size(23, 26);
            this.toolStripButtonPrevView.Text = "toolStripButton5";
            // 
            // toolStripButtonToday
            // 
            this.toolStripButtonToday.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButtonToday.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonToday.Image")));
            this.toolStripButtonToday.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.toolStripButtonToday.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonToday.Name = "toolStripButtonToday";
            this.toolStripButtonToday.Size = new System.Drawing.Size(36, 26);
            this.toolStripButtonToday.Text = "toolStripButton7";
            // 
            // toolStripButtonNextView
            // 
            this.toolStripButtonNextView.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButtonNextView.Image = global::OPUS.UI.Scheduler.Properties.Resources.TB_Skip_Fwd;
            this.toolStripButtonNextView.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonNextView.Name = "toolStripButtonNextView";
            this.toolStripButtonNextView.Size = new System.Drawing.Size(23, 26);
            this.toolStripButtonNextView.Text = "toolStripButton9";
            // 
            // toolStripButtonNextDay
            // 
            this.toolStripButtonNextDay.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButtonNextDay.Image = global::OPUS.UI.Scheduler.Properties.Resources.TB_Skip_Day_Fwd;
            this.toolStripButtonNextDay.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonNextDay.Name = "toolStripButtonNextDay";
            this.toolStripButtonNextDay.Size = new System.Drawing.Size(23, 26);
            this.toolStripButtonNextDay.Text = "toolStripButton8";
            // 
            // toolStripButtonNextWeek
            // 
            this.toolStripButtonNextWeek.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButtonNextWeek.Image = global::OPUS.UI.Scheduler.Properties.Resources.TB_Skip_Week;
            this.toolStripButtonNextWeek.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonNextWeek.Name = "toolStripButtonNextWeek";
            this.toolStripButtonNextWeek.Size = new System.Drawing.Size(23, 26);
            this.toolStripButtonNextWeek.Text = "toolStripButton10";
            // 
            // toolStripButtonNextMonth
            // 
            this.toolStripButtonNextMonth.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButtonNextMonth.Image = global::OPUS.UI.Scheduler.Properties.Resources.TB_Skip_Month;
            this.toolStripButtonNextMonth.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonNextMonth.Name = "toolStripButtonNextMonth";
            this.toolStripButtonNextMonth.Size = new System.Drawing.Size(23, 26);
            this.toolStripButtonNextMonth.Text = "toolStripButton11";
            // 
            // toolStripButtonNext6Months
            // 
            this.toolStripButtonNext6Months.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButtonNext6Months.Image = global::OPUS.UI.Scheduler.Properties.Resources.TB_Skip_6Month;
            this.toolStripButtonNext6Months.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.toolStripButtonNext6Months.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonNext6Months.Name = "toolStripButtonNext6Months";
            this.toolStripButtonNext6Months.Size = new System.Drawing.Size(36, 26);
            this.toolStripButtonNext6Months.Text = "toolStripButton1";
            // 
            // toolStripButtonNext12Months
            // 
            this.toolStripButtonNext12Months.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButtonNext12Months.Image = global::OPUS.UI.Scheduler.Properties.Resources.TB_Skip_12Month;
            this.toolStripButtonNext12Months.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.toolStripButtonNext12Months.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonNext12Months.Name = "toolStripButtonNext12Months";
            this.toolStripButtonNext12Months.Size = new System.Drawing.Size(36, 26);
            this.toolStripButtonNext12Months.Text = "toolStripButton2";
            // 
            // toolStripSeparator3
            // 
            this.toolStripSeparator3.Name = "toolStripSeparator3";
            this.toolStripSeparator3.Size = new System.Drawing.Size(6, 29);
            // 
            // toolStripButtonSearch
            // 
            this.toolStripButtonSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButtonSearch.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonSearch.Image")));
            this.toolStripButtonSearch.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonSearch.Name = "toolStripButtonSearch";
            this.toolStripButtonSearch.Size = new System.Drawing.Size(23, 26);
            this.toolStripButtonSearch.Text = "Search";
            // 
            // toolStripButtonHideBookings
            // 
            this.toolStripButtonHideBookings.CheckOnClick = true;
            this.toolStripButtonHideBookings.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButtonHideBookings.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonHideBookings.Image")));
            this.toolStripButtonHideBookings.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonHideBookings.Name = "toolStripButtonHideBookings";
            this.toolStripButtonHideBookings.Size = new System.Drawing.Size(23, 26);
            this.toolStripButtonHideBookings.Text = "toolStripButton1";
            // 
            // toolStripButtonPrivacy
            // 
            this.toolStripButtonPrivacy.CheckOnClick = true;
            this.toolStripButtonPrivacy.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButtonPrivacy.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonPrivacy.Image")));
            this.toolStripButtonPrivacy.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonPrivacy.Name = "toolStripButtonPrivacy";
            this.toolStripButtonPrivacy.Size = new System.Drawing.Size(23, 26);
            this.toolStripButtonPrivacy.Text = "toolStripButtonPrivacy";
            // 
            // toolStripButtonPersonal
            // 
            this.toolStripButtonPersonal.CheckOnClick = true;
            this.toolStripButtonPersonal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButtonPersonal.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonPersonal.Image")));
            this.toolStripButtonPersonal.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonPersonal.Name = "toolStripButtonPersonal";
            this.toolStripButtonPersonal.Size = new System.Drawing.Size(23, 26);
            this.toolStripButtonPersonal.Text = "toolStripButton2";
            // 
            // toolStripButtonClock
            // 
            this.toolStripButtonClock.CheckOnClick = true;
            this.toolStripButtonClock.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButtonClock.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonClock.Image")));
            this.toolStripButtonClock.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonClock.Name = "toolStripButtonClock";
            this.toolStripButtonClock.Size = new System.Drawing.Size(23, 26);
            this.toolStripButtonClock.Text = "toolStripButton3";
            // 
            // toolStripSeparator4
            // 
            this.toolStripSeparator4.Name = "toolStripSeparator4";
            this.toolStripSeparator4.Size = new System.Drawing.Size(6, 29);
            // 
            // toolStripDropDownButtonColour
            // 
            this.toolStripDropDownButtonColour.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripDropDownButtonColour.DropDownItems.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.mnuColourDefault,
            this.mnuColourEmployee,
            this.mnuColourPride,
            this.mnuColourPatient,
            this.mnuColourMoney,
            this.toolStripSeparator6,
            this.mnuColourDisplayPridebar});
            this.toolStripDropDownButtonColour.Image = ((System.Drawing.Image)(resources.GetObject("toolStripDropDownButtonColour.Image")));
            this.toolStripDropDownButtonColour.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripDropDownButtonColour.Name = "toolStripDropDownButtonColour";
            this.toolStripDropDownButtonColour.Size = new System.Drawing.Size(29, 20);
            this.toolStripDropDownButtonColour.ToolTipText = "Changes the colour of the bookings";
            // 
            // mnuColourDefault
            // 
            this.mnuColourDefault.Name = "mnuColourDefault";
            this.mnuColourDefault.Size = new System.Drawing.Size(159, 22);
            this.mnuColourDefault.Text = "Default";
            this.mnuColourDefault.Click += new System.EventHandler(this.cmnuColour_Click);
            // 
            // mnuColourEmployee
            // 
            this.mnuColourEmployee.Name = "mnuColourEmployee";
            this.mnuColourEmployee.Size = new System.Drawing.Size(159, 22);
            this.mnuColourEmployee.Text = "Provider";
            this.mnuColourEmployee.Click += new System.EventHandler(this.cmnuColour_Click);
            // 
            // mnuColourPride
            // 
            this.mnuColourPride.Name = "mnuColourPride";
            this.mnuColourPride.Size = new System.Drawing.Size(159, 22);
            this.mnuColourPride.Text = "Pride";
            this.mnuColourPride.Click += new System.EventHandler(this.cmnuColour_Click);
            // 
            // mnuColourPatient
            // 
            this.mnuColourPatient.Name = "mnuColourPatient";
            this.mnuColourPatient.Size = new System.Drawing.Size(159, 22);
            this.mnuColourPatient.Text = "Patient";
            this.mnuColourPatient.Click += new System.EventHandler(this.cmnuColour_Click);
            // 
            // mnuColourMoney
            // 
            this.mnuColourMoney.Name = "mnuColourMoney";
            this.mnuColourMoney.Size = new System.Drawing.Size(159, 22);
            this.mnuColourMoney.Click += new System.EventHandler(this.cmnuColour_Click);
            // 
            // toolStripSeparator6
            // 
            this.toolStripSeparator6.Name = "toolStripSeparator6";
            this.toolStripSeparator6.Size = new System.Drawing.Size(156, 6);
            // 
            // mnuColourDisplayPridebar
            // 
            this.mnuColourDisplayPridebar.Name = "mnuColourDisplayPridebar";
            this.mnuColourDisplayPridebar.Size = new System.Drawing.Size(159, 22);
            this.mnuColourDisplayPridebar.Text = "Display pridebar";
            this.mnuColourDisplayPridebar.Click += new System.EventHandler(this.cmnuColour_Click);
            // 
            // toolStripSeparator5
            // 
            this.toolStripSeparator5.Name = "toolStripSeparator5";
            this.toolStripSeparator5.Size = new System.Drawing.Size(6, 25);
            // 
            // toolStripButtonWaitingList
            // 
            this.toolStripButtonWaitingList.CheckOnClick = true;
            this.toolStripButtonWaitingList.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripButtonWaitingList.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonWaitingList.Image")));
            this.toolStripButtonWaitingList.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonWaitingList.Name = "toolStripButtonWaitingList";
            this.toolStripButtonWaitingList.Size = new System.Drawing.Size(23, 20);
            this.toolStripButtonWaitingList.Text = "WaitingList";
            this.toolStripButtonWaitingList.ToolTipText = "Display/hide waitinglist for active patient";
            // 
            // toolStripButtonCancelMovement
            // 
            this.toolStripButtonCancelMovement.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text;
            this.toolStripButtonCancelMovement.Image = ((System.Drawing.Image)(resources.GetObject("toolStripButtonCancelMovement.Image")));
            this.toolStripButtonCancelMovement.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripButtonCancelMovement.Name = "toolStripButtonCancelMovement";
            this.toolStripButtonCancelMovement.Size = new System.Drawing.Size(80, 19);
            this.toolStripButtonCancelMovement.Text = "Cancel Move";
            this.toolStripButtonCancelMovement.ToolTipText = "Cancel movement";
            this.toolStripButtonCancelMovement.Visible = false;
            // 
            // toolStripDropDownButtonPrint
            // 
            this.toolStripDropDownButtonPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image;
            this.toolStripDropDownButtonPrint.DropDown = this.cmnuPrint;
            this.toolStripDropDownButtonPrint.Image = ((System.Drawing.Image)(resources.GetObject("toolStripDropDownButtonPrint.Image")));
            this.toolStripDropDownButtonPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None;
            this.toolStripDropDownButtonPrint.ImageTransparentColor = System.Drawing.Color.Magenta;
            this.toolStripDropDownButtonPrint.Name = "toolStripDropDownButtonPrint";
            this.toolStripDropDownButtonPrint.ShowDropDownArrow = false;
            this.toolStripDropDownButtonPrint.Size = new System.Drawing.Size(20, 20);
            this.toolStripDropDownButtonPrint.Text = "Print";
            // 
            // cmnuPrint
            // 
            this.cmnuPrint.Items.AddRange(new System.Windows.Forms.ToolStripItem[] {
            this.toolStripMenuItemPrintSelectedDay,
            this.toolStripMenuItemPrintView,
            this.toolStripMenuItemPrintFromTo});
            this.cmnuPrint.Name = "cmnuPrint";
            this.cmnuPrint.OwnerItem = this.toolStripDropDownButtonPrint;
            this.cmnuPrint.ShowImageMargin = false;
            this.cmnuPrint.Size = new System.Drawing.Size(143, 70);
            // 
            // toolStripMenuItemPrintSelectedDay
            // 
            this.toolStripMenuItemPrintSelectedDay.Name = "toolStripMenuItemPrintSelectedDay";
            this.toolStripMenuItemPrintSelectedDay.Size = new System.Drawing.Size(142, 22);
            this.toolStripMenuItemPrintSelectedDay.Text = "Print selected day";
            this.toolStripMenuItemPrintSelectedDay.Click += new System.EventHandler(this.toolStripMenuItemPrint);
            // 
            // toolStripMenuItemPrintView
            // 
            this.toolStripMenuItemPrintView.Name = "toolStripMenuItemPrintView";
            this.toolStripMenuItemPrintView.Size = new System.Drawing.Size(142, 22);
            this.toolStripMenuItemPrintView.Text = "Print view";
            this.toolStripMenuItemPrintView.Click += new System.EventHandler(this.toolStripMenuItemPrint);
            // 
            // toolStripMenuItemPrintFromTo
            // 
            this.toolStripMenuItemPrintFromTo.Name = "toolStripMenuItemPrintFromTo";
            this.toolStripMenuItemPrintFromTo.Size = new System.Drawing.Size(142, 22);
            this.toolStripMenuItemPrintFromTo.Text = "Print from - to";
            this.toolStripMenuItemPrintFromTo.Click += new System.EventHandler(this.toolStripMenuItemPrint);
            // 
            // cmnuWorkingHour
            // 
            this.cmnuWorkingHour.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuDeleteWorkingHour,
            this.mnuWorkingHourAcceptRecall,
            this.mnuRepeatNotWeekend,
            this.mnuRepeat,
            this.opusMenuItem12,
            this.mnuMoveWorkingHour,
            this.mnuMoveDayWorkingHour});
            // 
            // mnuDeleteWorkingHour
            // 
            this.mnuDeleteWorkingHour.Index = 0;
            this.mnuDeleteWorkingHour.ItemData = 0;
            this.mnuDeleteWorkingHour.Parent = null;
            this.mnuDeleteWorkingHour.Text = "Delete";
            this.mnuDeleteWorkingHour.Click += new System.EventHandler(this.mnuDeleteWorkingHour_Click);
            // 
            // mnuWorkingHourAcceptRecall
            // 
            this.mnuWorkingHourAcceptRecall.Index = 1;
            this.mnuWorkingHourAcceptRecall.Text = "Accept recall";
            this.mnuWorkingHourAcceptRecall.Click += new System.EventHandler(this.mnuWorkingHourAcceptRecall_Click);
            // 
            // mnuRepeatNotWeekend
            // 
            this.mnuRepeatNotWeekend.Index = 2;
            this.mnuRepeatNotWeekend.Text = "Repeat the rest of the week (exclude Saturday, Sunday)";
            this.mnuRepeatNotWeekend.Click += new System.EventHandler(this.mnuRepeatNotWeekend_Click);
            // 
            // mnuRepeat
            // 
            this.mnuRepeat.Index = 3;
            this.mnuRepeat.Text = "Repeat the rest of the week";
            this.mnuRepeat.Click += new System.EventHandler(this.mnuRepeat_Click);
            // 
            // opusMenuItem12
            // 
            this.opusMenuItem12.Index = 4;
            this.opusMenuItem12.ItemData = 0;
            this.opusMenuItem12.Parent = null;
            this.opusMenuItem12.Text = "-";
            this.opusMenuItem12.Visible = false;
            // 
            // mnuMoveWorkingHour
            // 
            this.mnuMoveWorkingHour.Index = 5;
            this.mnuMoveWorkingHour.Text = "Move";
            this.mnuMoveWorkingHour.Click += new System.EventHandler(this.mnuMoveWorkingHour_Click);
            // 
            // mnuMoveDayWorkingHour
            // 
            this.mnuMoveDayWorkingHour.Index = 6;
            this.mnuMoveDayWorkingHour.Text = "Move entire day";
            this.mnuMoveDayWorkingHour.Click += new System.EventHandler(this.mnuMoveDayWorkingHour_Click);
            // 
            // cmnuSchemaBatch
            // 
            this.cmnuSchemaBatch.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuSchemaBatchRestore});
            // 
            // mnuSchemaBatchRestore
            // 
            this.mnuSchemaBatchRestore.Index = 0;
            this.mnuSchemaBatchRestore.ItemData = 0;
            this.mnuSchemaBatchRestore.Parent = null;
            this.mnuSchemaBatchRestore.Text = "Take back these deleted workinghours";
            this.mnuSchemaBatchRestore.Click += new System.EventHandler(this.mnuSchemaBatchRestore_Click);
            this.mnuSchemaBatchRestore.Popup += new System.EventHandler(this.mnuSchemaBatchRestore_Click);
            // 
            // menuItem3
            // 
            this.menuItem3.Index = -1;
            this.menuItem3.Text = "Edit preblock";
            this.menuItem3.Click += new System.EventHandler(this.mnuEditPreblock_Click);
            // 
            // menuItem2
            // 
            this.menuItem2.Index = -1;
            this.menuItem2.Text = "-";
            // 
            // cmnuPreblock
            // 
            this.cmnuPreblock.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuEditViewPreblock,
            this.mnuDeletePreblock,
            this.mnuDeletePreblockSerie,
            this.opusMenuItem9,
            this.mnuPreblockMove,
            this.mnuRepeatPreBlock});
            // 
            // mnuEditViewPreblock
            // 
            this.mnuEditViewPreblock.Index = 0;
            this.mnuEditViewPreblock.ItemData = 0;
            this.mnuEditViewPreblock.Parent = null;
            this.mnuEditViewPreblock.Text = "Edit";
            this.mnuEditViewPreblock.Visible = false;
            this.mnuEditViewPreblock.Click += new System.EventHandler(this.mnuEditViewPreblock_Click);
            // 
            // mnuDeletePreblock
            // 
            this.mnuDeletePreblock.Index = 1;
            this.mnuDeletePreblock.ItemData = 0;
            this.mnuDeletePreblock.Parent = null;
            this.mnuDeletePreblock.Text = "Delete";
            this.mnuDeletePreblock.Click += new System.EventHandler(this.mnuDeletePreblock_Click);
            // 
            // mnuDeletePreblockSerie
            // 
            this.mnuDeletePreblockSerie.Index = 2;
            this.mnuDeletePreblockSerie.ItemData = 0;
            this.mnuDeletePreblockSerie.Parent = null;
            this.mnuDeletePreblockSerie.Text = "Delete Serie";
            this.mnuDeletePreblockSerie.Click += new System.EventHandler(this.mnuDeletePreblockSerie_Click);
            // 
            // opusMenuItem9
            // 
            this.opusMenuItem9.Index = 3;
            this.opusMenuItem9.ItemData = 0;
            this.opusMenuItem9.Parent = null;
            this.opusMenuItem9.Text = "-";
            this.opusMenuItem9.Visible = false;
            // 
            // mnuPreblockMove
            // 
            this.mnuPreblockMove.Index = 4;
            this.mnuPreblockMove.Text = "Move";
            this.mnuPreblockMove.Visible = false;
            // 
            // mnuRepeatPreBlock
            // 
            this.mnuRepeatPreBlock.Index = 5;
            this.mnuRepeatPreBlock.Text = "Repetera";
            this.mnuRepeatPreBlock.Click += new System.EventHandler(this.mnuRepeatPreBlock_Click);
            // 
            // cmnu
            // 
            this.cmnu.Name = "cmnu";
            this.cmnu.Size = new System.Drawing.Size(61, 4);
            // 
            // frmScheduler
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.BackColor = System.Drawing.SystemColors.Control;
            this.ClientSize = new System.Drawing.Size(1031, 416);
            this.Controls.Add(this.toolStripContainer1);
            this.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "frmScheduler";
            this.Text = "Appointment book";
            this.Activated += new System.EventHandler(this.frmScheduler_Activated);
            this.Closing += new System.ComponentModel.CancelEventHandler(this.frmScheduler_Closing);
            this.Closed += new System.EventHandler(this.frmScheduler_Closed);
            this.FormClosed += new System.Windows.Forms.FormClosedEventHandler(this.frmScheduler_FormClosed);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmScheduler_KeyDown);
            this.KeyPress += new System.Windows.Forms.KeyPressEventHandler(this.frmScheduler_KeyPress);
            this.KeyUp += new System.Windows.Forms.KeyEventHandler(this.frmScheduler_KeyUp);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.splitMain.Panel1.ResumeLayout(false);
            this.splitMain.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitMain)).EndInit();
            this.splitMain.ResumeLayout(false);
            this.splitGridWorkingPane.Panel1.ResumeLayout(false);
            this.splitGridWorkingPane.Panel2.ResumeLayout(false);
            this.splitGridWorkingPane.Panel2.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.splitGridWorkingPane)).EndInit();
            this.splitGridWorkingPane.ResumeLayout(false);
            this.grpSchemaBatch.ResumeLayout(false);
            this.grpShowEmployee.ResumeLayout(false);
            this.splitWaitingList.Panel1.ResumeLayout(false);
            this.splitWaitingList.Panel2.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.splitWaitingList)).EndInit();
            this.splitWaitingList.ResumeLayout(false);
            ((System.ComponentModel.ISupportInitialize)(this.gridWaitingList)).EndInit();
            this.toolStripContainer1.BottomToolStripPanel.ResumeLayout(false);
            this.toolStripContainer1.BottomToolStripPanel.PerformLayout();
            this.toolStripContainer1.ContentPanel.ResumeLayout(false);
            this.toolStripContainer1.ResumeLayout(false);
            this.toolStripContainer1.PerformLayout();
            this.toolStripDays.ResumeLayout(false);
            this.toolStripDays.PerformLayout();
            this.cmnuPrint.ResumeLayout(false);
            this.ResumeLayout(false);

        }
    }
    #endregion Create Appointmentbook}
}
