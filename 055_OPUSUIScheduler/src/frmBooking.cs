/*
 * Drives the scheduler's booking dialog. A constructor stores the scheduler UI object, the booking
 * list and any working hours, and takes the first booking as the one being edited. It then builds
 * the designer controls and runs Initialize, which fills the provider, business, pride, resource,
 * grid, text, category and treatment controls from that booking. Initialize fills the provider
 * list in one of four ways: for a booking from a search, for a non-employee resource booked in the
 * Planner, with providers tied to working hours, or by default. In working-hours mode it also
 * collects warning text that the Load handler's warning strip can show. Two constructors run
 * silently, creating an SMS for an already saved booking and closing again.
 */
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel;
using System.Diagnostics.CodeAnalysis;
using System.Drawing;
using System.Windows.Forms;
using System.Data;
using OPUS.Global;
using OPUS.Main;
using OPUS.Data.Main;
using OPUS.BusinessLogic;
using OPUS.UI.General;
using OPUS.UI.Main;


namespace OPUS.UI.Scheduler
{
    internal partial class frmBooking : frmBase
    {
        bool _txtBookingTextDirty = false;
        bool _originalQuickCallSystem = false;

        DataSet _dsBooking;
        private UIScheduler _objUI;
        /// <summary>
        /// Working hours passed in by the caller; Initialize uses them to limit which providers may
        /// own the booking, and they may be null.
        /// </summary>
        private TimeSlots _workinghours;
        bool _decreased = false;
        bool _increased = false;
        ArrayList _bookings;
        /// <summary>
        /// The booking being edited: the first element of the passed list, or a booking built from
        /// a search time slot.
        /// </summary>
        Booking _booking;

        /// <summary>
        /// Five parallel tables that Initialize sizes to one row per five minutes of the booking's
        /// duration plus one, each with four columns.
        /// </summary>
        object[,] arrEmployee1;
        object[,] arrEmployee2;
        object[,] arrEmployee3;
        object[,] arrEmployee4;
        object[,] arrEmployee5;

        /// <summary>
        /// Raised and lowered around the control filling in Initialize; it ends false after the
        /// final employee refresh there.
        /// </summary>
        bool _loadingData = false;
        bool _movingBooking = false;
        OpusPatientListType _patientListType;
        OpusGhostList _list;
        DataSet _dsTreatment;
        ColumnType colType = ColumnType.Grid;
        DataTable _table;
        Patient _tempPatient;
        bool _afterCurrentCellChanged = false;

        DataSet _dsSMS = null;
        ArrayList _smsArray = null;
        OPUS.UI.Main.SMS _objSMS;
        bool _formLoaded = false;
        /// <summary>
        /// Static, so its value is shared by every instance of the dialog rather than reset for
        /// each booking.
        /// </summary>
        static bool _smsReminderChangedByUser = false;
        private int _listPos = -1;
        /// <summary>
        /// Set only by the constructor that builds a booking from a search time slot; Initialize
        /// then locks provider and business to that booking.
        /// </summary>
        private bool _fromSearch;
        /// <summary>
        /// Set by the two constructors that create an SMS without showing the dialog; Initialize
        /// then skips the question about switching provider.
        /// </summary>
        private bool _silentBooking;
        private string _resChoosePatient = "";

        private bool _validSMS = true;
        /// <summary>
        /// Business ID the booking had before the user accepted switching the provider to the
        /// active employee; stays null when no switch took place.
        /// </summary>
        private Nullable<int> _providerSwitchOriginalBusinessID = null;
        private bool _bookingCategoryDemandsCustomer = true;

        private List<Booking> _warningSiblings;
        private Panel _warningStripPanel;
        private PictureBox _warningStripIcon;
        private Label _warningStripLabel;
        /// <summary>
        /// Warning text gathered by Initialize in working-hours mode (no schedule, several owners,
        /// owner changed); empty means no warning.
        /// </summary>
        private string _warningWHText = "";

        #region Components
        internal OPUS.UI.General.OpusComboBox cboEmployee;
        internal OPUS.UI.General.OpusComboBox cboResource;
        internal OPUS.UI.General.OpusDateTimePicker dtpDate;
        internal OPUS.UI.General.OpusGroupBox grpBooking;
        internal OPUS.UI.General.OpusGroupBox grpBookingText;
        internal OPUS.UI.General.OpusLabel lblResource;
        internal OPUS.UI.General.OpusLabel lblDate;
        internal OPUS.UI.General.OpusLabel lblEmployee;
        internal OPUS.UI.General.OpusTextBox txtLength;
        internal General.OpusButton cmdDelete;
        internal General.OpusButton cmdCancel;
        internal General.OpusTextBox txtBooking;
        internal General.OpusLabel lblTime;
        internal General.OpusLabel lblLength;
        internal General.OpusComboBox cboCategory;
        internal General.OpusLabel lblCategory;
        internal General.OpusButton cmdBookingCategory;
        internal General.OpusOnlyTimePicker cboStart;
        internal General.OpusOnlyTimePicker cboEnd;
        internal OPUS.UI.General.OpusButton cmdNextFree;
        internal OPUS.UI.General.OpusGroupBox grpRecall;
        internal General.OpusRadioButton opNo;
        internal General.OpusRadioButton opYes;
        internal OPUS.UI.General.OpusCheckBox chkMoveNextRecall;
        internal OPUS.UI.General.OpusGroupBox grpSMS;
        internal OPUS.UI.General.OpusCheckBox chkSMS;
        internal OPUS.UI.General.OpusButton cmdSMS;
        internal OpusButton cmdAppText;
        internal OPUS.UI.General.OpusLabel lblPatientNo;
        internal OPUS.UI.General.OpusLabel lblPatientName;
        internal OPUS.UI.General.OpusLabel lblCustName;
        internal OPUS.UI.General.OpusLabel lblCustNo;
        internal General.OpusButton cmdWaitinglist;
        internal OpusButton cmdNewPatient;
        internal OpusButton cmdCancelled;
        internal OpusButton cmdAbsentee;
        internal OpusCheckBox chkPrint;
        internal OpusLabel lblPatientPersonalNo;
        internal OpusLabel lblCustPersonalNo;
        internal OpusAppGrid opusAppGrid;
        internal OpusCheckBox chkRemoveFromList;
        internal OpusGroupBox grpTreatment;
        public OPUSTreeView treeTreatment;
        internal OpusButton cmdDeleteTreatment;
        internal OpusLabel lblTotalCaption;
        internal OpusLabel lblTotal;
        internal OpusDataGrid gridTreatment;
        internal OpusComboBox cboPriceList;
        internal OpusLabel lblPriceList;
        internal OpusLabel lblOwn;
        internal OpusLabel lblHigh;
        internal OpusLabel lblMiddle;
        internal OpusLabel lblLow;
        internal OpusTextBox txtAmount;
        internal OpusLabel lblAmount;
        internal OpusButton cmdAdd;
        internal OpusGroupBox grpPride;
        internal OpusLabel lblPride;
        internal OpusTextBox txtPride;
        internal OpusLabel lblPrideDentistSymbol;
        internal OpusLabel lblPrideFree1Symbol;
        internal OpusLabel lblPrideProvider1Symbol;
        internal OpusLabel lblPrideFree2Symbol;
        internal OpusLabel lblPrideFree1;
        internal OpusLabel lblPrideFree2;
        internal OpusLabel lblPrideProvider2Symbol;
        internal OpusComboBox cboPrideProvider2;
        internal OpusComboBox cboPrideProvider1;
        internal OpusLabel lblPrideProvider;
        public OpusGroupBox grpLine;
        internal OpusButton cmdPreDef;
        private GroupBox groupBox1;
        internal OpusGroupBox grpQCS;
        internal OpusCheckBox chkQCS;
        internal OpusGroupBox grpReg;
        internal OpusLabel lblUserLabel;
        internal OpusLabel lblUser;
        internal OpusLabel lblRegDateLabel;
        internal OpusLabel lblRegDate;
        internal OpusLabel lblRevDate;
        private Splitter splitter1;
        private Panel panelLeft;
        internal OpusGroupBox grpPatient;
        internal OpusButton cmdSplitter;
        private Panel panelRight;
        internal OpusGroupBox grpAppText;
        public OpusListBox lstAppText;
        internal OpusButton cmdAppBookText;
        internal OpusButton cmdTreatments;
        internal OpusRadioButton optOwn;
        internal OpusRadioButton optHigh;
        internal OpusRadioButton optMiddle;
        internal OpusRadioButton optLow;
        internal OpusButton cmdList;
        internal OpusButton cmdQuickCall;
        internal OpusButton cmdPlannedTreatment;
        private OPUS.UI.General.OpusListView listViewBookingCategory;
        private OpusButton cmdOK;
        internal OpusButton cmdUndo;
        private OpusContextMenu cMenuBookingCategory;
        private System.Windows.Forms.MenuItem mnuItemResetToDefault;
        private IContainer components;
        internal OPUS.UI.General.OpusLabel lblWeekDayInfo;
        internal OPUS.UI.General.OpusLabel lblWeekDay;
        internal OPUS.UI.General.OpusComboBox cboBusiness;
        internal OPUS.UI.General.OpusLabel lblBusiness;
        internal OPUS.UI.General.OpusCheckBox chkCancelInWeb;
        internal OPUS.UI.General.OpusCheckBox chkChangeInWeb;
        #endregion

        #region Constructors

        /// <summary>
        /// The caller's objects are stored before InitializeComponent because Initialize reads the
        /// booking, the scheduler settings and the working hours; an empty list leaves _booking
        /// null. Translate and SetPermissions run after Initialize has filled the controls.
        /// </summary>
        public frmBooking(UIScheduler obj_UI, ArrayList arrBookings, TimeSlots workinghours)
        {
            _objUI = obj_UI;
            _bookings = arrBookings;
            _workinghours = workinghours;
            if (arrBookings.Count != 0)
                _booking = (Booking) arrBookings[0];
            else
                _booking = null;
            //
            // Required for Windows Form Designer support
            //
            InitializeComponent();
            Initialize();
            Translate();
            SetPermissions();
        }

         /// <summary>
         /// Same steps as the first constructor, then the given pride string is written into
         /// txtPride after Initialize, so it replaces whatever initialization put there.
         /// </summary>
         public frmBooking(UIScheduler obj_UI, ArrayList arrBookings, string pride, TimeSlots workinghours)
        {
            _objUI = obj_UI;
            _bookings = arrBookings;
            _workinghours = workinghours;
            if (arrBookings.Count != 0)
                _booking = (Booking)arrBookings[0];
            else
                _booking = null;
            //
            // Required for Windows Form Designer support
            //
            InitializeComponent();
            Initialize();
            Translate();
            SetPermissions();
            this.txtPride.Text = pride;
        }

        /// <summary>
        /// Builds a fresh booking from a chosen search slot, registered to the active user and
        /// marked busy, and makes it the only entry of a new booking list.
        /// </summary>
        public frmBooking(UIScheduler obj_UI, SchedulerUI schedulerUI, TimeSlot selectedTimeSlot, string PrideString, Guid BookingCategoryGUID)
        {
            _fromSearch = true;
            _objUI = obj_UI;
            _booking = new Booking(selectedTimeSlot, PrideString, BookingCategoryGUID);
            _booking.Resource = selectedTimeSlot.Resource;
            _booking.RegByUserID = OpusGlobal.Instance().ActiveUser.UserID;
            _booking.RegByUserName = OpusGlobal.Instance().ActiveUser.UserName;
            _booking.Busy = true;

            // The active customer becomes the patient only when it is a patient; otherwise a new
            // empty Patient is attached, so _booking.Patient is not null here.
            if (OpusGlobal.Instance().ActiveCustomer.ActorType == ActorType.Patient)
            {
                _booking.Patient = (Patient)OpusGlobal.Instance().ActiveCustomer;
            }
            else
            {
                _booking.Patient = new Patient();
            }
            // This constructor has not assigned _bookings yet, so a new list is created to hold
            // the booking.
            if (_bookings == null)
            {
                _bookings = new ArrayList();
            }

            _bookings.Add(_booking);
            InitializeComponent();
            Initialize();

            Translate();
            SetPermissions();
            txtPride.Text = PrideString;

            // After initialization, the category whose GUID string matches the given GUID is
            // selected and its change handler is called directly; every matching item is handled
            // this way, and the last match stays selected.
            foreach (CboColourItemOpus catItem in cboCategory.Items)
            {
                if (catItem.GUID == BookingCategoryGUID.ToString())
                {
                    cboCategory.SelectedItem = catItem;
                    this.cboCategory_SelectedIndexChanged(this, new System.EventArgs());
                }
            }
        }

        /// <summary>
        /// Applies a booking category row to the SMS and recall controls. Type 0 counts as an
        /// operational act. Such a category, or one that demands a customer while the patient's
        /// ActorID is below 1, disables SMS and recall, clears their checks, selects No and clears
        /// SetToBeCalled. Otherwise SMS enabling follows whether the resource is not virtual, and
        /// recall is enabled. Example: Type 1 with DemandCustomer true and patient ActorID 0 takes
        /// the disabling path.
        /// </summary>
        void AlterBookingOnBookingCategory(DataRow category)
        {
            bool isOperationalAct = int.Parse(category["Type"].ToString()) == 0;
            bool demandsCustomer = bool.Parse(category["DemandCustomer"].ToString());
            if (isOperationalAct || (demandsCustomer && _booking.Patient.ActorID < 1))
            {
                grpSMS.Enabled = false;
                chkSMS.Checked = false;
                grpRecall.Enabled = false;
                opNo.Checked = true;
                chkMoveNextRecall.Checked = false;
                _booking.SetToBeCalled = false;
                return;
            }
            UpdateGrpSmsEnabled(!_booking.Resource.Virtual);
            grpRecall.Enabled = true;
        }

        /// <summary>
        /// Keeps Undo disabled and sets up the warning strip when the dialog is first shown.
        /// </summary>
        private void frmBooking_Load(object sender, EventArgs e)
        {
            cmdUndo.Enabled = false;
            SetupWarningStrip();

            //P3 #8106
            if (_booking.Date <= DateTime.Now.Date || _booking.Patient.HasDeceased)
            {
                //Disbale as much as possible for past bookings
                txtBooking.Enabled = false;
                // Reached when the booking falls on today or earlier (comparing with today's date
                // includes today) or the patient has deceased. Text, length, amount, times,
                // recall, the QCS group, SMS and pride input are then disabled.
                txtLength.Enabled = false;
                txtAmount.Enabled = false;
                cboStart.Enabled = false;
                cboEnd.Enabled = false;
                grpRecall.Enabled = false;
                grpQCS.Enabled = false;
                chkSMS.Enabled = false;
                cmdSMS.Enabled = false;
                txtPride.Enabled = false;
            }
        }
        #endregion

        #region Properties

        protected internal UIScheduler objUI
        {
            get
            {
                return _objUI;
            }
            set
            {
                _objUI = value;
            }
        }
        #endregion

        #region Methods

        /// <summary>
        /// Fills the controls from _booking and returns true. It returns false after closing the
        /// form when working-hours mode finds no schedule for a new booking. The date pickers may
        /// not go past 1 January of the year five years ahead.
        /// </summary>
        private bool Initialize()
        {
            cboStart.MaxDate = cboEnd.MaxDate = new DateTime(DateTime.Today.Year + 5, 1, 1);
            dtpDate.MaxDate = new DateTime(DateTime.Today.Year + 5, 1, 1);
            // The ShowTreatmentPart setting decides whether the treatment group or the appointment
            // text group lies on top.
            if ((bool) objUI.groupSettings[PlannerSettings.ShowTreatmentPart].Value)
                grpTreatment.BringToFront();
            else
                grpAppText.BringToFront();

            // With the patient panel hidden, the form narrows to 755 pixels and the right panel
            // moves to the left edge; when shown, the form widens to 965 and the right panel
            // starts at 210. The form also shifts 100 pixels right or left to match, and the
            // splitter text points the way it will toggle.
            if (!(bool) objUI.groupSettings[PlannerSettings.ShowPatient].Value)
            {
                this.panelLeft.Visible = false;
                this.Width = 755;
                this.panelRight.Left = 5;
                this.cmdSplitter.Text = "<< " + Properties.Resources.ResText_SplitterMore;
                this.Location = new Point(this.Location.X + 100, this.Location.Y);
            }
            else
            {
                this.panelLeft.Visible = true;
                this.Width = 965;
                this.panelRight.Left = 210;
                this.cmdSplitter.Text = Properties.Resources.ResText_SplitterLess + " >>";
                this.Location = new Point(this.Location.X - 100, this.Location.Y);
            }

            // Categories are loaded here without the working-hours flag and loaded again near the
            // end with the RespByWorkingHours setting.
            LoadBookingCategory(false);
            InitBooking();
            _loadingData = true;

            // Example: a 45-minute booking gives 45 / 5 + 1 = 10 rows; integer division drops any
            // remainder, so 47 minutes also gives 10.
            int noOfTimeArrayRows = _booking.Duration / 5 + 1;
            arrEmployee1 = new object[noOfTimeArrayRows, 4];
            arrEmployee2 = new object[noOfTimeArrayRows, 4];
            arrEmployee3 = new object[noOfTimeArrayRows, 4];
            arrEmployee4 = new object[noOfTimeArrayRows, 4];
            arrEmployee5 = new object[noOfTimeArrayRows, 4];
            // Keeps the patient as it was when the dialog opened.
            _tempPatient = _booking.Patient;

            OpusGlobal DB = OpusGlobal.Instance();
            // From a search, business and provider are fixed to the booking's own values and both
            // combos are locked.
            if (_fromSearch)
            {
                cboBusiness.SelectedValue = _booking.BusinessID;
                cboEmployee.DataSource = DB.DSControlFiller.Employee;
                cboEmployee.DisplayMember = "DisplayedName";
                cboEmployee.ValueMember = "ActorID";

                cboEmployee.SelectedValue = _booking.RespEmployeeID;
                cboEmployee.Enabled = false;
                cboBusiness.Enabled = false;
            }
            else if (_booking.Resource.ResourceType > 1 && OpusGlobal.Instance().App.MinorType == MinorApplicationType.Planner)
            {
                // Boka resurs
                _loadingData = true;
                // A resource of type above 1 booked in the Planner clears the responsible employee
                // and selects the business whose ActorID equals the resource's ResourceTypeID.
                // _loadingData is cleared just before that selection so it runs with the flag
                // false, and both combos are then locked.
                _booking.RespEmployeeID = 0;
                cboBusiness.DataSource = DB.DSControlFiller.Business;
                cboBusiness.DisplayMember = "CompanyName";
                cboBusiness.ValueMember = "ActorID";
                _loadingData = false;
                cboBusiness.SelectedValue = _booking.Resource.ResourceTypeID;
                cboEmployee.Enabled = false;
                cboBusiness.Enabled = false;
            }
            else if (objUI.groupSettings[PlannerSettings.RespByWorkingHours].ValueToBool())
            {

                // Working-hours mode: the provider list is narrowed to the comma-separated
                // employee IDs the scheduler returns for this booking.
                if (_workinghours != null && _workinghours.Count > 0)
                {
                    string empIds = _objUI.GetEmployeesStringForWorkingHours(_workinghours, _booking);
                    // No provider has hours for the slot. A new booking (BookingID 0 or less) is
                    // refused: the user is informed, the form closes and Initialize returns false.
                    // An existing booking keeps its own provider and gets the no-schedule warning.
                    if (empIds == "")
                    {
                        
                        // No Schedule for booking
                        if (_booking.BookingID <= 0)
                        {
                            UserMessage.ShowInformation(Properties.Resources.frmbooking_Callcenter_noSchedule);
                            this.Close();
                            return false;
                        }
                        else
                        {
                            empIds = _booking.RespEmployeeID.ToString();
                            _warningWHText = Properties.Resources.frmBooking_WarningWH_NoSchedule;
                        }
                    }
                    else
                    {
                        // More than one ID, such as "4,9", means several providers could own the
                        // booking, which becomes a warning.
                        if (empIds.Contains(","))
                        {
                            _warningWHText = Properties.Resources.frmBooking_WarningWH_MultipleOwners;
                        }

                        // Commas around both sides make only whole IDs match. With empIds "3,112"
                        // and provider 12, ",3,112," lacks ",12,", so an existing booking's
                        // provider is appended to give "3,112,12". The owner-changed warning is
                        // then set unless another warning is already present.
                        if (!("," + empIds + ",").Contains("," + _booking.RespEmployeeID.ToString() + "," ) && _booking.RespEmployeeID > 0 && _booking.BookingID > 0)
                        {
                            empIds = empIds + "," + _booking.RespEmployeeID.ToString();
                            if (String.IsNullOrEmpty(_warningWHText))
                            {
                                _warningWHText = Properties.Resources.frmBooking_WarningWH_OwnerChanged;
                            }
                        }
                    }

                    // The IDs go straight into a DataTable.Select IN filter, so empIds must be a
                    // comma-separated list of numbers; the returned row array becomes the data
                    // source.
                    cboEmployee.DataSource = DB.DSControlFiller.Employee.Select("ActorID IN (" + empIds + ")");
                }
                else
                {
                    // Show the current but disable changes
                    cboEmployee.DataSource = DB.DSControlFiller.Employee.Select("ActorID IN (" + _booking.RespEmployeeID.ToString() + ")");
                    // With no working hours passed, only the current provider is listed, and
                    // provider, start, end and length cannot be changed.
                    cboEmployee.Enabled = false;
                    cboStart.Enabled = false;
                    cboEnd.Enabled = false;
                    txtLength.Enabled = false;
                }

                cboEmployee.DisplayMember = "DisplayedName";
                cboEmployee.ValueMember = "ActorID";
                // If the provider is not among the listed rows, the first row is chosen; the
                // change handler is then run directly to apply the selection.
                this.cboEmployee.SelectedValue = _booking.RespEmployeeID;
                if (cboEmployee.SelectedIndex < 0 && cboEmployee.Items.Count > 0)
                    cboEmployee.SelectedIndex = 0;

                this.cboEmployee_SelectedIndexChanged(this, new System.EventArgs());
            }
            else
            {
                // Default mode shows the full employee list, with provider and business locked to
                // the booking's values.
                cboEmployee.DataSource = DB.DSControlFiller.Employee;
                cboEmployee.DisplayMember = "DisplayedName";
                cboEmployee.ValueMember = "ActorID";
                cboEmployee.SelectedValue = _booking.RespEmployeeID;
                cboEmployee.Enabled = false;
                cboBusiness.Enabled = false;
            }

            try
            {
                // Offers to switch the provider to the logged-in employee only when all of these
                // hold: not in silent mode and not in working-hours mode; an employee booking
                // (resource type below 2, or any type outside the Planner); not from a search; and
                // the booking belongs to someone else.
                if (!_silentBooking) // _booking is null in Scanner mode
                {
                    if (_booking != null && _booking.Resource != null && DB.ActiveEmployee != null && !_objUI.groupSettings[PlannerSettings.RespByWorkingHours].ValueToBool())
                    {
                        if (_booking.Resource.ResourceType < 2 || OpusGlobal.Instance().App.MinorType != MinorApplicationType.Planner)
                        {
                            if (!_fromSearch)
                            {
                                if (_booking.RespEmployeeID != DB.ActiveEmployee.ActorID)
                                {
                                    if (UserMessage.ShowWarningQuestion(String.Format(Properties.Resources.frmScheduler_BookingChangeProvider, "\n\n")) == DialogResult.Yes)
                                    {
                                        // The business ID is saved before the employee change
                                        // handler runs and written back afterwards, so the booking
                                        // keeps its business; it is also kept in
                                        // _providerSwitchOriginalBusinessID. _loadingData is
                                        // cleared so the selection and handler run with the flag
                                        // false.
                                        int originalBusinessID = _booking.BusinessID;
                                        _providerSwitchOriginalBusinessID = originalBusinessID;
                                        _loadingData = false;
                                        cboEmployee.SelectedValue = DB.ActiveEmployee.ActorID;
                                        _booking.RespEmployeeID = DB.ActiveEmployee.ActorID;
                                        cboEmployee_SelectedIndexChanged(this, new EventArgs());
                                        _booking.BusinessID = originalBusinessID;
                                        // Only periods with the Dentist pride move to the new
                                        // provider; other pride periods keep their employees.
                                        foreach (Period p in _booking.Periods)
                                        {
                                            if (p.Pride == ePride.Dentist)
                                            {
                                                p.EmployeeID = _booking.RespEmployeeID;
                                            }
                                        }
                                        // If working hours are known and the new provider is not
                                        // among their employees (whole-ID match as above, with
                                        // null treated as empty), the owner-changed warning is
                                        // set.
                                        if (_objUI != null && _workinghours != null && _workinghours.Count > 0)
                                        {
                                            string empIds = _objUI.GetEmployeesStringForWorkingHours(_workinghours, _booking) ?? "";
                                            if (!("," + empIds + ",").Contains("," + _booking.RespEmployeeID.ToString() + ","))
                                            {
                                                _warningWHText = Properties.Resources.frmBooking_WarningWH_OwnerChanged;
                                            }
                                        }
                                    }
                                }
                            }
                        }
                    }
                }
            }
            catch (Exception ex)
            {
                // Errors here are reported through HandleError without stopping initialization,
                // and the finally block sets _loadingData back to true either way.
                HandleError(ex);
            }
            finally
            {
                _loadingData = true;
            }

            // Each pride-provider combo gets its own DataView over the employee table, so
            // selecting in one does not move the other; both would share one position if bound to
            // the same table.
            this.cboPrideProvider1.DataSource = new DataView(OpusGlobal.Instance().DSControlFiller.Employee);
            this.cboPrideProvider1.DisplayMember = "DisplayedName";
            this.cboPrideProvider1.ValueMember = "ActorID";

            this.cboPrideProvider2.DataSource = new DataView(OpusGlobal.Instance().DSControlFiller.Employee);
            this.cboPrideProvider2.DisplayMember = "DisplayedName";
            this.cboPrideProvider2.ValueMember = "ActorID";

            bool havePrideProvider1 = false;
            bool havePrideProvider2 = false;
            this.lblPrideProvider1Symbol.Tag = OPUSColours.PrideColourProvider1;
            this.lblPrideProvider2Symbol.Tag = OPUSColours.PrideColourProvider1;

            // Pride providers come from the responsible employee's row in the planner data. For
            // each of Pride1Emp_ID and Pride2Emp_ID that is set, the combo and symbol are shown,
            // that provider is selected, and the provider's colour, starting from the UI default,
            // is stored in the symbol's Tag.
            DataRow[] drKeep = objUI.dsPlanner.Employee.Select("ActorID = " + _booking.RespEmployeeID.ToString());
            if (drKeep.Length > 0)
            {
                DataRow drEmLo = drKeep[0];
                if (drEmLo["Pride1Emp_ID"] != DBNull.Value)
                {
                    havePrideProvider1 = true;
                    this.cboPrideProvider1.Visible = true;
                    this.lblPrideProvider1Symbol.Visible = true;
                    this.cboPrideProvider1.SelectedValue = drEmLo["Pride1Emp_ID"];
                    Color dummCol1 = Color.Black;
                    Color defaultColor1 = objUI.defaultColour;
                    OpusGlobal.Instance().SetColorOnEmployee((int)(drEmLo["Pride1Emp_ID"]), ref dummCol1, ref defaultColor1);
                    this.lblPrideProvider1Symbol.Tag = defaultColor1;
                }
                if (drEmLo["Pride2Emp_ID"] != DBNull.Value)
                {
                    havePrideProvider2 = true;
                    this.cboPrideProvider2.Visible = true;
                    this.lblPrideProvider2Symbol.Visible = true;
                    this.cboPrideProvider2.SelectedValue = drEmLo["Pride2Emp_ID"];
                    Color dummCol2 = Color.Black;
                    Color defaultColor2 = objUI.defaultColour;
                    OpusGlobal.Instance().SetColorOnEmployee((int)(drEmLo["Pride2Emp_ID"]), ref dummCol2, ref defaultColor2);
                    this.lblPrideProvider2Symbol.Tag = defaultColor2;
                }

                // The dentist symbol's Tag gets the responsible employee's colour in both
                // branches.
                Color dummCol = Color.Black;
                Color defaultColor = objUI.defaultColour;
                OpusGlobal.Instance().SetColorOnEmployee(_booking.RespEmployeeID, ref dummCol, ref defaultColor);
                this.lblPrideDentistSymbol.Tag = defaultColor;
            }
            else
            {
                Color dummCol = Color.Black;
                Color defaultColor = objUI.defaultColour;
                OpusGlobal.Instance().SetColorOnEmployee(_booking.RespEmployeeID, ref dummCol, ref defaultColor);
                this.lblPrideDentistSymbol.Tag = defaultColor;
            }

            // With neither extra provider, the pride group shrinks to a height of 113.
            if (!havePrideProvider1 && !havePrideProvider2)
                grpPride.Height = 113;

            // BackColor takes the fixed pride colours, which are separate from the employee
            // colours kept in the Tags.
            lblPrideDentistSymbol.BackColor = OPUSColours.PrideColourDentist;
            lblPrideFree1Symbol.BackColor = OPUSColours.PrideColourFree1;
            lblPrideFree2Symbol.BackColor = OPUSColours.PrideColourFree2;
            lblPrideProvider1Symbol.BackColor = OPUSColours.PrideColourProvider1;
            lblPrideProvider2Symbol.BackColor = OPUSColours.PrideColourProvider2;


            // The resource combo holds only the booking's own resource header.
            if (_booking.Resource != null)
            {
                cboResource.Items.Add(_booking.Resource.Header);
                cboResource.SelectedItem = _booking.Resource.Header;
            }

            IniAppGrid();
            LoadAppBookText();
            // Second category load, now passing the RespByWorkingHours setting.
            LoadBookingCategory(objUI.groupSettings[PlannerSettings.RespByWorkingHours].ValueToBool());

            _loadingData = true;


            // The grid shows only column headers, with notification and date headers and all
            // tooltips off, a grey background and pride colouring.
            opusAppGrid.DisplayColumnHeader = true;
            opusAppGrid.DisplayNotificationHeader = false;
            opusAppGrid.DateHeaderType = eDateHeaderType.None;
            opusAppGrid.DisplayToolTipColumn = false;
            opusAppGrid.DisplayToolTipColumnDates = false;
            opusAppGrid.DisplayToolTipColumnHeaderDates = false;
            opusAppGrid.DisplayToolTipTime = false;
            opusAppGrid.ColumnBackgroundColour = OPUSColours.BGColour.Grey;

            opusAppGrid.RowTime = objUI.timeUnit;
            int mod;
            // MinRow is the start time rounded down to a grid step of five minutes times the
            // integer value of timeUnit. Example: with a value of 3 the step is 15, so StartMinute
            // 37 gives mod 7 and the first row falls at minute 30 of the start hour. MaxRow is the
            // booking's end time.
            Math.DivRem(_booking.StartMinute, (5 * (int)objUI.timeUnit), out mod);
            opusAppGrid.MinRow = new Time(_booking.StartHour, _booking.StartMinute - mod);
            opusAppGrid.MaxRow = new Time(_booking.EndTime.Hours, _booking.EndTime.Minutes);
            opusAppGrid.RowHeight = eRowHeight.heightAuto;
            opusAppGrid.EmployeeID = _booking.RespEmployeeID;
            opusAppGrid.ColorToDisplay = eColorToDisplay.ctdPride;

            // Pride text, control enabling, price list and treatments are set up after the
            // provider and grid settings above are in place.
            SetPrideText();
            EnableControls();
            IniPriceList();

            IniGridTreatment();
            SetTreatment();

            // The web change and web cancel checkboxes are loaded straight from the booking.
            chkChangeInWeb.Checked = _booking.ChangeInWeb;
            chkCancelInWeb.Checked = _booking.CancelInWeb;
            // _loadingData is cleared before the final employee handler call and SetAutoPeriod,
            // and it stays false after Initialize returns.
            _loadingData = false;
            cboEmployee_SelectedIndexChanged(this, new EventArgs());
            SetAutoPeriod();
            return true;
        }

        #endregion

        /// <summary>
        /// Nytt från 24 Maj 2007. Skapa enbart ny SMS. Bokningen är redan sparad i databasen av någon
        /// annan form.
        /// </summary>
        public frmBooking(UIScheduler obj_UI, ArrayList arrBookings, int _newBookingID)
        {
            // Silent mode: the form stays hidden and skips Translate and SetPermissions. It
            // creates an SMS for the already saved booking with the given ID and then closes
            // itself. No working hours are passed, and Initialize's result is not checked.
            this.Visible = false;
            _silentBooking = true;
            _objUI = obj_UI;
            _bookings = arrBookings;
            if (arrBookings.Count != 0)
                _booking = (Booking)arrBookings[0];
            else
                _booking = null;
            InitializeComponent();

            Initialize();
            CreateSMS(_newBookingID, false, false);
            this.Close();
        }

        // Compatibilty version med ny version som tar admin och call center-inställningen i anropsklassens workinghours
        public frmBooking(UIScheduler obj_UI, ArrayList arrBookings, long _newBookingID, TimeSlots workinghours)
        {
            // Same silent flow, but the caller's working hours reach Initialize, and the SMS is
            // created only when Initialize returns true; the form closes in both cases.
            this.Visible = false;
            _silentBooking = true;
            _objUI = obj_UI;
            _bookings = arrBookings;
            _workinghours = workinghours;
            if (arrBookings.Count != 0)
                _booking = (Booking)arrBookings[0];
            else
                _booking = null;
            InitializeComponent();

            if (Initialize())
            {
                CreateSMS(_newBookingID, false, false);
            }
            this.Close();
        }
    }
}
