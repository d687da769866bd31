/*
 * Shows ghost-booking lists (waiting list, absentee, canceled, QCS and planned-treatment entries)
 * for one business and employee in an Infragistics grid, and the booked appointments of the
 * clicked entry in a second grid. GetWaitingList is the single load path: it fetches a fresh
 * DataSet, narrows it with the expression built by GetFilter and applied by FilterDataSet, adds
 * display columns and rebinds the grid, whose InitializeLayout handler sets up columns only on the
 * first bind. Delete, absentee letters and handing a selection to the scheduler act on rows whose
 * unbound Choosen checkbox is ticked, while the context menu acts on the clicked row.
 * _ghostBookingDS is replaced on every reload and read by every row action.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Windows.Forms;
using OPUS.UI.Main;
using OPUS.UI.Main.Communication;
using OPUS.UI.General;
using OPUS.UI.Scheduler.Properties;
using OPUS.Data.Scheduler;
using OPUS.DataAccess.Scheduler;
using OPUS.Data.Main;
using OPUS.Main;
using OPUS.Global;
using OPUS.General;
using OPUS.BusinessLogic.Helpers;

using Infragistics.Win;
using Infragistics.Win.UltraWinGrid;
using OPUS.UI.Scheduler.Reports;
using System.Linq;

namespace OPUS.UI.Scheduler
{
    /// <summary>
    ///  frmWatchList
    /// </summary>
    public partial class frmWatchList : OPUS.UI.General.frmBase
    {
        private System.Windows.Forms.Label lblPatient;
        /// <summary>
        /// lblSelected1 to lblSelected4 are filled by gridWatchList_MouseDown with the clicked
        /// row's customer number, displayed name, work phone and mobile phone; 3 and 4 are blanked
        /// first and stay empty when the cell value is null.
        /// </summary>
        private Label lblSelected1;
        private Panel panel1;
        private Label lblSelected3;
        private Label lblSelected2;
        private Label lblSelected4;

        #region Member variables

        /// <summary>
        /// Scheduler UI passed in by the constructor; it supplies the waiting-list category
        /// DataSet, returns the ghost-booking DataSet with its pride string applied, saves and
        /// refreshes bookings, prints absentee letters and receives the chosen ghost list in
        /// GetSelectedCustomers.
        /// </summary>
        UIScheduler _schedulerUI;

        /// <summary>
        /// DataSet from the last GetWaitingList call: its GhostBooking table backs gridWatchList,
        /// its Booking table feeds gridAppointments, and its Period table and BookingHistory
        /// relation are read for absentee letters and customer selection. Each reload replaces it
        /// with a new instance, so the columns added during a load are added once per instance.
        /// </summary>
        System.Data.DataSet _ghostBookingDS;
        /// <summary>
        /// GhostBookingID whose bookings gridAppointments shows; 0 means none. MouseDown reloads
        /// the appointments only when the clicked row's ID differs, and cmdSelectShow_Click resets
        /// it so the next click always reloads.
        /// </summary>
        int _ghostBookingID;

        /// <summary>
        /// Global singleton for the active business, employee, customer and the web services;
        /// several handlers shadow it with a local taken from the same Instance call.
        /// </summary>
        private OpusGlobal _opusGlb = OpusGlobal.Instance();

        /// <summary>
        /// List type chosen by the caller; it decides which type checkboxes Load ticks and, for
        /// QCS, that InitializeDates looks forward and GetWaitingList sends no date range.
        /// </summary>
        OPUS.Main.eWatchList _typeOfList;
        /// <summary>
        /// Mode chosen by the caller; in the select-customers view the Select patients button is
        /// shown and GetSelectedCustomers acts, in the waiting-list view that method does nothing.
        /// </summary>
        OPUS.Main.eWaitingListMode _listMode;
        /// <summary>
        /// True while Load fills the business combo, so cboBusiness_SelectedIndexChanged does not
        /// refill employees before Load calls FillCboEmployee itself.
        /// </summary>
        private bool _loadingData;

        /// <summary>
        /// Set to 1..4 (activate, delete, write note, delete note) by the context menu Click and
        /// Popup handlers; MouseDown zeroes it, shows the menu and then switches on it, so 0 means
        /// no item was chosen.
        /// </summary>
        int _menuIndex;

        /// <summary>
        /// Becomes true after the first GetWaitingList; from then on gridWatchList_InitializeLayout
        /// skips its column setup on every bind.
        /// </summary>
        private bool _initWaitingList;
        /// <summary>
        /// False until a row's appointments are bound; while false,
        /// gridAppointments_InitializeLayout configures the layout. MouseDown sets it after binding
        /// and cmdSelectShow_Click clears it together with the data source.
        /// </summary>
        private bool _initAppointments;
        private OpusLabel lblTotalAmount;
        private OpusDateTimePicker dateFrom;
        private OpusDateTimePicker dateTo;
        private OpusLabel lblListDateTo;
        private OpusCheckBox chkListDateTo;

        /// <summary>
        /// Patients added with the + button; bound to lstPatients through RefreshPatientList and,
        /// while Absentee is ticked, turned into an Actor_ID IN filter. Adding the same patient
        /// twice gives two entries.
        /// </summary>
        private List<CboItemOpus> _patientList = new List<CboItemOpus>();
        /// <summary>
        /// Calendar communication templates loaded by FillChkLstTemplates, without the All entry;
        /// SetAbsenteeColumns maps an AbsentCodeY number to a template name through it.
        /// </summary>
        private List<CboItemOpus> _templateList = new List<CboItemOpus>();
        /// <summary>
        /// Reentrancy guard shared by the four ItemCheck handlers and the constructor's combo
        /// loading; while true those handlers ignore the event, so their own check changes do not
        /// recurse.
        /// </summary>
        private bool _loading;

        /// <summary>
        /// Localized dialog texts filled by Translate from resources; they stay empty until
        /// Translate has run.
        /// </summary>
        private string _resMsgContinue = "";
        private string _resMsgNewAppointment = "";
        private string _resMsgWhenSaving = "";
        private string _resMsgDelete = "";
        private string _resMsgDeleteNote = "";
        private string _resMsgNoRow = "";
        private string _resMsgDeletePlannedTreatments = "";

        #endregion

        #region Member Controls
        internal OpusComboBox cboBusiness;
        internal OpusComboBox cboEmployee;
        internal OpusLabel lblBusiness;
        internal OpusLabel lblEmployee;
        internal OpusGroupBox grpActor;
        internal OpusCheckBox chkAll;
        internal OpusCheckBox chkAbsentee;
        internal OpusCheckBox chkCanceled;
        internal OpusCheckBox chkWaitingList;
        internal OpusCheckBox chkQCS;
        internal OpusCheckBox chkPlanned;
        internal OpusGroupBox grpListType;
        internal OpusButton cmdClose;
        internal OpusButton cmdDelete;
        internal OpusButton cmdPrint;
        internal OpusButton cmdSelectShow;
        private Infragistics.Win.UltraWinGrid.UltraGrid gridWatchList;
        public OpusContextMenu cmnuWaitingList;
        public OpusMenuItem mnuActivatePatient;
        public OpusMenuItem mnuDelete;
        private OpusMenuItem mnuWriteNote;
        private OpusMenuItem mnuDeleteNote;
        internal OpusButton cmdSelectPatients;
        private Infragistics.Win.UltraWinGrid.UltraGrid gridAppointments;
        internal OpusCheckBox chkActive;
        internal OpusButton cmdPrintAbsentee;
        internal OpusGroupBox opusGroupBox1;
        /// <summary>
        /// Checked combos for category, priority and difficulty: item 0 is the All entry and every
        /// other item's ID equals its index, which GetFilter relies on when it passes the ID to
        /// GetItemChecked.
        /// </summary>
        private OpusCheckedComboBox chkcboWaitinglistCategory;
        private OpusCheckedComboBox chkcboPrio;
        private OpusCheckedComboBox chkcboDifficulty;
        public OpusLabel lblWaitinglistCategory;
        public OpusLabel lblDifficulty;
        public OpusLabel lblPriority;
        public OpusCheckBox chkShortNotice;
        private OpusButton btnAddPatient;
        private OpusButton btnRemovePatient;
        private OpusListBox lstPatients;
        private OpusLabel lblPatients;
        private OpusCheckBox chkShowHidden;
        /// <summary>
        /// ListView with checkboxes used as the absentee template filter; item 0 is All and every
        /// item's Tag is a CboItemOpus whose ID is the template number.
        /// </summary>
        private System.Windows.Forms.ListView chkLstTemplates;
        private OpusLabel lblTemplateType;
        #endregion

        #region Constructor

        /// <summary>
        /// Initializes a new instance of frmWatchList
        /// </summary>
        protected frmWatchList()
            : this(null, default(OPUS.Main.eWatchList), default(OPUS.Main.eWaitingListMode))
        {
            // Chains to the public constructor with a null scheduler and default list type and
            // mode; the body throws NotSupportedException, so no instance comes back through this
            // overload.
            throw new System.NotSupportedException();
        }


        /// <summary>
        /// Constructor
        /// </summary>
        public frmWatchList(UIScheduler schedulerUI, OPUS.Main.eWatchList typeOfList, OPUS.Main.eWaitingListMode listMode)
        {
            // The three fields are set before Translate and SetListingMode, which both read
            // _listMode.
            _schedulerUI = schedulerUI;
            _typeOfList = typeOfList;
            _listMode = listMode;

            // Controls must exist before Translate, SetPermissions, SetListingMode and the Load
            // methods touch them.
            InitializeComponent();

            Translate();
            SetPermissions();
            SetListingMode();

            InitializeDates();

            // _loading is raised around the three combo loaders so the SetItemChecked(0, true)
            // each one performs is ignored by the ItemCheck handlers.
            _loading = true;
            LoadDifficulty();
            LoadPriority();
            LoadWaitinglistCategory();
            _loading = false;
        }



        /// <summary>
        /// Presets the range only while the From box is ticked, which the designer makes its
        /// initial state: QCS looks forward from today twelve months, every other type back six
        /// months to today. GetWaitingList never sends the range for QCS.
        /// </summary>
        private void InitializeDates()
        {
            if (chkListDateTo.Checked)
            {
                if (_typeOfList == eWatchList.QCS)
                {
                    dateFrom.Value = DateTime.Today;
                    dateTo.Value = DateTime.Today.AddMonths(12);
                }
                else
                {
                    dateFrom.Value = DateTime.Today.AddMonths(-6);
                    dateTo.Value = DateTime.Today;
                }
            }
            
        }

        #endregion

        /// <summary>
        /// Select-customers mode shows the Select patients button; waiting-list mode hides it and
        /// moves Select/Show so both right edges line up.
        /// </summary>
        private void SetListingMode()
        {
            if (_listMode == OPUS.Main.eWaitingListMode.prbSelectCustomersView)
            {
                this.cmdSelectPatients.Visible = true;
            }
            else if (_listMode == OPUS.Main.eWaitingListMode.prbWaitingListView)
            {
                this.cmdSelectPatients.Visible = false;
                // New Left is the hidden button's Left plus the width difference; with widths 85
                // and 75 and Left 1093 this gives 1103, so Select/Show ends at x 1178 exactly
                // where the hidden button did.
                this.cmdSelectShow.Left = this.cmdSelectPatients.Left + (this.cmdSelectPatients.Width - this.cmdSelectShow.Width);
            }
        }

        #region Member methods

        #region GetWaitingList
        /// <summary>
        /// Runs once when the form loads: styles both grids, sizes an MDI child, fills the
        /// business, employee and template controls, ticks the type boxes matching _typeOfList and
        /// loads the list.
        /// </summary>
        private void frmWatchList_Load(object sender, System.EventArgs e)
        {
            OpusGlobal _opusGlb = OpusGlobal.Instance();

            this.gridWatchList.DisplayLayout.Override.RowSelectors = DefaultableBoolean.False;
            this.gridAppointments.DisplayLayout.Override.RowSelectors = DefaultableBoolean.False;

            this.gridAppointments.DisplayLayout.CaptionVisible = DefaultableBoolean.True;
            this.gridAppointments.Text = Properties.Resources.frmWatchList_Appointments;

            // Suppresses the business combo's change handler while LoadCboBusiness and the
            // SelectedValue assignment change its selection; FillCboEmployee is then called once
            // explicitly.
            _loadingData = true;

            /* Fix "Wrong" size of form */
            if (this.IsMdiChild)
            {
                // As an MDI child the form is placed at the top-left and fills the parent's client
                // area minus 6 pixels of width and minus 104 (5 + 95 + 4) pixels of height.
                this.Left = 0;
                this.Top = 0;
                this.Width = this.MdiParent.ClientSize.Width - 6;
                this.Height = this.MdiParent.ClientSize.Height - (5 + 95 + 4);
            }

            LoadComboBox.LoadCboBusiness(ref this.cboBusiness, true, false, false);
            this.cboBusiness.SelectedValue = _opusGlb.ActiveBusiness.ActorID;

            this.FillCboEmployee();

            // Templates come from the active business and employee in the global object, not from
            // the combos.
            this.FillChkLstTemplates();


            _loadingData = false;

            // Waitinglist_ALL ticks All and all five type boxes; other values tick one box.
            // Setting Checked in code does not raise Click, so chkAll_Click and chkbox_Click do
            // not run here.
            switch (_typeOfList)
            {
                case eWatchList.Absentee:
                    this.chkAbsentee.Checked = true;
                    break;
                case eWatchList.Canceled:
                    this.chkCanceled.Checked = true;
                    break;
                case eWatchList.Waitinglist:
                    this.chkWaitingList.Checked = true;
                    break;
                case eWatchList.QCS:
                    this.chkQCS.Checked = true;
                    break;
                case eWatchList.PlannedTreatment:
                    this.chkPlanned.Checked = true;
                    break;
                case eWatchList.Waitinglist_ALL:
                    this.chkAll.Checked = true;
                    this.chkAbsentee.Checked = true;
                    this.chkCanceled.Checked = true;
                    this.chkWaitingList.Checked = true;
                    this.chkQCS.Checked = true;
                    this.chkPlanned.Checked = true;
                    break;
            }
            // This first load binds the grid while _initWaitingList is still false, so
            // InitializeLayout runs its full column setup.
            GetWaitingList();
        }

        /// <summary>
        /// Reloads with the current criteria; the appointments grid is cleared and both appointment
        /// markers are reset, so the next row click rebinds it and reruns its layout setup.
        /// </summary>
        private void cmdSelectShow_Click(object sender, System.EventArgs e)
        {
            _initAppointments = false;
            _ghostBookingID = 0;
            this.gridAppointments.DataSource = null;
            this.GetWaitingList();
        }

        /// <summary>
        /// Rebuilds the list in a fixed order: fetch, filter, decorate, bind. Keep, Phones and
        /// BirthDateText are added to the fresh DataSet before binding because InitializeLayout and
        /// the column visibility lines below use them. Any exception goes to HandleError, and the
        /// finally block still restores the cursor, updates the delete button and marks the layout
        /// as initialized.
        /// </summary>
        private void GetWaitingList()
        {
            Cursor oldCursor = Cursor.Current;
            // Sätt muspekaren till väntepekare
            Cursor.Current = Cursors.WaitCursor;

            // Records the ticked types as a bit mask now, so a later print header describes this
            // load rather than the checkboxes at print time.
            checkWatchListTypeForPrint();

            try
            {
                // Förberedelser innan jag hämtar GhostBooking från databasen
                // Bestäm typ av urval som ska göras. Voi all, ta fram allt med >GetData<
                WaitingListDataSelection bookingSelect = WaitingListDataSelection.GetData;

                // Läs in BussinessID och EmployeeID ifrån ComBoBoxarna
                int businessID = this.cboBusiness.SelectedValue != null ? (int)this.cboBusiness.SelectedValue : -1;
                // A combo without selection sends -1 for its ID, here and for the business above;
                // customerID is always 0.
                int employeeID = this.cboEmployee.SelectedValue != null ? (int)this.cboEmployee.SelectedValue : -1;

                int customerID = 0;
               

                DateTime? from = null;
                DateTime? to = null;
                // A date range is sent only when the From box is ticked and the list type is not
                // QCS; otherwise both bounds stay null.
                if (_typeOfList != eWatchList.QCS && chkListDateTo.Checked)
                {
                    from = this.dateFrom.Value;
                    // The To bound is pushed to the end of the chosen day, so a To value at 00:00
                    // becomes 23:59:59 of that same day and the whole day is included.
                    to = this.dateTo.Value.AddHours(23).AddMinutes(59).AddSeconds(59);
                }

                // Hämta en GhostBookingDataSet från databasen m h a WaitingListFetcher och en funktion SelectGhostBooking
                WaitingListFetcher ghostBookingFetcher = new WaitingListFetcher();
                // The server side filters by business, employee, customer, the Only active
                // patients box and the optional range; every other criterion is applied locally by
                // GetFilter.
                _ghostBookingDS = ghostBookingFetcher.SelectGhostBookingDynamicWithinDates(bookingSelect, businessID, employeeID, customerID, this.chkActive.Checked, from, to);

                string filter = "";
                // GetFilter runs only when rows came back; with an empty string FilterDataSet
                // keeps all rows.
                if (_ghostBookingDS.Tables["GhostBooking"].Rows.Count != 0)
                    filter = this.GetFilter();

                this.FilterDataSet(filter);

                // PhoneContact and TemplateType are filled only when Absentee is ticked, the same
                // condition that shows their columns below.
                if (this.chkAbsentee.Checked)
                    this.SetAbsenteeColumns();

                // The scheduler UI returns the DataSet used from here on; Phones and BirthDateText
                // are added to that instance before it is bound.
                _ghostBookingDS = _schedulerUI.CreatePrideStringOnGhostBookingDataSets(_ghostBookingDS);
                this.AddPhoneStringOnGhostBookingDataSets();
                this.SetAddressProtectionOnGhostBookingDataSets();

                // The count shown is the number of GhostBooking rows left after filtering.
                this.gridWatchList.DataSource = _ghostBookingDS.Tables["GhostBooking"].DefaultView;
                this.lblTotalAmount.Text = Properties.Resources.frmTreatment_lblNoOf_Text + ": " + _ghostBookingDS.Tables["GhostBooking"].Rows.Count.ToString();
                // Band 1 is a child band built from the DataSet's relations; hiding it leaves only
                // GhostBooking rows on screen.
                this.gridWatchList.DisplayLayout.Bands[1].Hidden = true;

                bool hideAbsenteeColumns = !this.chkAbsentee.Checked;

                this.gridWatchList.DisplayLayout.Bands[0].Columns["AnnouncedDidNotTurnedUp"].Hidden = hideAbsenteeColumns;
                this.gridWatchList.DisplayLayout.Bands[0].Columns["PhoneContact"].Hidden = hideAbsenteeColumns;
                this.gridWatchList.DisplayLayout.Bands[0].Columns["TemplateType"].Hidden = hideAbsenteeColumns;
                // Keep is the helper column that FilterDataSet adds and is never shown.
                this.gridWatchList.DisplayLayout.Bands[0].Columns["Keep"].Hidden = true;

                this.SetAbsenteePrint();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
            finally
            {
                // These steps also run after an error, so the delete button and the Print absentee
                // letter button always match the grid's current state.
                Cursor.Current = oldCursor;
                SetDeleteEnabled();
                this._initWaitingList = true;
                this.SetAbsenteePrint();
            }
        }

        /// <summary>
        /// Fills the display columns PhoneContact and TemplateType of the GhostBooking rows from
        /// the numeric codes AbsentCodeX and AbsentCodeY. X values ContactReached and
        /// ContactNotReached become localized texts and any other value leaves the cell unchanged.
        /// Y is a template number looked up in _templateList; when no template has that number,
        /// First throws and the empty catch leaves TemplateType as it was.
        /// </summary>
        private void SetAbsenteeColumns()
        {
            DataSet ds = _ghostBookingDS;

            if (ds.Tables.Contains("GhostBooking"))
            {
                foreach (DataRowView rowView in ds.Tables["GhostBooking"].DefaultView)
                {
                    // Blank or whitespace codes are skipped; a value int.Parse rejects throws out
                    // to GetWaitingList's handler.
                    if (!string.IsNullOrWhiteSpace(rowView["AbsentCodeX"].ToString()))
                    {
                        int absentCodeX = int.Parse(rowView["AbsentCodeX"].ToString());

                        if (absentCodeX == (int)CancelAbsentType.ContactReached)
                            rowView["PhoneContact"] = Properties.Resources.frmWatchList_ContactReached;
                        else if (absentCodeX == (int)CancelAbsentType.ContactNotReached)
                            rowView["PhoneContact"] = Properties.Resources.frmWatchList_ContactNotReached;
                    }

                    if (!string.IsNullOrWhiteSpace(rowView["AbsentCodeY"].ToString()))
                    {
                        int templateNo = int.Parse(rowView["AbsentCodeY"].ToString());

                        try
                        {
                            CboItemOpus cboItem = _templateList.Where(x => x.ID == templateNo).First();
                            if (cboItem != null)
                            {
                                rowView["TemplateType"] = cboItem.DisplayedName;
                            }
                        }
                        catch
                        {

                        }
                    }
                }
            }
        }

        #endregion

        #region Inputfields
        /// <summary>
        /// Refills employees when the user changes business; ignored while Load is filling the
        /// combo.
        /// </summary>
        private void cboBusiness_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            if (_loadingData == false)
                FillCboEmployee();
        }

        /// <summary>
        /// Loads the employees of the selected business, -1 when none is selected, and preselects
        /// the active employee. If SelectedIndex is still -1 after that and the list has items, the
        /// first item is chosen; an empty list is left without selection.
        /// </summary>
        private void FillCboEmployee()
        {
            OpusGlobal _opusGlb = OpusGlobal.Instance();

            int businessID = this.cboBusiness.SelectedValue != null ? (int)this.cboBusiness.SelectedValue : -1;

            LoadComboBox.LoadCboEmployee(ref this.cboEmployee, businessID, true, false, false, false);

            this.cboEmployee.SelectedValue = _opusGlb.ActiveEmployee.ActorID;

            if (cboEmployee.SelectedIndex == -1 && cboEmployee.Items.Count != 0)
            {
                cboEmployee.SelectedIndex = 0;
            }
        }

        /// <summary>
        /// Builds the template filter list: an All item with ID 0, checked, followed by one item
        /// per calendar communication template of the active business and employee. Each template
        /// item's CboItemOpus carries its template number, GUID and name and is also appended to
        /// _templateList.
        /// </summary>
        private void FillChkLstTemplates()
        {
            this.chkLstTemplates.Columns.Add("TemplateName");
            // The single column is the list width minus 4 pixels minus a vertical scrollbar's
            // width; for the 218-pixel list and a 17-pixel scrollbar that is 197.
            this.chkLstTemplates.Columns[0].Width = chkLstTemplates.Columns[0].Width = this.chkLstTemplates.Width - 4 - System.Windows.Forms.SystemInformation.VerticalScrollBarWidth;

            int businessID = _opusGlb.ActiveBusiness.ActorID;
            int employeeID = _opusGlb.ActiveEmployee.ActorID;

            DataSet dsCommunicationTemplates = _opusGlb.MainWebService.GetCommunicationTemplates(businessID, employeeID, CommunicationTemplateType.Calendar, false);

            System.Windows.Forms.ListViewItem item;

            item = new System.Windows.Forms.ListViewItem(Properties.Resources.frmWatchList_cbo_ALL);
            item.Tag = new CboItemOpus(0, Properties.Resources.frmWatchList_cbo_ALL);
            item.ToolTipText = Properties.Resources.frmWatchList_cbo_ALL;

            chkLstTemplates.Items.Clear();
            chkLstTemplates.Items.Add(item);

            // Checking item 0 raises chkLstTemplates_ItemCheck; with no other items yet it has
            // nothing to uncheck.
            chkLstTemplates.Items[0].Checked = true;

            DataTable dt = dsCommunicationTemplates.Tables[0];

            if (dt.Rows.Count > 0)
            {
                foreach (DataRow dr in dt.Rows)
                {
                    int templateNo = OpusConvertDBNull.NullToInt(dr["TemplateNo"]);
                    string templateName = dr["TemplateName"].ToString();

                    CboItemOpus obj = new CboItemOpus(templateNo, (Guid)dr["CommunicationTemplateGUID"], templateName);

                    item = new System.Windows.Forms.ListViewItem(templateName);
                    item.Tag = obj;
                    item.ToolTipText = templateName;

                    chkLstTemplates.Items.Add(item);
                    _templateList.Add(obj);
                }
            }
        }
        #endregion

        #region Grid events and methods
        /// <summary>
        /// Runs the column setup only on the first bind, while _initWaitingList is false. Every
        /// column of every band is hidden first, three unbound columns are added (Choosen as a
        /// checkbox, ListType and ShortNoticeText, which InitializeRow fills), and then a fixed set
        /// is shown, ordered, made multi-line and captioned. Phones, BirthDateText and Keep are
        /// added by GetWaitingList before binding, so this handler depends on that order.
        /// </summary>
        private void gridWatchList_InitializeLayout(object sender, Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs e)
        {
            if (this._initWaitingList == false)
            {
                e.Layout.AutoFitStyle = AutoFitStyle.ExtendLastColumn;
                e.Layout.Override.RowSizing = RowSizing.AutoFree;
                e.Layout.Override.HeaderClickAction = HeaderClickAction.SortMulti;

                foreach (Infragistics.Win.UltraWinGrid.UltraGridBand band in this.gridWatchList.DisplayLayout.Bands)
                {
                    foreach (UltraGridColumn column in band.Columns)
                        column.Hidden = true;
                }

                Infragistics.Win.UltraWinGrid.UltraGridBand tmpBand;
                tmpBand = e.Layout.Bands[0];
                tmpBand.Columns["RegDate"].Format = "d";
                tmpBand.Columns["AnnouncedDidNotTurnedUp"].Format = "d";
                tmpBand.Columns.Add("Choosen", "");
                tmpBand.Columns["Choosen"].DataType = typeof(bool);
                tmpBand.Columns["Choosen"].Style = Infragistics.Win.UltraWinGrid.ColumnStyle.CheckBox;
                tmpBand.Columns.Add("ListType", "");
                tmpBand.Columns["ListType"].DataType = typeof(string);
                tmpBand.Columns.Add("ShortNoticeText", "");
                tmpBand.Columns["ShortNoticeText"].DataType = typeof(string);

                // Only Choosen is editable by click; every other cell is select-only, which
                // together with BeforeCellActivate leaves the checkbox as the only editable cell.
                foreach (Infragistics.Win.UltraWinGrid.UltraGridBand band in this.gridWatchList.DisplayLayout.Bands)
                {
                    foreach (UltraGridColumn column in band.Columns)
                    {
                        if (column.Key == "Choosen")
                        {
                            column.CellClickAction = CellClickAction.Edit;
                            column.CellActivation = Activation.AllowEdit;
                        }
                        else
                        {
                            column.CellClickAction = CellClickAction.CellSelect;
                            column.CellActivation = Activation.NoEdit;
                        }
                    }
                }

                tmpBand.Columns["Choosen"].Hidden = false;
                tmpBand.Columns["ListType"].Hidden = false;
                tmpBand.Columns["RegDate"].Hidden = false;
                tmpBand.Columns["CustomerNo"].Hidden = false;
                tmpBand.Columns["DisplayedPersonalNo"].Hidden = false;
                // Net result: DisplayedPersonalNo, DisplayedName and Phones stay hidden, and names
                // and phones appear as the separate LastName, FirstName, Work, Home and Mobile
                // columns.
                tmpBand.Columns["DisplayedPersonalNo"].Hidden = true;
                tmpBand.Columns["BirthDateText"].Hidden = false;
                tmpBand.Columns["PersonalNo"].Hidden = false;
                tmpBand.Columns["DisplayedName"].Hidden = true;
                tmpBand.Columns["LastName"].Hidden = false;
                tmpBand.Columns["FirstName"].Hidden = false;
                tmpBand.Columns["Work"].Hidden = false;
                tmpBand.Columns["Home"].Hidden = false;
                tmpBand.Columns["Mobile"].Hidden = false;
                tmpBand.Columns["Phones"].Hidden = true;
                tmpBand.Columns["EmpRegDisplayedName"].Hidden = false;
                tmpBand.Columns["EmpDisplayedName"].Hidden = false;
                tmpBand.Columns["Priority"].Hidden = false;
                tmpBand.Columns["Duration"].Hidden = false;
                tmpBand.Columns["Description"].Hidden = false;
                tmpBand.Columns["Notes"].Hidden = false;
                tmpBand.Columns["ShortNoticeText"].Hidden = false;
                tmpBand.Columns["BookingDate"].Hidden = false;
                tmpBand.Columns["Difficulty"].Hidden = false;
                tmpBand.Columns["WaitinglistCategoryName"].Hidden = false;
                tmpBand.Columns["Pride"].Hidden = false;

                // VisiblePosition sets the left-to-right order; the absentee columns PhoneContact,
                // AnnouncedDidNotTurnedUp and TemplateType sit near the end and are shown or
                // hidden by GetWaitingList.
                tmpBand.Columns["Choosen"].Header.VisiblePosition = 0;
                tmpBand.Columns["ListType"].Header.VisiblePosition = 1;
                tmpBand.Columns["RegDate"].Header.VisiblePosition = 2;
                tmpBand.Columns["CustomerNo"].Header.VisiblePosition = 3;
                tmpBand.Columns["DisplayedPersonalNo"].Header.VisiblePosition = 4;
                tmpBand.Columns["BirthDateText"].Header.VisiblePosition = 4;
                tmpBand.Columns["PersonalNo"].Header.VisiblePosition = 5;
                tmpBand.Columns["DisplayedName"].Header.VisiblePosition = 6;
                tmpBand.Columns["LastName"].Header.VisiblePosition = 7;
                tmpBand.Columns["FirstName"].Header.VisiblePosition = 8;
                tmpBand.Columns["Work"].Header.VisiblePosition = 9;
                tmpBand.Columns["Home"].Header.VisiblePosition = 10;
                tmpBand.Columns["Mobile"].Header.VisiblePosition = 11;
                tmpBand.Columns["Phones"].Header.VisiblePosition = 12;
                tmpBand.Columns["Description"].Header.VisiblePosition = 13;
                tmpBand.Columns["EmpRegDisplayedName"].Header.VisiblePosition = 14;
                tmpBand.Columns["EmpDisplayedName"].Header.VisiblePosition = 15;
                tmpBand.Columns["WaitinglistCategoryName"].Header.VisiblePosition = 16;
                tmpBand.Columns["Difficulty"].Header.VisiblePosition = 17;
                tmpBand.Columns["Priority"].Header.VisiblePosition = 18;
                tmpBand.Columns["BookingDate"].Header.VisiblePosition = 19;
                tmpBand.Columns["ShortNoticeText"].Header.VisiblePosition = 20;
                tmpBand.Columns["Duration"].Header.VisiblePosition = 21;
                tmpBand.Columns["Notes"].Header.VisiblePosition = 22;
                tmpBand.Columns["Actor_ID"].Header.VisiblePosition = 23;
                tmpBand.Columns["PhoneContact"].Header.VisiblePosition = 24;
                tmpBand.Columns["AnnouncedDidNotTurnedUp"].Header.VisiblePosition = 25;
                tmpBand.Columns["TemplateType"].Header.VisiblePosition = 26;
                tmpBand.Columns["Pride"].Header.VisiblePosition = 27;

                tmpBand.Columns["Choosen"].CellMultiLine = DefaultableBoolean.True;
                tmpBand.Columns["RegDate"].CellMultiLine = DefaultableBoolean.True;
                tmpBand.Columns["CustomerNo"].CellMultiLine = DefaultableBoolean.True;
                tmpBand.Columns["DisplayedPersonalNo"].CellMultiLine = DefaultableBoolean.True;
                tmpBand.Columns["BirthDateText"].CellMultiLine = DefaultableBoolean.True;
                tmpBand.Columns["PersonalNo"].CellMultiLine = DefaultableBoolean.True;
                tmpBand.Columns["LastName"].CellMultiLine = DefaultableBoolean.True;
                tmpBand.Columns["FirstName"].CellMultiLine = DefaultableBoolean.True;
                tmpBand.Columns["Work"].CellMultiLine = DefaultableBoolean.True;
                tmpBand.Columns["Home"].CellMultiLine = DefaultableBoolean.True;
                tmpBand.Columns["Mobile"].CellMultiLine = DefaultableBoolean.True;
                tmpBand.Columns["EmpRegDisplayedName"].CellMultiLine = DefaultableBoolean.True;
                tmpBand.Columns["EmpDisplayedName"].CellMultiLine = DefaultableBoolean.True;
                tmpBand.Columns["Priority"].CellMultiLine = DefaultableBoolean.True;
                tmpBand.Columns["ShortNoticeText"].CellMultiLine = DefaultableBoolean.True;
                tmpBand.Columns["Duration"].CellMultiLine = DefaultableBoolean.True;
                tmpBand.Columns["Notes"].CellMultiLine = DefaultableBoolean.True;
                tmpBand.Columns["Description"].CellMultiLine = DefaultableBoolean.True;

                // ColResize sets the fixed column widths now that the columns exist.
                this.ColResize();

                tmpBand.Columns["ListType"].Header.Caption = Properties.Resources.frmWatchList_gridType;
                tmpBand.Columns["ListType"].Header.ToolTipText = Properties.Resources.frmWatchList_gridType;
                tmpBand.Columns["RegDate"].Header.Caption = General.Properties.Resources.ResText_Date;
                tmpBand.Columns["RegDate"].Header.ToolTipText = General.Properties.Resources.ResText_Date;
                tmpBand.Columns["CustomerNo"].Header.Caption = General.Properties.Resources.ResText_PatientNo;
                tmpBand.Columns["CustomerNo"].Header.ToolTipText = General.Properties.Resources.ResText_PatientNumber;
                tmpBand.Columns["DisplayedPersonalNo"].Header.Caption = General.Properties.Resources.ResText_SSN;
                tmpBand.Columns["DisplayedPersonalNo"].Header.ToolTipText = General.Properties.Resources.ResText_SSN;
                tmpBand.Columns["BirthDateText"].Header.Caption = General.Properties.Resources.ResText_BirthDate;
                tmpBand.Columns["BirthDate"].Header.ToolTipText = General.Properties.Resources.ResText_BirthDate;
                tmpBand.Columns["PersonalNo"].Header.Caption = General.Properties.Resources.ResText_PersonalNo;
                tmpBand.Columns["DisplayedName"].Header.Caption = General.Properties.Resources.ResText_Name;
                tmpBand.Columns["DisplayedName"].Header.ToolTipText = General.Properties.Resources.ResText_Name;
                tmpBand.Columns["LastName"].Header.Caption = General.Properties.Resources.ResText_LastName;
                tmpBand.Columns["LastName"].Header.ToolTipText = General.Properties.Resources.ResText_LastName;
                tmpBand.Columns["FirstName"].Header.Caption = General.Properties.Resources.ResText_FirstName;
                tmpBand.Columns["FirstName"].Header.ToolTipText = General.Properties.Resources.ResText_FirstName;
                tmpBand.Columns["Work"].Header.Caption = General.Properties.Resources.ResText_Work;
                tmpBand.Columns["Work"].Header.ToolTipText = General.Properties.Resources.ResText_Work;
                tmpBand.Columns["Home"].Header.Caption = General.Properties.Resources.ResText_Home;
                tmpBand.Columns["Home"].Header.ToolTipText = General.Properties.Resources.ResText_Home;
                tmpBand.Columns["Mobile"].Header.Caption = General.Properties.Resources.ResText_Mobile;
                tmpBand.Columns["Mobile"].Header.ToolTipText = General.Properties.Resources.ResText_Mobile;
                tmpBand.Columns["Phones"].Header.Caption = General.Properties.Resources.ResText_Phone;
                tmpBand.Columns["Phones"].Header.ToolTipText = General.Properties.Resources.ResText_Phone;
                tmpBand.Columns["EmpRegDisplayedName"].Header.Caption = Properties.Resources.frmWatchList_gridAssigned;
                tmpBand.Columns["EmpRegDisplayedName"].Header.ToolTipText = Properties.Resources.frmWatchList_gridAssigned;
                tmpBand.Columns["EmpDisplayedName"].Header.Caption = Properties.Resources.frmWatchList_gridAppointmentTo;
                tmpBand.Columns["EmpDisplayedName"].Header.ToolTipText = Properties.Resources.frmWatchList_gridAppointmentTo;
                tmpBand.Columns["Priority"].Header.Caption = Properties.Resources.frmWatchList_gridPriority;
                tmpBand.Columns["Priority"].Header.ToolTipText = Properties.Resources.frmWatchList_gridPriority;
                tmpBand.Columns["Difficulty"].Header.ToolTipText = Properties.Resources.frmBooking_lblDifficulty_Text;
                tmpBand.Columns["Difficulty"].Header.Caption = Properties.Resources.frmBooking_lblDifficulty_Text;
                tmpBand.Columns["WaitinglistCategoryName"].Header.Caption = Properties.Resources.frmBooking_lblWaitinglistCategory_Text;
                tmpBand.Columns["WaitinglistCategoryName"].Header.ToolTipText = Properties.Resources.frmBooking_lblWaitinglistCategory_Text;
                tmpBand.Columns["ShortNoticeText"].Header.Caption = Properties.Resources.frmWatchList_gridShortNotice;
                tmpBand.Columns["ShortNoticeText"].Header.ToolTipText = Properties.Resources.frmBooking_chkShortNotice_Text;
                tmpBand.Columns["Duration"].Header.Caption = Properties.Resources.ResText_MinutesShort;
                tmpBand.Columns["Duration"].Header.ToolTipText = Properties.Resources.ResText_Minutes;
                tmpBand.Columns["Notes"].Header.Caption = Properties.Resources.frmWatchList_gridNotes;
                tmpBand.Columns["Notes"].Header.ToolTipText = Properties.Resources.frmWatchList_gridNotes;
                tmpBand.Columns["BookingDate"].Header.Caption = Properties.Resources.frmWatchList_BookingDate;
                tmpBand.Columns["BookingDate"].Header.ToolTipText = Properties.Resources.frmWatchList_BookingDate;
                tmpBand.Columns["AnnouncedDidNotTurnedUp"].Header.Caption = Properties.Resources.rptAppointments_arlblAnnounced_Text;
                tmpBand.Columns["AnnouncedDidNotTurnedUp"].Header.ToolTipText = Properties.Resources.rptAppointments_arlblAnnounced_Text;
                tmpBand.Columns["PhoneContact"].Header.Caption = Properties.Resources.frmWatchList_PhoneContact;
                tmpBand.Columns["TemplateType"].Header.Caption = Properties.Resources.frmWatchList_TemplateType;
                tmpBand.Columns["Description"].Header.Caption = Properties.Resources.frmAppointments_gridAppText;
                tmpBand.Columns["Description"].Header.ToolTipText = Properties.Resources.frmAppointments_gridAppText;

                // Users cannot resize columns, there is one row scroll region, and the grid shows
                // a single band.
                e.Layout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.None;

                e.Layout.MaxRowScrollRegions = 1;
                e.Layout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand;
            }
        }

        /// <summary>
        /// Applies fixed widths to each grid that has a data source. In the watch list,
        /// EmpRegDisplayedName and EmpDisplayedName get LastName plus 40, that is 100 pixels, and
        /// Notes, Description and Pride get LastName's 60. In the appointments grid Description
        /// takes what is left after Start, Duration, BookingEmployee and 50 pixels, never less than
        /// 100.
        /// </summary>
        private void ColResize()
        {
            if (this.gridWatchList.DataSource != null)
            {
                gridWatchList.DisplayLayout.Bands[0].Columns["Choosen"].Width = 25;
                gridWatchList.DisplayLayout.Bands[0].Columns["Choosen"].Hidden = false;

                gridWatchList.DisplayLayout.Bands[0].Columns["ListType"].Width = 35;
                gridWatchList.DisplayLayout.Bands[0].Columns["RegDate"].Width = 65;
                gridWatchList.DisplayLayout.Bands[0].Columns["CustomerNo"].Width = 45;
                gridWatchList.DisplayLayout.Bands[0].Columns["DisplayedPersonalNo"].Width = 95;
                gridWatchList.DisplayLayout.Bands[0].Columns["BirthDateText"].Width = 75;
                gridWatchList.DisplayLayout.Bands[0].Columns["PersonalNo"].Width = 75;
                gridWatchList.DisplayLayout.Bands[0].Columns["DisplayedName"].Width = 120;
                gridWatchList.DisplayLayout.Bands[0].Columns["Work"].Width = 80;
                gridWatchList.DisplayLayout.Bands[0].Columns["Home"].Width = 60;
                gridWatchList.DisplayLayout.Bands[0].Columns["Mobile"].Width = 80;
                gridWatchList.DisplayLayout.Bands[0].Columns["Phones"].Width = 220;
                gridWatchList.DisplayLayout.Bands[0].Columns["Priority"].Width = 50;
                gridWatchList.DisplayLayout.Bands[0].Columns["ShortNoticeText"].Width = 40;
                gridWatchList.DisplayLayout.Bands[0].Columns["Duration"].Width = 40;
                gridWatchList.DisplayLayout.Bands[0].Columns["BookingDate"].Width = 70;

                gridWatchList.DisplayLayout.Bands[0].Columns["LastName"].Width = 60;
                gridWatchList.DisplayLayout.Bands[0].Columns["FirstName"].Width = 60;
                gridWatchList.DisplayLayout.Bands[0].Columns["EmpRegDisplayedName"].Width = gridWatchList.DisplayLayout.Bands[0].Columns["LastName"].Width + 40;
                gridWatchList.DisplayLayout.Bands[0].Columns["EmpDisplayedName"].Width = gridWatchList.DisplayLayout.Bands[0].Columns["LastName"].Width + 40;
                gridWatchList.DisplayLayout.Bands[0].Columns["Notes"].Width = gridWatchList.DisplayLayout.Bands[0].Columns["LastName"].Width;
                gridWatchList.DisplayLayout.Bands[0].Columns["Description"].Width = gridWatchList.DisplayLayout.Bands[0].Columns["LastName"].Width;
                gridWatchList.DisplayLayout.Bands[0].Columns["Pride"].Width = gridWatchList.DisplayLayout.Bands[0].Columns["LastName"].Width;
            }

            if (this.gridAppointments.DataSource != null)
            {
                gridAppointments.DisplayLayout.Bands[0].Columns["Start"].Width = 100;
                gridAppointments.DisplayLayout.Bands[0].Columns["Duration"].Width = 40;
                gridAppointments.DisplayLayout.Bands[0].Columns["BookingEmployee"].Width = 250;

                // Example: a 1201-pixel grid gives 1201 − 100 − 40 − 250 − 50 = 761; any grid
                // narrower than 540 pixels would give under 100 and is raised to 100.
                int colWidth = (this.gridAppointments.Width - gridAppointments.DisplayLayout.Bands[0].Columns["Start"].Width - gridAppointments.DisplayLayout.Bands[0].Columns["Duration"].Width -
                                gridAppointments.DisplayLayout.Bands[0].Columns["BookingEmployee"].Width - 50) / 1;

                if (colWidth < 100) colWidth = 100;

                gridAppointments.DisplayLayout.Bands[0].Columns["Description"].Width = colWidth;
            }
        }


        private void cmdClose_Click(object sender, System.EventArgs e)
        {
            this.Close();
        }

        /// <summary>
        /// PrintGrid switches to a wait cursor; on error the cursor is reset here before
        /// HandleError, because PrintGrid's own reset is skipped.
        /// </summary>
        private void cmdPrint_Click(object sender, System.EventArgs e)
        {
            try
            {
                PrintGrid();
            }
            catch (System.Exception ex)
            {
                this.Cursor = System.Windows.Forms.Cursors.Default;
                HandleError(ex);
            }
        }

        /// <summary>
        /// Cancels activation of every cell except Choosen and activates the row instead, so clicks
        /// select rows while only the checkbox cell enters edit mode.
        /// </summary>
        private void gridWatchList_BeforeCellActivate(object sender, Infragistics.Win.UltraWinGrid.CancelableCellEventArgs e)
        {
            if (e.Cell.Column != this.gridWatchList.DisplayLayout.Bands[0].Columns["Choosen"])
            {
                e.Cancel = true;
                e.Cell.Row.Activate();
            }
        }

        /// <summary>
        /// Handles left and right clicks on a watch-list row. The row is found from the last UI
        /// element the pointer entered, directly or through its RowUIElement ancestor; clicks
        /// outside a row, or where AdjustableElementFromPoint finds an element, return at once. A
        /// click on a different ghost booking rebinds the appointments grid and patient labels; a
        /// right click then shows the context menu and runs the chosen action, while a left click
        /// ends by updating the delete button.
        /// </summary>
        private void gridWatchList_MouseDown(object sender, System.Windows.Forms.MouseEventArgs e)
        {
            OpusGlobal _opusGlb = OpusGlobal.Instance();

            Infragistics.Win.UltraWinGrid.UltraGrid myGrid = sender as Infragistics.Win.UltraWinGrid.UltraGrid;
            Infragistics.Win.UIElement elemLastEntered = myGrid.DisplayLayout.UIElement.LastElementEntered;

            RowUIElement elemRow = null;

            if (elemLastEntered != null)
            {
                if (elemLastEntered is Infragistics.Win.UltraWinGrid.RowUIElement)
                    elemRow = (Infragistics.Win.UltraWinGrid.RowUIElement)elemLastEntered;
                else
                    elemRow = (Infragistics.Win.UltraWinGrid.RowUIElement)elemLastEntered.GetAncestor(typeof(Infragistics.Win.UltraWinGrid.RowUIElement));
            }

            if (elemRow == null) return;

            Infragistics.Win.UltraWinGrid.UltraGridRow row = (Infragistics.Win.UltraWinGrid.UltraGridRow)elemRow.GetContext(typeof(Infragistics.Win.UltraWinGrid.UltraGridRow));

            if (row == null) return;

            System.Drawing.Point ptMouseInGrid = myGrid.PointToClient(System.Windows.Forms.Control.MousePosition);
            if (elemLastEntered.AdjustableElementFromPoint(ptMouseInGrid) != null) return;

            // Hämta bokningar som gäller för den här spökbokningen och som infaller under det här dagsträcket
            if (_ghostBookingID != (int)row.Cells["GhostBookingID"].Value)
            {
                // The ID is stored first, so further clicks on the same row skip this reload
                // block.
                _ghostBookingID = (int)row.Cells["GhostBookingID"].Value;

                // Hämta bokningar som gäller för den här spökbokningen och som infaller under det här dagsträcket
                // En dataview med alla bokningar som löper under tiden för urvalet
                System.Data.DataView dv = _ghostBookingDS.Tables["Booking"].DefaultView;
                // Vad skall väljas, värdet i tabellen "Patient2Booking" på fältet "Status" skall ha värdet "1"
                dv.RowFilter = "GhostBookingID = " + _ghostBookingID.ToString() + " AND Status = " + ((int)OPUS.Main.eBookingStatus.Booked).ToString();
                // Och den dataview som då uppstår matas in i datagriden
                this.gridAppointments.DataSource = dv;

                this.lblSelected1.Text = row.Cells["CustomerNo"].Value.ToString();
                this.lblSelected2.Text = row.Cells["DisplayedName"].Value.ToString();

                this.lblSelected3.Text = "";
                this.lblSelected4.Text = "";

                // Work and Mobile show as label:number only when the cell value is not null;
                // otherwise their labels stay blank.
                if (row.Cells["Work"].Value != null)
                    this.lblSelected3.Text = GetString("ResText_Work", "Work", false) + ":" + row.Cells["Work"].Value.ToString();

                if (row.Cells["Mobile"].Value != null)
                    this.lblSelected4.Text = GetString("ResText_Mobile", "Mobile", false) + ":" + row.Cells["Mobile"].Value.ToString();

                // The bind above ran the appointments layout setup; from now on later binds skip
                // it until cmdSelectShow_Click clears the flag.
                _initAppointments = true;

            }

            // If it is a right mouse button click then call the context menu
            if (e.Button == System.Windows.Forms.MouseButtons.Right)
            {
                // _menuIndex is cleared before showing the menu and set by the item handlers;
                // Application.DoEvents lets pending menu events run before the switch reads it.
                // Closing the menu without a choice keeps 0, which matches no case.
                _menuIndex = 0;
                // ptMouseInGrid is in grid client coordinates; adding the grid's Left and Top
                // turns it into form coordinates for Show(this, …).
                cmnuWaitingList.Show(this, new System.Drawing.Point(ptMouseInGrid.X + gridWatchList.Left, ptMouseInGrid.Y + gridWatchList.Top));
                System.Windows.Forms.Application.DoEvents();

                switch (_menuIndex)
                {
                    // Makes the clicked row's Actor_ID the active customer.
                    case 1:
                        _opusGlb.ChangeActiveCustomer(sender, (int)row.Cells["Actor_ID"].Value, false);
                        break;
                    // Asks, deletes the ghost booking through DeleteWaitingList and reloads;
                    // Refresh repaints the form after the dialog closes.
                    case 2:
                        DialogResult result = UserMessage.ShowQuestion(this, _resMsgDelete);
                        this.Refresh();
                        if (result == DialogResult.Yes)
                        {
                            DeleteWaitingList(row);
                            GetWaitingList();
                        }
                        break;
                    // Opens the note editor with the current note, reloads, then activates,
                    // selects and scrolls to the same row position. The position is restored, not
                    // the GhostBookingID, so when the reload reorders or removes rows another
                    // record can end up selected.
                    case 3:
                        int index = row.Index;
                        new frmWaitingListNote((int)row.Cells["GhostBookingID"].Value, row.Cells["Notes"].Value.ToString()).ShowDialog();
                        GetWaitingList();
                        this.gridWatchList.Rows[index].Activate();
                        DeselectRows();
                        gridWatchList.Rows[index].Selected = true;
                        gridWatchList.ActiveRowScrollRegion.FirstRow = gridWatchList.Rows[index];

                        break;
                    // Asks, then clears the note by saving an empty string for the ghost booking,
                    // and reloads.
                    case 4:
                        DialogResult result2 = UserMessage.ShowQuestion(this, _resMsgDeleteNote);
                        this.Refresh();
                        if (result2 == DialogResult.Yes)
                        {
                            _opusGlb.SchedulerWebService.UpdateWaitingListNote((int)row.Cells["GhostBookingID"].Value, "");
                            GetWaitingList();
                        }

                        break;
                }
                // Right clicks return here, so only left clicks reach SetDeleteEnabled below.
                return;
            }

            SetDeleteEnabled();
        }

        /// <summary>
        /// Clears the selection of every top-level row so exactly one row can be selected again
        /// afterwards.
        /// </summary>
        private void DeselectRows()
        {
            foreach (Infragistics.Win.UltraWinGrid.UltraGridRow row in gridWatchList.Rows)
            {
                row.Selected = false;
            }
        }

        /// <summary>
        /// A double click on a row makes its patient the active customer. The row lookup matches
        /// MouseDown; the scroll position read before the call is restored after it and the row is
        /// selected again.
        /// </summary>
        private void gridWatchList_MouseDoubleClick(object sender, System.Windows.Forms.MouseEventArgs e)
        {
            Infragistics.Win.UltraWinGrid.UltraGrid myGrid = sender as Infragistics.Win.UltraWinGrid.UltraGrid;

            int scrollPosition = myGrid.DisplayLayout.RowScrollRegions[0].ScrollPosition;

            Infragistics.Win.UIElement elemLastEntered = myGrid.DisplayLayout.UIElement.LastElementEntered;

            RowUIElement elemRow = null;

            if (elemLastEntered != null)
            {
                if (elemLastEntered is Infragistics.Win.UltraWinGrid.RowUIElement)
                    elemRow = (Infragistics.Win.UltraWinGrid.RowUIElement)elemLastEntered;
                else
                    elemRow = (Infragistics.Win.UltraWinGrid.RowUIElement)elemLastEntered.GetAncestor(typeof(Infragistics.Win.UltraWinGrid.RowUIElement));
            }

            if (elemRow == null) return;

            Infragistics.Win.UltraWinGrid.UltraGridRow row = (Infragistics.Win.UltraWinGrid.UltraGridRow)elemRow.GetContext(typeof(Infragistics.Win.UltraWinGrid.UltraGridRow));

            if (row == null) return;

            System.Drawing.Point ptMouseInGrid = myGrid.PointToClient(System.Windows.Forms.Control.MousePosition);
            if (elemLastEntered.AdjustableElementFromPoint(ptMouseInGrid) != null) return;


            _opusGlb.ChangeActiveCustomer(sender, (int)row.Cells["Actor_ID"].Value, false);

            myGrid.DisplayLayout.RowScrollRegions[0].ScrollPosition = scrollPosition;
            row.Selected = true;
        }

        /// <summary>
        /// The Click handlers only record the choice for MouseDown's switch.
        /// </summary>
        private void mnuActivatePatient_Click(object sender, System.EventArgs e)
        {
            _menuIndex = 1;
        }

        private void mnuDelete_Click(object sender, System.EventArgs e)
        {
            _menuIndex = 2;
        }


        private void mnuWriteNote_Click(object sender, EventArgs e)
        {
            _menuIndex = 3;
        }

        private void mnuDeleteNote_Click(object sender, EventArgs e)
        {
            _menuIndex = 4;
        }


        /// <summary>
        /// The Popup handlers forward to the Click handlers, so either event records the same
        /// number.
        /// </summary>
        private void mnuActivatePatient_Popup(object sender, System.EventArgs e)
        {
            mnuActivatePatient_Click(sender, e);
        }

        private void mnuDelete_Popup(object sender, System.EventArgs e)
        {
            mnuDelete_Click(sender, e);
        }

        private void mnuWriteNote_Popup(object sender, System.EventArgs e)
        {
            mnuWriteNote_Click(sender, e);
        }

        private void mnuDeleteNote_Popup(object sender, System.EventArgs e)
        {
            mnuDeleteNote_Click(sender, e);
        }

        #endregion

        #region Buttons
        private void cmdDelete_Click(object sender, System.EventArgs e)
        {
            Delete();
        }

        /// <summary>
        /// Acts on ticked rows. Absentee rows are not deleted but marked hidden with flag 1 through
        /// the scheduler web service; all other types go through DeleteWaitingList. Each kind asks
        /// one question, on its first ticked row, and answering No stops the whole loop while rows
        /// already handled stay changed. The list reloads only when something changed; an empty
        /// grid shows the no-row warning instead.
        /// </summary>
        private void Delete()
        {
            if (this.gridWatchList.Rows.Count != 0)
            {
                bool anyRowDeleted = false;
                bool anyRowHidden = false;
                bool questionToHide = true, questionDelete = true;

                foreach (Infragistics.Win.UltraWinGrid.UltraGridRow row in this.gridWatchList.Rows)
                {
                    if ((bool)row.Cells["Choosen"].Value == true)
                    {
                        // GhostType is converted to a byte and compared with the Absentee value of
                        // eWatchList.
                        if (Convert.ToByte(row.Cells["GhostType"].Value) == (byte)eWatchList.Absentee)
                        {
                            if (questionToHide)
                            {
                                DialogResult userChoice = UserMessage.ShowQuestion(this, Properties.Resources.frmWatchList_HideRowsQuestion);
                                this.Refresh();

                                if (userChoice == DialogResult.No)
                                    break;

                                questionToHide = false;
                            }

                            _opusGlb.SchedulerWebService.UpdateWaitingListHidden((int)row.Cells["GhostBookingID"].Value, 1);
                            anyRowHidden = true;
                        }
                        else
                        {
                            if (questionDelete)
                            {
                                DialogResult userChoice = UserMessage.ShowQuestion(this, _resMsgDelete);
                                this.Refresh();

                                if (userChoice == DialogResult.No)
                                    break;

                                questionDelete = false;
                            }

                            this.DeleteWaitingList(row);
                            anyRowDeleted = true;
                        }
                    }
                }

                if (anyRowDeleted || anyRowHidden)
                    this.GetWaitingList();
            }
            else
            {
                UserMessage.ShowWarning(this, _resMsgNoRow);
            }
        }

        /// <summary>
        /// Prints the rows in the grid as a rptWatchList preview; nothing happens when no data is
        /// bound or the grid is empty. The data is copied from the bound DataView after sorting it
        /// like the grid. The grid is switched to print columns, phones merged into Phones and the
        /// checkbox hidden, and stays that way after printing; each visible column goes into cols
        /// keyed by VisiblePosition, which SortedDictionary keeps in left-to-right order.
        /// </summary>
        private void PrintGrid()
        {
            if (this.gridWatchList.DataSource != null && this.gridWatchList.Rows.Count != 0)
            {
                this.Cursor = System.Windows.Forms.Cursors.WaitCursor;

                SortedDictionary<int, string> cols = new SortedDictionary<int, string>();

                DataSet dsPrint = new DataSet();

                DataView dv = (DataView)this.gridWatchList.DataSource;
                // Sorting the bound view also re-sorts the grid on screen, since it is the same
                // DataView.
                dv.Sort = this.GetGridSortstring();

                dsPrint.Tables.Add(dv.ToTable());

                this.gridWatchList.DisplayLayout.Rows.Band.Columns["Work"].Hidden = true;
                this.gridWatchList.DisplayLayout.Rows.Band.Columns["Home"].Hidden = true;
                this.gridWatchList.DisplayLayout.Rows.Band.Columns["Mobile"].Hidden = true;
                this.gridWatchList.DisplayLayout.Rows.Band.Columns["Phones"].Hidden = false;
                this.gridWatchList.DisplayLayout.Rows.Band.Columns["Choosen"].Hidden = true;

                foreach (Infragistics.Win.UltraWinGrid.UltraGridColumn col in this.gridWatchList.Rows.Band.Columns)
                {
                    if (col.Hidden == false)
                    {
                        // SortedDictionary.Add throws when two visible columns report the same
                        // VisiblePosition; cmdPrint_Click then hands the error to HandleError.
                        cols.Add(col.Header.VisiblePosition, col.ToString());
                    }
                }

                rptWatchList report = new rptWatchList(dsPrint, "GhostBooking", cols);
                // The header shows the business and employee combo texts, today's short date and
                // the types recorded by checkWatchListTypeForPrint at the last load.
                report.SetHeaders(Properties.Resources.frmWatingList_reportHeader_Text, this.cboBusiness.Text, this.cboEmployee.Text, DateTime.Now.ToShortDateString(), this.getWatchListTypeForPrint());

                PrintUI.PrintReport(report, PrintType.Preview);
                this.Cursor = System.Windows.Forms.Cursors.Default;
            }
        }

        /// <summary>
        /// Builds a DataView sort string from only the first sorted grid column, such as LastName
        /// DESC; a column without a direction indicator gives just its key, and no sorted column
        /// gives an empty string.
        /// </summary>
        private string GetGridSortstring()
        {
            string sortString = "";

            if (this.gridWatchList.Rows.Band.SortedColumns.Count < 1)
                return "";

            UltraGridColumn gc = this.gridWatchList.Rows.Band.SortedColumns[0];
            sortString = gc.Key;

            if (gc.SortIndicator == SortIndicator.Ascending)
                sortString += " ASC";
            else if (gc.SortIndicator == SortIndicator.Descending)
                sortString += " DESC";

            return sortString;
        }
        #endregion

        /// <summary>
        /// Divides a width by 4 and rounds to whole pixels; Math.Round rounds halves to even by
        /// default, so 90 gives 22.5 and then 22, and 94 gives 23.5 and then 24.
        /// </summary>
        private int GetColumnWidth(int width)
        {
            const int NumColumns = 4;

            // We get an odd looking printout with awfully wide columns.
            // Less confusing if we truncate the column width.

            return (int)Math.Round(width / (float)NumColumns, 0);
        }

        /// <summary>
        /// Copies All's new state to all five type boxes, including the Planned box the designer
        /// hides.
        /// </summary>
        private void chkAll_Click(object sender, System.EventArgs e)
        {
            this.chkWaitingList.Checked = this.chkAll.Checked;
            this.chkAbsentee.Checked = this.chkAll.Checked;
            this.chkCanceled.Checked = this.chkAll.Checked;
            this.chkPlanned.Checked = this.chkAll.Checked;
            this.chkQCS.Checked = this.chkAll.Checked;
        }

        #region GhostWaitingList
        /// <summary>
        /// Fills the unbound display cells of each top-level row as the grid initializes it.
        /// ShortNoticeText gets the localized Yes when ShortNotice is true and is empty otherwise.
        /// ListType gets the left part of the type's checkbox resource through
        /// Functions.GetLeftText, while Translate uses the right part of the same resource for the
        /// checkbox label; an unknown GhostType shows n/a.
        /// </summary>
        private void gridWatchList_InitializeRow(object sender, Infragistics.Win.UltraWinGrid.InitializeRowEventArgs e)
        {
            if (e.Row.Band.Index == 0)
            {
                // The cast needs ShortNotice to hold a bool in every top-level row.
                if ((bool)e.Row.Cells["ShortNotice"].Value == true)
                {
                    e.Row.Cells["ShortNoticeText"].Value = Properties.Resources.frmBooking_opYes_Text;
                }
                else
                {
                    e.Row.Cells["ShortNoticeText"].Value = "";
                }

                // GhostType is unboxed as a byte and then converted to eWatchList for the switch.
                byte ghostType = (byte)e.Row.Cells["GhostType"].Value;
                string ghostTypeStr = "";

                switch ((eWatchList)Convert.ToInt16(ghostType))
                {
                    case eWatchList.Absentee:
                        ghostTypeStr = Functions.GetLeftText(Properties.Resources.frmWatchList_chkAbsentee_Text);
                        break;
                    case eWatchList.Canceled:
                        ghostTypeStr = Functions.GetLeftText(Properties.Resources.frmWatchList_chkCancelled_Text);
                        break;
                    case eWatchList.PlannedTreatment:
                        ghostTypeStr = Functions.GetLeftText(Properties.Resources.frmWatchList_chkPlanned_Text);
                        break;
                    case eWatchList.QCS:
                        ghostTypeStr = Functions.GetLeftText(Properties.Resources.frmWatchList_chkQCS_Text);
                        break;
                    case eWatchList.Waitinglist:
                        ghostTypeStr = Functions.GetLeftText(Properties.Resources.frmWatchList_chkWaitingList_Text);
                        break;
                    default:
                        ghostTypeStr = "n/a";
                        break;
                }

                e.Row.Cells["ListType"].Value = ghostTypeStr;
            }
        }
        #endregion

        #region gridAppointments events
        /// <summary>
        /// Column setup for the appointments grid while _initAppointments is false: read-only
        /// cells, a single band, and only Start in the general date-time format g, Duration,
        /// BookingEmployee and Description visible in that order, with captions from GetString and
        /// its fallback texts.
        /// </summary>
        private void gridAppointments_InitializeLayout(object sender, Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs e)
        {
            if (this._initAppointments == false)
            {
                e.Layout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn;
                e.Layout.Override.AllowUpdate = DefaultableBoolean.False;
                e.Layout.Override.CellClickAction = CellClickAction.CellSelect;
                e.Layout.Override.RowSizing = RowSizing.AutoFree;
                e.Layout.Override.HeaderClickAction = HeaderClickAction.SortMulti;

                foreach (Infragistics.Win.UltraWinGrid.UltraGridBand band in this.gridAppointments.DisplayLayout.Bands)
                {
                    foreach (UltraGridColumn column in band.Columns)
                        column.Hidden = true;
                }

                e.Layout.Bands[0].Columns["Start"].Format = "g";

                e.Layout.Bands[0].Columns["Duration"].Hidden = false;
                e.Layout.Bands[0].Columns["Start"].Hidden = false;
                e.Layout.Bands[0].Columns["BookingEmployee"].Hidden = false;
                e.Layout.Bands[0].Columns["Description"].Hidden = false;

                e.Layout.Bands[0].Columns["Start"].Header.VisiblePosition = 0;
                e.Layout.Bands[0].Columns["Duration"].Header.VisiblePosition = 1;
                e.Layout.Bands[0].Columns["BookingEmployee"].Header.VisiblePosition = 2;
                e.Layout.Bands[0].Columns["Description"].Header.VisiblePosition = 3;

                e.Layout.Bands[0].Columns["Start"].CellMultiLine = DefaultableBoolean.True;
                e.Layout.Bands[0].Columns["Duration"].CellMultiLine = DefaultableBoolean.True;
                e.Layout.Bands[0].Columns["BookingEmployee"].CellMultiLine = DefaultableBoolean.True;
                e.Layout.Bands[0].Columns["Description"].CellMultiLine = DefaultableBoolean.True;


                ColResize();

                e.Layout.Bands[0].Columns["Start"].Header.Caption = GetString("ResText_Date", "Date", false);
                e.Layout.Bands[0].Columns["Duration"].Header.Caption = GetString("ResText_MinutesShort", "Min", false);
                e.Layout.Bands[0].Columns["BookingEmployee"].Header.Caption = GetString("ResText_Employee", "Provider", false);
                e.Layout.Bands[0].Columns["Description"].Header.Caption = Properties.Resources.frmAppointments_gridAppText;

                e.Layout.Override.AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.None;
                e.Layout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand;
                e.Layout.MaxRowScrollRegions = 1;
            }
        }

        /// <summary>
        /// Recomputes widths on every resize; ColResize skips a grid without data.
        /// </summary>
        private void gridWatchList_Resize(object sender, System.EventArgs e)
        {
            ColResize();
        }


        #endregion

        /// <summary>
        /// When the Choosen checkbox is toggled, its edit text is parsed and written to Value at
        /// once, so SetDeleteEnabled counts the new state instead of the value from before the
        /// edit.
        /// </summary>
        private void gridWatchList_CellChange(object sender, Infragistics.Win.UltraWinGrid.CellEventArgs e)
        {
            if (e.Cell.Column.Key == "Choosen")
            {
                e.Cell.Value = bool.Parse(e.Cell.Text.ToLower());
                SetDeleteEnabled();
            }
        }

        /// <summary>
        /// Enables cmdDelete through the permission provider when at least one row is ticked and
        /// disables it otherwise, then calls ApplyPermissions. Any exception is swallowed, leaving
        /// the button as it was.
        /// </summary>
        private void SetDeleteEnabled()
        {
            try
            {
                bool selectedRows = false;

                foreach (UltraGridRow row in this.gridWatchList.Rows)
                {
                    if ((bool)row.Cells["Choosen"].Value)
                    {
                        selectedRows = true;
                        break;
                    }
                }

                permissionProvider.SetState(cmdDelete, selectedRows);
                permissionProvider.ApplyPermissions();
            }
            catch { }
        }
        #endregion

        #region PermissionHandling
        /// <summary>
        /// Binds cmdDelete to the Patient entity with Write permission and starts it disabled;
        /// SetDeleteEnabled later changes only its state.
        /// </summary>
        private void SetPermissions()
        {
            permissionProvider.SetEntity(this.cmdDelete, Entity.Patient);
            permissionProvider.SetPermission(this.cmdDelete, Permission.Write);
            permissionProvider.SetState(cmdDelete, false);
        }

        #endregion

        #region Translation
        /// <summary>
        /// Sets every visible text from resources and caches the dialog messages into the _resMsg
        /// fields; the constructor calls it before SetListingMode, and errors go to HandleError.
        /// </summary>
        public override void Translate()
        {
            try
            {
                this.Text = Properties.Resources.frmWatchList_Text;
                this.lblPatient.Text = General.Properties.Resources.ResText_Patient;
                this.lblBusiness.Text = General.Properties.Resources.ResText_Business;
                this.lblEmployee.Text = General.Properties.Resources.ResText_Employee;
                this.chkAll.Text = General.Properties.Resources.ResText_All;
                this.chkAbsentee.Text = Functions.GetRightText(Properties.Resources.frmWatchList_chkAbsentee_Text);
                this.chkCanceled.Text = Functions.GetRightText(Properties.Resources.frmWatchList_chkCancelled_Text);
                this.chkWaitingList.Text = Functions.GetRightText(Properties.Resources.frmWatchList_chkWaitingList_Text);
                this.chkQCS.Text = Functions.GetRightText(Properties.Resources.frmWatchList_chkQCS_Text);
                this.chkPlanned.Text = Functions.GetRightText(Properties.Resources.frmWatchList_chkPlanned_Text);
                this.cmdClose.Text = General.Properties.Resources.cmdClose_Text;
                this.toolTip.SetToolTip(this.cmdDelete,  General.Properties.Resources.cmdDelete_Text);
                this.toolTip.SetToolTip(this.cmdPrint,  General.Properties.Resources.cmdPrint_Text);
                this.cmdSelectPatients.Text = Properties.Resources.frmWatchList_cmdSelectPatients_Text;

                // The Select/Show caption depends on _listMode, which the constructor stores
                // before calling Translate.
                if (_listMode == OPUS.Main.eWaitingListMode.prbSelectCustomersView)
                    this.cmdSelectShow.Text = Properties.Resources.frmWatchList_cmdShowList;
                else
                    this.cmdSelectShow.Text = General.Properties.Resources.ResText_Select;

                this.mnuActivatePatient.Text = Properties.Resources.frmWatchList_mnuActivatePatient_Text;
                this.mnuDelete.Text = General.Properties.Resources.cmdDelete_Text;
                this.mnuWriteNote.Text = Properties.Resources.frmWatchList_mnuWriteNote_Text;
                this.mnuDeleteNote.Text = Properties.Resources.frmWatchList_mnuDeleteNote_Text;

                _resMsgContinue = General.Properties.Resources.ResText_MsgContinue;
                _resMsgNewAppointment = Properties.Resources.frmWatchList_MsgNewAppointment;
                _resMsgWhenSaving = Properties.Resources.frmWatchList_MsgWhenSaving;
                _resMsgDelete = Properties.Resources.frmWatchList_MsgRemove;
                _resMsgDeleteNote = Properties.Resources.frmWatchList_MsgDeleteNote;
                _resMsgNoRow = Properties.Resources.frmWatchList_MsgNoRow;
                // The resource holds a literal backslash-n pair; Replace turns it into a real
                // newline for the message box.
                _resMsgDeletePlannedTreatments = Properties.Resources.frmWatchList_MsgDeletePlannedTreatments.Replace("\\n", "\n");

                this.chkActive.Text = Properties.Resources.frmWaitinglist_chkActive;
                this.cmdPrintAbsentee.Text = Properties.Resources.frmCancelBooking_chkAbsenteeReminder_Text;

                lblListDateTo.Text = General.Properties.Resources.ResText_To;
                chkListDateTo.Text = General.Properties.Resources.ResText_From;
                lblPriority.Text = Properties.Resources.frmWatchList_gridPriority;
                lblDifficulty.Text = Properties.Resources.frmBooking_lblDifficulty_Text;
                lblWaitinglistCategory.Text = Properties.Resources.frmBooking_lblWaitinglistCategory_Text;
                chkShortNotice.Text = Properties.Resources.frmBooking_chkShortNotice_Text;
                chkShowHidden.Text = Properties.Resources.frmWatchList_ShowHidden;
                lblPatients.Text = Properties.Resources.frmWatchList_Patients + ":";
                lblTemplateType.Text = Properties.Resources.frmWatchList_TemplateType + ":";
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }
        #endregion

        #region print absentee
        /// <summary>
        /// Print absentee letter is enabled only when Absentee is the one ticked type; All or any
        /// other ticked type disables it.
        /// </summary>
        private void SetAbsenteePrint()
        {
            if (this.chkAbsentee.Checked && !chkAll.Checked && !chkCanceled.Checked && !chkPlanned.Checked && !chkQCS.Checked && !chkWaitingList.Checked)
                this.cmdPrintAbsentee.Enabled = true; 
            else
                this.cmdPrintAbsentee.Enabled = false;
        }
        #endregion

        private void chkbox_Click(object sender, EventArgs e)
        {
            if (chkAll.Checked && !((CheckBox)sender).Checked)
            {
                this.chkAll.Checked = false;
            }            
        }

        /// <summary>
        /// Keeps From not later than To: a From past To drags To along, and dateTo_ValueChanged
        /// does the reverse. The assignment raises the other handler, whose comparison then finds
        /// the values equal and stops.
        /// </summary>
        private void dateFrom_ValueChanged(object sender, EventArgs e)
        {
            if (dateFrom.Value.CompareTo(dateTo.Value) > 0)
                dateTo.Value = dateFrom.Value;
        }

        private void dateTo_ValueChanged(object sender, EventArgs e)
        {
            if (dateTo.Value.CompareTo(dateFrom.Value) < 0)
                dateFrom.Value = dateTo.Value;
        }

        /// <summary>
        /// Ticking the From box resets the range to six months back from the current moment and
        /// enables both pickers; unticking only disables them, and GetWaitingList then sends no
        /// range.
        /// </summary>
        private void chkListDateTo_CheckedChanged(object sender, EventArgs e)
        {
            if (chkListDateTo.Checked)
            {
                dateFrom.Value = DateTime.Now.AddMonths(-6);
                dateTo.Value = DateTime.Now;
                dateFrom.Enabled = true;
                dateTo.Enabled = true;
            }
            else
            {
                dateFrom.Enabled = false;
                dateTo.Enabled = false;
            }
        }

        /// <summary>
        /// Fills the category combo: item 0 is All with ID 0, an empty GUID and a check mark,
        /// followed by the active categories sorted by Name. cnt gives each category an ID equal to
        /// its item index, which GetFilter passes to GetItemChecked, and the GUID is the value that
        /// goes into the filter.
        /// </summary>
        private void LoadWaitinglistCategory()
        {
            // Ställ upp paren
            DataSet ds = _schedulerUI.dsWaitinglistCategory;
            chkcboWaitinglistCategory.Items.Clear();
            chkcboWaitinglistCategory.Items.Add(new CboItemOpus(0, Guid.Empty, Properties.Resources.frmWatchList_cbo_ALL));
            chkcboWaitinglistCategory.SetItemChecked(0, true);


            // Only rows with ACTIVE = 1 from the scheduler UI's category DataSet are offered,
            // sorted by Name.
            DataRow[] rows = ds.Tables["WaitinglistCategory"].Select("ACTIVE = 1", "Name");

            int cnt = 1;

            foreach (DataRow row in rows)
            {
                CboItemOpus item = new CboItemOpus(cnt, new Guid(row["WaitinglistCategoryGUID"].ToString()), row["Name"].ToString());
                cnt++;
                // Lägg till i combo
                chkcboWaitinglistCategory.Items.Add(item);
            }
            chkcboWaitinglistCategory.DisplayMember = "DisplayedName";
            chkcboWaitinglistCategory.ValueMember = "GUID";
        }

        /// <summary>
        /// Priority choices: All with ID 0, then 1 to 10 whose ID, index and text are the same
        /// number, so GetFilter can put the text straight into Priority IN (…).
        /// </summary>
        private void LoadPriority()
        {
            chkcboPrio.Items.Clear();
            chkcboPrio.Items.Add(new CboItemOpus(0, Properties.Resources.frmWatchList_cbo_ALL));
            chkcboPrio.SetItemChecked(0, true);
            for (int i = 1; i <= 10; i++)
            {
                chkcboPrio.Items.Add(new CboItemOpus(i, i.ToString()));
            }
            chkcboPrio.DisplayMember = "DisplayedName";
            chkcboPrio.ValueMember = "ID";
        }

        /// <summary>
        /// Difficulty choices: All with ID 0, then 1 to 5 with ID, index and text equal.
        /// </summary>
        private void LoadDifficulty()
        {
            chkcboDifficulty.Items.Clear();
            chkcboDifficulty.Items.Add(new CboItemOpus(0, Properties.Resources.frmWatchList_cbo_ALL));
            chkcboDifficulty.SetItemChecked(0, true);
            for (int i = 1; i <= 5; i++)
            {
                chkcboDifficulty.Items.Add(new CboItemOpus(i, i.ToString()));
            }
            chkcboDifficulty.DisplayMember = "DisplayedName";
            chkcboDifficulty.ValueMember = "ID";
        }

        /// <summary>
        /// Keeps All and the specific categories apart: ticking All unticks the rest, ticking a
        /// category unticks All, and when CheckedItems is empty at the moment the event is raised
        /// All is ticked again. _loading blocks the events raised by the handler's own
        /// SetItemChecked calls.
        /// </summary>
        private void chkcboWaitinglistCategory_ItemCheck(object sender, System.Windows.Forms.ItemCheckEventArgs e)
        {
            if (!_loading)
            {
                _loading = true;
                if (e.Index == 0 && e.NewValue == CheckState.Checked)
                {
                    for (int i = 1; i < chkcboWaitinglistCategory.Items.Count; i++)
                        chkcboWaitinglistCategory.SetItemChecked(i, false);
                }
                else if (e.NewValue == CheckState.Checked)
                {
                    chkcboWaitinglistCategory.SetItemChecked(0, false);
                }
                else if (chkcboWaitinglistCategory.CheckedItems.Count == 0)
                {
                    chkcboWaitinglistCategory.SetItemChecked(0, true);
                }
                _loading = false;
            }
        }

        /// <summary>
        /// Same All-versus-specific rule as the category handler, applied to difficulty.
        /// </summary>
        private void chkcboDifficulty_ItemCheck(object sender, System.Windows.Forms.ItemCheckEventArgs e)
        {
            if (!_loading)
            {
                _loading = true;
                if (e.Index == 0 && e.NewValue == CheckState.Checked)
                {
                    for (int i = 1; i < chkcboDifficulty.Items.Count; i++)
                        chkcboDifficulty.SetItemChecked(i, false);
                }
                else if (e.NewValue == CheckState.Checked)
                {
                    chkcboDifficulty.SetItemChecked(0, false);
                }
                else if (chkcboDifficulty.CheckedItems.Count == 0)
                {
                    chkcboDifficulty.SetItemChecked(0, true);
                }
                _loading = false;
            }
        }

        /// <summary>
        /// Same All-versus-specific rule, applied to priority.
        /// </summary>
        private void chkcboPrio_ItemCheck(object sender, System.Windows.Forms.ItemCheckEventArgs e)
        {
            if (!_loading)
            {
                _loading = true;
                if (e.Index == 0 && e.NewValue == CheckState.Checked)
                {
                    for (int i = 1; i < chkcboPrio.Items.Count; i++)
                        chkcboPrio.SetItemChecked(i, false);
                }
                else if (e.NewValue == CheckState.Checked)
                {
                    chkcboPrio.SetItemChecked(0, false);
                }
                else if (chkcboPrio.CheckedItems.Count == 0)
                {
                    chkcboPrio.SetItemChecked(0, true);
                }
                _loading = false;
            }
        }

        /// <summary>
        /// Same rule for the template ListView, using each item's Checked property; setting Checked
        /// raises ItemCheck again, which _loading makes the nested call ignore.
        /// </summary>
        private void chkLstTemplates_ItemCheck(object sender, System.Windows.Forms.ItemCheckEventArgs e)
        {
            if (!_loading)
            {
                _loading = true;
                if (e.Index == 0 && e.NewValue == CheckState.Checked)
                {
                    for (int i = 1; i < chkLstTemplates.Items.Count; i++)
                        chkLstTemplates.Items[i].Checked = false;
                }
                else if (e.NewValue == CheckState.Checked)
                {
                    chkLstTemplates.Items[0].Checked = false;
                }
                else if (chkLstTemplates.CheckedItems.Count == 0)
                {
                    chkLstTemplates.Items[0].Checked = true;
                }
                _loading = false;
            }
        }

        #region WatchListTypeForPrint
        /// <summary>
        /// Bit mask of the types ticked at the last GetWaitingList, in watchListType values; read
        /// when the print header is built.
        /// </summary>
        int whichList = 0;

        /// <summary>
        /// Adds one bit per ticked type: Absentee 1, Canceled 2, Planned 4, QCS 8, WaitingList 16;
        /// Absentee and QCS ticked gives 1 + 8 = 9.
        /// </summary>
        private void checkWatchListTypeForPrint()
        {
            whichList = 0;

            if (this.chkAbsentee.Checked)
                whichList = whichList + 1;
            if (this.chkCanceled.Checked)
                whichList = whichList + 2;
            if (this.chkPlanned.Checked)
                whichList = whichList + 4;
            if (this.chkQCS.Checked)
                whichList = whichList + 8;
            if (this.chkWaitingList.Checked)
                whichList = whichList + 16;
        }

        /// <summary>
        /// Turns the mask into checkbox labels joined by a spaced bar, in the order Absentee,
        /// Canceled, QCS, WaitingList; a mask of 9 gives the Absentee label, the bar and the QCS
        /// label, and 0 gives an empty string. The Planned bit produces no text here.
        /// </summary>
        private string getWatchListTypeForPrint()
        {
            string result = "";

            if ((whichList & (int)watchListType.Absentee) == (int)watchListType.Absentee)
            {
                if (result.Length > 0)
                {
                    result = result + " | " + this.chkAbsentee.Text;
                }
                else
                {
                    result = result + this.chkAbsentee.Text;
                }
            }

            if ((whichList & (int)watchListType.Canceled) == (int)watchListType.Canceled)
            {
                if (result.Length > 0)
                {
                    result = result + " | " + this.chkCanceled.Text;
                }
                else
                {
                    result = result + this.chkCanceled.Text;
                }
            }

            if ((whichList & (int)watchListType.QCS) == (int)watchListType.QCS)
            {
                if (result.Length > 0)
                {
                    result = result + " | " + this.chkQCS.Text;
                }
                else
                {
                    result = result + this.chkQCS.Text;
                }
            }

            if ((whichList & (int)watchListType.WaitingList) == (int)watchListType.WaitingList)
            {
                if (result.Length > 0)
                {
                    result = result + " | " + this.chkWaitingList.Text;
                }
                else
                {
                    result = result + this.chkWaitingList.Text;
                }
            }

            return result;
        }


        #endregion

        /// <summary>
        /// Opens the customer search and, on OK with a customer result, loads that patient and
        /// appends an entry showing customer number and displayed name to _patientList, then
        /// rebinds lstPatients. When the fetch returns no Patient row nothing is added.
        /// </summary>
        private void btnAddPatient_Click(object sender, EventArgs e)
        {
            OpusGlobal _opusGlb = OpusGlobal.Instance();

            CustomerSearchResult csr = new SearchUI(ActorType.Customer, true, true, "", "", null, null).SearchCustomer();

            // CustomerSearchResult is a struct (009): never null.
            if (csr.DialogResult == DialogResult.OK)
            {
                if (csr.ActorType == ActorType.Customer)
                {
                    DataSet dsPat = _opusGlb.MainWebService.GetPatientDynamicByID(0, csr.CustomerID);

                    if (dsPat.Tables["Patient"].Rows.Count != 0)
                    {
                        Patient pat = new Patient(dsPat.Tables["Patient"].Rows[0]);

                        string displayedName = pat.CustomerNumber.ToString() + " " + pat.DisplayedName;

                        CboItemOpus item = new CboItemOpus(csr.CustomerID, displayedName);
                        _patientList.Add(item);

                        RefreshPatientList();
                    }
                }
            }
        }

        /// <summary>
        /// Removes the selected entry from _patientList and rebinds; nothing happens without a
        /// selected CboItemOpus.
        /// </summary>
        private void btnRemovePatient_Click(object sender, EventArgs e)
        {
            object o = this.lstPatients.SelectedItem;

            if (o != null && o.GetType() == typeof(CboItemOpus))
            {
                _patientList.Remove((CboItemOpus)o);

                RefreshPatientList();
            }
        }

        /// <summary>
        /// Clearing DataSource before assigning the same list again makes the ListBox rebind and
        /// show the changed contents.
        /// </summary>
        private void RefreshPatientList()
        {
            this.lstPatients.DataSource = null;
            this.lstPatients.DisplayMember = "DisplayedName";
            this.lstPatients.ValueMember = "ID";
            this.lstPatients.DataSource = _patientList;
        }

        /// <summary>
        /// Builds a DataTable.Select expression from the local criteria and joins its parts with
        /// AND. Without All, ticked types form an OR group, and QCS rows also need a BookingDate
        /// not earlier than now. Category, difficulty and priority add IN lists unless their All
        /// item is ticked; template, patient and hidden-row parts apply only with Absentee ticked,
        /// and then to rows of every type. Example: WaitingList and Canceled ticked with Short
        /// notice gives (GhostType = w OR GhostType = c) AND ShortNotice = 1, w and c being the
        /// enum values.
        /// </summary>
        private string GetFilter()
        {
            List<string> filters = new List<string>();

            if (!chkAll.Checked)
            {
                List<string> orFilters = new List<string>();

                if (chkWaitingList.Checked)
                    orFilters.Add("GhostType = " + (int)eWatchList.Waitinglist);
                if (chkAbsentee.Checked)
                    orFilters.Add("GhostType = " + (int)eWatchList.Absentee);
                if (chkCanceled.Checked)
                    orFilters.Add("GhostType = " + (int)eWatchList.Canceled);
                if (chkPlanned.Checked)
                    orFilters.Add("GhostType = " + (int)eWatchList.PlannedTreatment);
                // The current time is written as yyyy-MM-dd HH:mm:ss and compared with BookingDate
                // as a literal in the DataColumn expression.
                if (chkQCS.Checked)
                    orFilters.Add("GhostType = " + (int)eWatchList.QCS + " AND BookingDate >= '" + DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") + "'");

                // GhostType is read as a byte in InitializeRow, so GhostType = -1 matches no row
                // and the list ends up empty when no type is ticked.
                if (orFilters.Count == 0)
                    orFilters.Insert(0, "GhostType = -1");

                filters.Add("(" + String.Join(" OR ", orFilters) + ")");
            }

            if (chkShortNotice.Checked)
                filters.Add("ShortNotice = 1");

            // Skipped while All is ticked; each checked category's GUID becomes a Convert(…,
            // 'System.Guid') literal so it compares with the GUID column.
            if (!chkcboWaitinglistCategory.GetItemChecked(0))
            {
                List<string> values = new List<string>();
                foreach (object o in chkcboWaitinglistCategory.Items)
                {
                    if (chkcboWaitinglistCategory.GetItemChecked((o as CboItemOpus).ID))
                        values.Add("Convert('" + (o as CboItemOpus).GUID + "', 'System.Guid')");
                }
                if (values.Count > 0)
                    filters.Add("WaitinglistCategory_GUID IN (" + String.Join(", ", values) + ")");
            }

            // The item texts are the difficulty numbers themselves; difficulties 2 and 4 give
            // Difficulty IN (2, 4).
            if (!chkcboDifficulty.GetItemChecked(0))
            {
                List<string> values = new List<string>();
                foreach (object o in chkcboDifficulty.Items)
                {
                    if (chkcboDifficulty.GetItemChecked((o as CboItemOpus).ID))
                        values.Add((o as CboItemOpus).DisplayedName);
                }
                if (values.Count > 0)
                    filters.Add("Difficulty IN (" + String.Join(", ", values) + ")");
            }

            // Priorities 1 and 10 give Priority IN (1, 10).
            if (!chkcboPrio.GetItemChecked(0))
            {
                List<string> values = new List<string>();
                foreach (object o in chkcboPrio.Items)
                {
                    if (chkcboPrio.GetItemChecked((o as CboItemOpus).ID))
                        values.Add((o as CboItemOpus).DisplayedName);
                }
                if (values.Count > 0)
                    filters.Add("Priority IN (" + String.Join(", ", values) + ")");
            }

            if (chkAbsentee.Checked)
            {
                // Item 0 is unchecked when this runs, so only real template numbers from the
                // checked items' Tags enter the AbsentCodeY list.
                if (!chkLstTemplates.Items[0].Checked)
                {
                    List<int> values = new List<int>();

                    foreach (System.Windows.Forms.ListViewItem item in chkLstTemplates.Items)
                    {
                        if (item.Checked)
                            values.Add(((CboItemOpus)item.Tag).ID);
                    }
                    if (values.Count > 0)
                        filters.Add("AbsentCodeY IN (" + String.Join(", ", values) + ")");
                }

                // lstPatients is bound to _patientList; an empty list adds no patient restriction.
                if (lstPatients.Items.Count > 0)
                {
                    List<int> values = new List<int>();
                    foreach (CboItemOpus o in lstPatients.Items)
                    {
                        values.Add(o.ID);
                    }

                    filters.Add("Actor_ID IN (" + String.Join(", ", values) + ")");
                }

                // Unless Show hidden rows is ticked, only rows whose HiddenRow is below 1 remain.
                if (!chkShowHidden.Checked)
                {
                    filters.Add("HiddenRow < 1");
                }

            }

            // With no parts the result is an empty string, which FilterDataSet treats as keep
            // every row.
            return String.Join(" AND ", filters);

        }

        /// <summary>
        /// Adds a Phones column and fills each row with its non-empty numbers in the order home,
        /// work, mobile, each as short label, colon, number and a trailing space, separated by line
        /// breaks. A row with home and mobile only gets two lines; a row without numbers gets an
        /// empty string. PrintGrid shows Phones, while the screen grid shows the separate columns.
        /// </summary>
        private void AddPhoneStringOnGhostBookingDataSets()
        {
            _ghostBookingDS.Tables["GhostBooking"].Columns.Add("Phones");
            string phones;
            foreach (DataRow row in _ghostBookingDS.Tables["GhostBooking"].Rows)
            {
                // Start to build string
                phones = "";

                if (row["Home"].ToString() != "") // Build the string
                    phones += General.Properties.Resources.ResText_HomeShort + ":" + row["Home"].ToString() + " ";

                if (row["Work"].ToString() != "")
                {
                    if (phones != "")
                        phones += Environment.NewLine;
                    phones += General.Properties.Resources.ResText_WorkShort + ":" + row["Work"].ToString() + " ";
                }
                if (row["Mobile"].ToString() != "")
                {
                    if (phones != "")
                        phones += Environment.NewLine;
                    phones += General.Properties.Resources.ResText_MobileShort + ":" + row["Mobile"].ToString() + " ";
                }
                row["Phones"] = phones; // Set the calculated for the strings
            }
        }

        /// <summary>
        /// Adds BirthDateText and handles address-protected patients: first and last name are
        /// rewritten by AddressProtection.GetPatientNamesReverseOrder, DisplayedName by
        /// GetPatientName, and personal numbers, birth date text and the three phone columns are
        /// blanked. Other rows get BirthDateText as the short date of BirthDate, or DBNull when
        /// BirthDate is missing.
        /// </summary>
        private void SetAddressProtectionOnGhostBookingDataSets()
        {
            _ghostBookingDS.Tables["GhostBooking"].Columns.Add("BirthDateText");

            foreach (DataRow gbRow in _ghostBookingDS.Tables["GhostBooking"].Rows)
            {
                byte addressProtection = OpusConvertDBNull.NullToByte(gbRow["AddressProtection"]);

                if (AddressProtection.HasAddressProtection(addressProtection))
                {
                    // Fix name of customer on list

                    string firstName = Convert.ToString(gbRow["Firstname"]);
                    string lastName = Convert.ToString(gbRow["Lastname"]);

                    AddressProtection.GetPatientNamesReverseOrder(ref firstName, ref lastName, addressProtection);

                    gbRow["Firstname"] = firstName;
                    gbRow["Lastname"] = lastName;
                    gbRow["DisplayedName"] = AddressProtection.GetPatientName(Convert.ToString(gbRow["DisplayedName"]), addressProtection);
                    gbRow["DisplayedPersonalNo"] = "";
                    gbRow["BirthDateText"] = "";
                    gbRow["PersonalNo"] = "";
                    gbRow["Home"] = "";
                    gbRow["Work"] = "";
                    gbRow["Mobile"] = "";
                }
                else
                {
                    gbRow["BirthDateText"] = (gbRow["BirthDate"] != DBNull.Value ? Convert.ToDateTime(gbRow["BirthDate"]).ToString("d") : DBNull.Value);
                }
            }
        }

        /// <summary>
        /// Narrows the GhostBooking table to rows matching filter. Zero matches clear every table
        /// of the DataSet; matching every row returns with nothing changed. Otherwise every row
        /// sharing a GhostBookingID with a match gets Keep = 1, unmarked rows are deleted, and
        /// AcceptChanges commits the deletions so those rows leave the table and its DefaultView.
        /// </summary>
        private void FilterDataSet(string filter)
        {
            // Keep is added as a string column holding DBNull in every row, which the delete pass
            // below tests for.
            _ghostBookingDS.Tables["GhostBooking"].Columns.Add("Keep");
            DataRow[] corrRows = _ghostBookingDS.Tables["GhostBooking"].Select(filter);

            if (corrRows.Length == 0)
            {
                // Empty dataset
                foreach (DataTable dt in _ghostBookingDS.Tables)
                    dt.Rows.Clear();
                return;
            }
            else if (corrRows.Length == _ghostBookingDS.Tables["GhostBooking"].Rows.Count)
            {
                // The rows are the same so do nothing
                return;
            }

            // Add the distinct rows to one table
            foreach (DataRow row in corrRows)
            {
                // Marking by GhostBookingID also keeps any other row carrying the same ID as a
                // matched row.
                DataRow[] parent = _ghostBookingDS.Tables["GhostBooking"].Select("GhostBookingID = " + row["GhostBookingID"].ToString());
                foreach (DataRow parentRow in parent)
                    parentRow["Keep"] = 1;
            }

            // Remove the non distinct rows
            foreach (DataRow row in _ghostBookingDS.Tables["GhostBooking"].Rows)
            {
                if (row["Keep"] == DBNull.Value)
                    row.Delete();
            }
            _ghostBookingDS.AcceptChanges();
        }

        #region "Component Designer generated code"        
        /// <summary> 
        /// Required method for Designer support - do not modify 
        /// the contents of this method with the code editor.
        /// </summary>
        void InitializeComponent() {
            this.cboBusiness = new OPUS.UI.General.OpusComboBox();
            this.cboEmployee = new OPUS.UI.General.OpusComboBox();
            this.lblBusiness = new OPUS.UI.General.OpusLabel();
            this.lblEmployee = new OPUS.UI.General.OpusLabel();
            this.grpActor = new OPUS.UI.General.OpusGroupBox();
            this.chkListDateTo = new OPUS.UI.General.OpusCheckBox();
            this.lblListDateTo = new OPUS.UI.General.OpusLabel();
            this.dateTo = new OPUS.UI.General.OpusDateTimePicker();
            this.dateFrom = new OPUS.UI.General.OpusDateTimePicker();
            this.chkAll = new OPUS.UI.General.OpusCheckBox();
            this.chkAbsentee = new OPUS.UI.General.OpusCheckBox();
            this.chkWaitingList = new OPUS.UI.General.OpusCheckBox();
            this.chkCanceled = new OPUS.UI.General.OpusCheckBox();
            this.chkQCS = new OPUS.UI.General.OpusCheckBox();
            this.chkPlanned = new OPUS.UI.General.OpusCheckBox();
            this.grpListType = new OPUS.UI.General.OpusGroupBox();
            this.chkShowHidden = new OPUS.UI.General.OpusCheckBox();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.cmdDelete = new OPUS.UI.General.OpusButton();
            this.cmdPrint = new OPUS.UI.General.OpusButton();
            this.cmdSelectShow = new OPUS.UI.General.OpusButton();
            this.gridWatchList = new Infragistics.Win.UltraWinGrid.UltraGrid();
            this.cmnuWaitingList = new OPUS.UI.General.OpusContextMenu();
            this.mnuActivatePatient = new OPUS.UI.General.OpusMenuItem();
            this.mnuDelete = new OPUS.UI.General.OpusMenuItem();
            this.mnuWriteNote = new OPUS.UI.General.OpusMenuItem();
            this.mnuDeleteNote = new OPUS.UI.General.OpusMenuItem();
            this.cmdSelectPatients = new OPUS.UI.General.OpusButton();
            this.gridAppointments = new Infragistics.Win.UltraWinGrid.UltraGrid();
            this.chkActive = new OPUS.UI.General.OpusCheckBox();
            this.cmdPrintAbsentee = new OPUS.UI.General.OpusButton();
            this.lblPatient = new System.Windows.Forms.Label();
            this.lblSelected1 = new System.Windows.Forms.Label();
            this.panel1 = new System.Windows.Forms.Panel();
            this.lblSelected4 = new System.Windows.Forms.Label();
            this.lblSelected3 = new System.Windows.Forms.Label();
            this.lblSelected2 = new System.Windows.Forms.Label();
            this.lblTotalAmount = new OPUS.UI.General.OpusLabel();
            this.opusGroupBox1 = new OPUS.UI.General.OpusGroupBox();
            this.chkcboWaitinglistCategory = new OPUS.UI.General.OpusCheckedComboBox();
            this.lblWaitinglistCategory = new OPUS.UI.General.OpusLabel();
            this.lblDifficulty = new OPUS.UI.General.OpusLabel();
            this.lblPriority = new OPUS.UI.General.OpusLabel();
            this.chkcboPrio = new OPUS.UI.General.OpusCheckedComboBox();
            this.chkcboDifficulty = new OPUS.UI.General.OpusCheckedComboBox();
            this.chkShortNotice = new OPUS.UI.General.OpusCheckBox();
            this.btnAddPatient = new OPUS.UI.General.OpusButton();
            this.btnRemovePatient = new OPUS.UI.General.OpusButton();
            this.lstPatients = new OPUS.UI.General.OpusListBox();
            this.lblPatients = new OPUS.UI.General.OpusLabel();
            this.chkLstTemplates = new System.Windows.Forms.ListView();
            this.lblTemplateType = new OPUS.UI.General.OpusLabel();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpActor.SuspendLayout();
            this.grpListType.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridWatchList)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridAppointments)).BeginInit();
            this.panel1.SuspendLayout();
            this.opusGroupBox1.SuspendLayout();
            this.SuspendLayout();
            // 
            // cboBusiness
            // 
            this.errorProvider.SetAllowEmpty(this.cboBusiness, true);
            this.cboBusiness.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.errorProvider.SetFieldType(this.cboBusiness, OPUS.UI.General.FieldType.String);
            this.cboBusiness.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cboBusiness.IntegralHeight = false;
            this.cboBusiness.ItemHeight = 13;
            this.cboBusiness.Location = new System.Drawing.Point(93, 15);
            this.errorProvider.SetMaxSize(this.cboBusiness, 0);
            this.errorProvider.SetMinSize(this.cboBusiness, 0);
            this.cboBusiness.Name = "cboBusiness";
            this.cboBusiness.Size = new System.Drawing.Size(246, 21);
            this.cboBusiness.TabIndex = 0;
            this.cboBusiness.SelectedIndexChanged += new System.EventHandler(this.cboBusiness_SelectedIndexChanged);
            // 
            // cboEmployee
            // 
            this.errorProvider.SetAllowEmpty(this.cboEmployee, true);
            this.cboEmployee.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.cboEmployee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboEmployee, OPUS.UI.General.FieldType.String);
            this.cboEmployee.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cboEmployee.IntegralHeight = false;
            this.cboEmployee.ItemHeight = 13;
            this.cboEmployee.Location = new System.Drawing.Point(93, 42);
            this.errorProvider.SetMaxSize(this.cboEmployee, 0);
            this.errorProvider.SetMinSize(this.cboEmployee, 0);
            this.cboEmployee.Name = "cboEmployee";
            this.cboEmployee.Size = new System.Drawing.Size(246, 21);
            this.cboEmployee.TabIndex = 201;
            // 
            // lblBusiness
            // 
            this.lblBusiness.BorderColor = System.Drawing.Color.Black;
            this.lblBusiness.BorderWidth = 1;
            this.lblBusiness.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblBusiness.Font = new System.Drawing.Font("Arial", 8F);
            this.lblBusiness.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblBusiness.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblBusiness.Location = new System.Drawing.Point(11, 17);
            this.lblBusiness.Name = "lblBusiness";
            this.lblBusiness.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblBusiness.Size = new System.Drawing.Size(100, 16);
            this.lblBusiness.TabIndex = 210;
            this.lblBusiness.Text = "Business:";
            this.lblBusiness.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // lblEmployee
            // 
            this.lblEmployee.BorderColor = System.Drawing.Color.Black;
            this.lblEmployee.BorderWidth = 1;
            this.lblEmployee.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblEmployee.Font = new System.Drawing.Font("Arial", 8F);
            this.lblEmployee.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblEmployee.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblEmployee.Location = new System.Drawing.Point(11, 46);
            this.lblEmployee.Name = "lblEmployee";
            this.lblEmployee.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblEmployee.Size = new System.Drawing.Size(100, 16);
            this.lblEmployee.TabIndex = 209;
            this.lblEmployee.Text = "Employee:";
            this.lblEmployee.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // grpActor
            // 
            this.grpActor.Controls.Add(this.chkListDateTo);
            this.grpActor.Controls.Add(this.lblListDateTo);
            this.grpActor.Controls.Add(this.dateTo);
            this.grpActor.Controls.Add(this.dateFrom);
            this.grpActor.Controls.Add(this.cboEmployee);
            this.grpActor.Controls.Add(this.cboBusiness);
            this.grpActor.Controls.Add(this.lblBusiness);
            this.grpActor.Controls.Add(this.lblEmployee);
            this.grpActor.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.grpActor.Location = new System.Drawing.Point(12, 1);
            this.grpActor.Name = "grpActor";
            this.grpActor.Size = new System.Drawing.Size(345, 101);
            this.grpActor.TabIndex = 212;
            this.grpActor.TabStop = false;
            // 
            // chkListDateTo
            // 
            this.chkListDateTo.AutoSize = true;
            this.chkListDateTo.Checked = true;
            this.chkListDateTo.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkListDateTo.DockingControl = null;
            this.chkListDateTo.Location = new System.Drawing.Point(14, 79);
            this.chkListDateTo.Name = "chkListDateTo";
            this.chkListDateTo.Size = new System.Drawing.Size(65, 17);
            this.chkListDateTo.TabIndex = 216;
            this.chkListDateTo.Text = "F.r.o.m";
            this.chkListDateTo.UseVisualStyleBackColor = true;
            this.chkListDateTo.CheckedChanged += new System.EventHandler(this.chkListDateTo_CheckedChanged);
            // 
            // lblListDateTo
            // 
            this.lblListDateTo.AutoSize = true;
            this.lblListDateTo.BorderColor = System.Drawing.Color.Black;
            this.lblListDateTo.BorderWidth = 1;
            this.lblListDateTo.Location = new System.Drawing.Point(198, 78);
            this.lblListDateTo.Name = "lblListDateTo";
            this.lblListDateTo.Size = new System.Drawing.Size(26, 13);
            this.lblListDateTo.TabIndex = 215;
            this.lblListDateTo.Text = "To:";
            this.lblListDateTo.TextAlign = System.Drawing.ContentAlignment.TopRight;
            // 
            // dateTo
            // 
            this.dateTo.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.dateTo.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dateTo.Location = new System.Drawing.Point(234, 75);
            this.dateTo.Name = "dateTo";
            this.dateTo.Size = new System.Drawing.Size(103, 20);
            this.dateTo.TabIndex = 214;
            this.dateTo.ValueChanged += new System.EventHandler(this.dateTo_ValueChanged);
            // 
            // dateFrom
            // 
            this.dateFrom.CalendarDimensions = new System.Drawing.Size(3, 2);
            this.dateFrom.Location = new System.Drawing.Point(92, 76);
            this.dateFrom.Name = "dateFrom";
            this.dateFrom.Size = new System.Drawing.Size(103, 20);
            this.dateFrom.TabIndex = 211;
            this.dateFrom.ValueChanged += new System.EventHandler(this.dateFrom_ValueChanged);
            // 
            // chkAll
            // 
            this.chkAll.DockingControl = null;
            this.chkAll.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.chkAll.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkAll.Location = new System.Drawing.Point(11, 18);
            this.chkAll.Name = "chkAll";
            this.chkAll.Size = new System.Drawing.Size(78, 19);
            this.chkAll.TabIndex = 224;
            this.chkAll.Text = "All";
            this.chkAll.Click += new System.EventHandler(this.chkAll_Click);
            // 
            // chkAbsentee
            // 
            this.chkAbsentee.DockingControl = null;
            this.chkAbsentee.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkAbsentee.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkAbsentee.Location = new System.Drawing.Point(90, 10);
            this.chkAbsentee.Name = "chkAbsentee";
            this.chkAbsentee.Size = new System.Drawing.Size(185, 20);
            this.chkAbsentee.TabIndex = 220;
            this.chkAbsentee.Text = "Absentee";
            this.chkAbsentee.Click += new System.EventHandler(this.chkbox_Click);
            // 
            // chkWaitingList
            // 
            this.chkWaitingList.DockingControl = null;
            this.chkWaitingList.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkWaitingList.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkWaitingList.Location = new System.Drawing.Point(90, 50);
            this.chkWaitingList.Name = "chkWaitingList";
            this.chkWaitingList.Size = new System.Drawing.Size(185, 20);
            this.chkWaitingList.TabIndex = 219;
            this.chkWaitingList.Text = "Waitinglist";
            this.chkWaitingList.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            this.chkWaitingList.Click += new System.EventHandler(this.chkbox_Click);
            // 
            // chkCanceled
            // 
            this.chkCanceled.DockingControl = null;
            this.chkCanceled.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkCanceled.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkCanceled.Location = new System.Drawing.Point(90, 30);
            this.chkCanceled.Name = "chkCanceled";
            this.chkCanceled.Size = new System.Drawing.Size(185, 20);
            this.chkCanceled.TabIndex = 221;
            this.chkCanceled.Text = "Canceled";
            this.chkCanceled.Click += new System.EventHandler(this.chkbox_Click);
            // 
            // chkQCS
            // 
            this.chkQCS.DockingControl = null;
            this.chkQCS.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkQCS.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkQCS.Location = new System.Drawing.Point(90, 70);
            this.chkQCS.Name = "chkQCS";
            this.chkQCS.Size = new System.Drawing.Size(185, 19);
            this.chkQCS.TabIndex = 223;
            this.chkQCS.Text = "Quick Call Service (QCS)";
            this.chkQCS.Click += new System.EventHandler(this.chkbox_Click);
            // 
            // chkPlanned
            // 
            this.chkPlanned.DockingControl = null;
            this.chkPlanned.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkPlanned.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkPlanned.Location = new System.Drawing.Point(90, 90);
            this.chkPlanned.Name = "chkPlanned";
            this.chkPlanned.Size = new System.Drawing.Size(185, 20);
            this.chkPlanned.TabIndex = 222;
            this.chkPlanned.Text = "Planned treatment";
            this.chkPlanned.Visible = false;
            this.chkPlanned.Click += new System.EventHandler(this.chkbox_Click);
            // 
            // grpListType
            // 
            this.grpListType.Controls.Add(this.chkShowHidden);
            this.grpListType.Controls.Add(this.chkAll);
            this.grpListType.Controls.Add(this.chkAbsentee);
            this.grpListType.Controls.Add(this.chkPlanned);
            this.grpListType.Controls.Add(this.chkWaitingList);
            this.grpListType.Controls.Add(this.chkQCS);
            this.grpListType.Controls.Add(this.chkCanceled);
            this.grpListType.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.grpListType.Location = new System.Drawing.Point(368, 1);
            this.grpListType.Name = "grpListType";
            this.grpListType.Size = new System.Drawing.Size(275, 127);
            this.grpListType.TabIndex = 225;
            this.grpListType.TabStop = false;
            // 
            // chkShowHidden
            // 
            this.chkShowHidden.AutoSize = true;
            this.chkShowHidden.DockingControl = null;
            this.chkShowHidden.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkShowHidden.Location = new System.Drawing.Point(90, 110);
            this.chkShowHidden.Name = "chkShowHidden";
            this.chkShowHidden.Size = new System.Drawing.Size(113, 17);
            this.chkShowHidden.TabIndex = 225;
            this.chkShowHidden.Text = "Show hidden rows";
            this.chkShowHidden.UseVisualStyleBackColor = true;
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdClose.DockingControl = null;
            this.cmdClose.Location = new System.Drawing.Point(1256, 588);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new System.Drawing.Size(75, 32);
            this.cmdClose.TabIndex = 229;
            this.cmdClose.Text = "Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // cmdDelete
            // 
            this.cmdDelete.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdDelete.BackColor = System.Drawing.Color.Transparent;
            this.cmdDelete.DockingControl = null;
            this.cmdDelete.Image = global::OPUS.UI.Scheduler.Properties.Resources.Delete;
            this.cmdDelete.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdDelete.Location = new System.Drawing.Point(1184, 588);
            this.cmdDelete.Name = "cmdDelete";
            this.cmdDelete.Size = new System.Drawing.Size(32, 32);
            this.cmdDelete.TabIndex = 228;
            this.cmdDelete.UseVisualStyleBackColor = false;
            this.cmdDelete.Click += new System.EventHandler(this.cmdDelete_Click);
            // 
            // cmdPrint
            // 
            this.cmdPrint.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdPrint.BackColor = System.Drawing.Color.Transparent;
            this.cmdPrint.DockingControl = null;
            this.cmdPrint.Image = global::OPUS.UI.Scheduler.Properties.Resources.Print;
            this.cmdPrint.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdPrint.Location = new System.Drawing.Point(1218, 588);
            this.cmdPrint.Name = "cmdPrint";
            this.cmdPrint.Size = new System.Drawing.Size(32, 32);
            this.cmdPrint.TabIndex = 227;
            this.cmdPrint.UseVisualStyleBackColor = false;
            this.cmdPrint.Click += new System.EventHandler(this.cmdPrint_Click);
            // 
            // cmdSelectShow
            // 
            this.cmdSelectShow.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdSelectShow.BackColor = System.Drawing.Color.Transparent;
            this.cmdSelectShow.DockingControl = null;
            this.cmdSelectShow.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdSelectShow.Location = new System.Drawing.Point(1012, 588);
            this.cmdSelectShow.Name = "cmdSelectShow";
            this.cmdSelectShow.Size = new System.Drawing.Size(75, 32);
            this.cmdSelectShow.TabIndex = 230;
            this.cmdSelectShow.Text = "&Select/&Show";
            this.cmdSelectShow.UseVisualStyleBackColor = false;
            this.cmdSelectShow.Click += new System.EventHandler(this.cmdSelectShow_Click);
            // 
            // gridWatchList
            // 
            this.gridWatchList.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.Opaque;
            this.gridWatchList.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gridWatchList.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
            this.gridWatchList.Location = new System.Drawing.Point(12, 134);
            this.gridWatchList.Name = "gridWatchList";
            this.gridWatchList.Size = new System.Drawing.Size(1319, 291);
            this.gridWatchList.TabIndex = 235;
            this.gridWatchList.InitializeLayout += new Infragistics.Win.UltraWinGrid.InitializeLayoutEventHandler(this.gridWatchList_InitializeLayout);
            this.gridWatchList.InitializeRow += new Infragistics.Win.UltraWinGrid.InitializeRowEventHandler(this.gridWatchList_InitializeRow);
            this.gridWatchList.CellChange += new Infragistics.Win.UltraWinGrid.CellEventHandler(this.gridWatchList_CellChange);
            this.gridWatchList.BeforeCellActivate += new Infragistics.Win.UltraWinGrid.CancelableCellEventHandler(this.gridWatchList_BeforeCellActivate);
            this.gridWatchList.MouseDoubleClick += new System.Windows.Forms.MouseEventHandler(this.gridWatchList_MouseDoubleClick);
            this.gridWatchList.MouseDown += new System.Windows.Forms.MouseEventHandler(this.gridWatchList_MouseDown);
            this.gridWatchList.Resize += new System.EventHandler(this.gridWatchList_Resize);
            // 
            // cmnuWaitingList
            // 
            this.cmnuWaitingList.MenuItems.AddRange(new System.Windows.Forms.MenuItem[] {
            this.mnuActivatePatient,
            this.mnuDelete,
            this.mnuWriteNote,
            this.mnuDeleteNote});
            // 
            // mnuActivatePatient
            // 
            this.mnuActivatePatient.Index = 0;
            this.mnuActivatePatient.ItemData = 0;
            this.mnuActivatePatient.Parent = null;
            this.mnuActivatePatient.Text = "Activate patient";
            this.mnuActivatePatient.Click += new System.EventHandler(this.mnuActivatePatient_Click);
            this.mnuActivatePatient.Popup += new System.EventHandler(this.mnuActivatePatient_Popup);
            // 
            // mnuDelete
            // 
            this.mnuDelete.Index = 1;
            this.mnuDelete.ItemData = 0;
            this.mnuDelete.Parent = null;
            this.mnuDelete.Text = "Delete";
            this.mnuDelete.Click += new System.EventHandler(this.mnuDelete_Click);
            this.mnuDelete.Popup += new System.EventHandler(this.mnuDelete_Popup);
            // 
            // mnuWriteNote
            // 
            this.mnuWriteNote.Index = 2;
            this.mnuWriteNote.ItemData = 0;
            this.mnuWriteNote.Parent = null;
            this.mnuWriteNote.Text = "Write note";
            this.mnuWriteNote.Click += new System.EventHandler(this.mnuWriteNote_Click);
            this.mnuWriteNote.Popup += new System.EventHandler(this.mnuWriteNote_Popup);
            // 
            // mnuDeleteNote
            // 
            this.mnuDeleteNote.Index = 3;
            this.mnuDeleteNote.ItemData = 0;
            this.mnuDeleteNote.Parent = null;
            this.mnuDeleteNote.Text = "Delete note";
            this.mnuDeleteNote.Click += new System.EventHandler(this.mnuDeleteNote_Click);
            this.mnuDeleteNote.Popup += new System.EventHandler(this.mnuDeleteNote_Popup);
            // 
            // cmdSelectPatients
            // 
            this.cmdSelectPatients.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdSelectPatients.BackColor = System.Drawing.Color.Transparent;
            this.cmdSelectPatients.DockingControl = null;
            this.cmdSelectPatients.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdSelectPatients.Location = new System.Drawing.Point(1093, 588);
            this.cmdSelectPatients.Name = "cmdSelectPatients";
            this.cmdSelectPatients.Size = new System.Drawing.Size(85, 32);
            this.cmdSelectPatients.TabIndex = 248;
            this.cmdSelectPatients.Text = "&Select patients";
            this.cmdSelectPatients.UseVisualStyleBackColor = false;
            this.cmdSelectPatients.Click += new System.EventHandler(this.cmdSelectPatients_Click);
            // 
            // gridAppointments
            // 
            this.gridAppointments.AlphaBlendMode = Infragistics.Win.AlphaBlendMode.Opaque;
            this.gridAppointments.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gridAppointments.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None;
            this.gridAppointments.Location = new System.Drawing.Point(128, 445);
            this.gridAppointments.Name = "gridAppointments";
            this.gridAppointments.Size = new System.Drawing.Size(1201, 138);
            this.gridAppointments.TabIndex = 249;
            this.gridAppointments.InitializeLayout += new Infragistics.Win.UltraWinGrid.InitializeLayoutEventHandler(this.gridAppointments_InitializeLayout);
            // 
            // chkActive
            // 
            this.chkActive.DockingControl = null;
            this.chkActive.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkActive.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkActive.Location = new System.Drawing.Point(12, 108);
            this.chkActive.Name = "chkActive";
            this.chkActive.Size = new System.Drawing.Size(185, 20);
            this.chkActive.TabIndex = 250;
            this.chkActive.Text = "Only active patients";
            this.chkActive.TextAlign = System.Drawing.ContentAlignment.BottomLeft;
            // 
            // cmdPrintAbsentee
            // 
            this.cmdPrintAbsentee.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdPrintAbsentee.BackColor = System.Drawing.Color.Transparent;
            this.cmdPrintAbsentee.DockingControl = null;
            this.cmdPrintAbsentee.Enabled = false;
            this.cmdPrintAbsentee.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdPrintAbsentee.Location = new System.Drawing.Point(837, 588);
            this.cmdPrintAbsentee.Name = "cmdPrintAbsentee";
            this.cmdPrintAbsentee.Size = new System.Drawing.Size(117, 32);
            this.cmdPrintAbsentee.TabIndex = 251;
            this.cmdPrintAbsentee.Text = "Print absentee letter";
            this.cmdPrintAbsentee.UseVisualStyleBackColor = false;
            this.cmdPrintAbsentee.Click += new System.EventHandler(this.cmdPrintAbsentee_Click);
            // 
            // lblPatient
            // 
            this.lblPatient.BackColor = System.Drawing.SystemColors.Control;
            this.lblPatient.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblPatient.Location = new System.Drawing.Point(1, 1);
            this.lblPatient.Name = "lblPatient";
            this.lblPatient.Size = new System.Drawing.Size(109, 20);
            this.lblPatient.TabIndex = 252;
            this.lblPatient.Text = "Patient";
            this.lblPatient.TextAlign = System.Drawing.ContentAlignment.MiddleLeft;
            // 
            // lblSelected1
            // 
            this.lblSelected1.BackColor = System.Drawing.Color.Transparent;
            this.lblSelected1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblSelected1.Location = new System.Drawing.Point(1, 23);
            this.lblSelected1.Name = "lblSelected1";
            this.lblSelected1.Size = new System.Drawing.Size(119, 17);
            this.lblSelected1.TabIndex = 253;
            // 
            // panel1
            // 
            this.panel1.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.panel1.Controls.Add(this.lblSelected4);
            this.panel1.Controls.Add(this.lblPatient);
            this.panel1.Controls.Add(this.lblSelected1);
            this.panel1.Controls.Add(this.lblSelected3);
            this.panel1.Controls.Add(this.lblSelected2);
            this.panel1.Location = new System.Drawing.Point(12, 443);
            this.panel1.Name = "panel1";
            this.panel1.Size = new System.Drawing.Size(1319, 141);
            this.panel1.TabIndex = 0;
            // 
            // lblSelected4
            // 
            this.lblSelected4.BackColor = System.Drawing.Color.Transparent;
            this.lblSelected4.Font = new System.Drawing.Font("Microsoft Sans Serif", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblSelected4.Location = new System.Drawing.Point(1, 77);
            this.lblSelected4.Name = "lblSelected4";
            this.lblSelected4.Size = new System.Drawing.Size(120, 17);
            this.lblSelected4.TabIndex = 254;
            // 
            // lblSelected3
            // 
            this.lblSelected3.BackColor = System.Drawing.Color.Transparent;
            this.lblSelected3.Font = new System.Drawing.Font("Microsoft Sans Serif", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblSelected3.Location = new System.Drawing.Point(1, 59);
            this.lblSelected3.Name = "lblSelected3";
            this.lblSelected3.Size = new System.Drawing.Size(119, 17);
            this.lblSelected3.TabIndex = 1;
            // 
            // lblSelected2
            // 
            this.lblSelected2.BackColor = System.Drawing.Color.Transparent;
            this.lblSelected2.Font = new System.Drawing.Font("Microsoft Sans Serif", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblSelected2.Location = new System.Drawing.Point(1, 41);
            this.lblSelected2.Name = "lblSelected2";
            this.lblSelected2.Size = new System.Drawing.Size(119, 17);
            this.lblSelected2.TabIndex = 0;
            // 
            // lblTotalAmount
            // 
            this.lblTotalAmount.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.lblTotalAmount.BorderColor = System.Drawing.Color.Black;
            this.lblTotalAmount.BorderWidth = 1;
            this.lblTotalAmount.Location = new System.Drawing.Point(1160, 427);
            this.lblTotalAmount.Name = "lblTotalAmount";
            this.lblTotalAmount.Size = new System.Drawing.Size(169, 13);
            this.lblTotalAmount.TabIndex = 252;
            this.lblTotalAmount.Text = "Total amount";
            this.lblTotalAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight;
            // 
            // opusGroupBox1
            // 
            this.opusGroupBox1.Controls.Add(this.chkcboWaitinglistCategory);
            this.opusGroupBox1.Controls.Add(this.lblWaitinglistCategory);
            this.opusGroupBox1.Controls.Add(this.lblDifficulty);
            this.opusGroupBox1.Controls.Add(this.lblPriority);
            this.opusGroupBox1.Controls.Add(this.chkcboPrio);
            this.opusGroupBox1.Controls.Add(this.chkcboDifficulty);
            this.opusGroupBox1.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.opusGroupBox1.Location = new System.Drawing.Point(656, 1);
            this.opusGroupBox1.Name = "opusGroupBox1";
            this.opusGroupBox1.Size = new System.Drawing.Size(275, 127);
            this.opusGroupBox1.TabIndex = 253;
            this.opusGroupBox1.TabStop = false;
            // 
            // chkcboWaitinglistCategory
            // 
            this.errorProvider.SetAllowEmpty(this.chkcboWaitinglistCategory, true);
            this.chkcboWaitinglistCategory.CheckOnClick = true;
            this.chkcboWaitinglistCategory.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable;
            this.chkcboWaitinglistCategory.DropDownHeight = 1;
            this.errorProvider.SetFieldType(this.chkcboWaitinglistCategory, OPUS.UI.General.FieldType.String);
            this.chkcboWaitinglistCategory.FormattingEnabled = true;
            this.chkcboWaitinglistCategory.IntegralHeight = false;
            this.chkcboWaitinglistCategory.Location = new System.Drawing.Point(141, 15);
            this.errorProvider.SetMaxSize(this.chkcboWaitinglistCategory, 0);
            this.errorProvider.SetMinSize(this.chkcboWaitinglistCategory, 0);
            this.chkcboWaitinglistCategory.Name = "chkcboWaitinglistCategory";
            this.chkcboWaitinglistCategory.Size = new System.Drawing.Size(121, 21);
            this.chkcboWaitinglistCategory.TabIndex = 2;
            this.chkcboWaitinglistCategory.ValueSeparator = ", ";
            this.chkcboWaitinglistCategory.ItemCheck += new System.Windows.Forms.ItemCheckEventHandler(this.chkcboWaitinglistCategory_ItemCheck);
            // 
            // lblWaitinglistCategory
            // 
            this.lblWaitinglistCategory.BorderColor = System.Drawing.Color.Black;
            this.lblWaitinglistCategory.BorderWidth = 1;
            this.lblWaitinglistCategory.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblWaitinglistCategory.Location = new System.Drawing.Point(6, 18);
            this.lblWaitinglistCategory.Name = "lblWaitinglistCategory";
            this.lblWaitinglistCategory.Size = new System.Drawing.Size(200, 16);
            this.lblWaitinglistCategory.TabIndex = 244;
            this.lblWaitinglistCategory.Text = "Waitinglistcategory:";
            // 
            // lblDifficulty
            // 
            this.lblDifficulty.BorderColor = System.Drawing.Color.Black;
            this.lblDifficulty.BorderWidth = 1;
            this.lblDifficulty.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblDifficulty.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblDifficulty.Location = new System.Drawing.Point(6, 45);
            this.lblDifficulty.Name = "lblDifficulty";
            this.lblDifficulty.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblDifficulty.Size = new System.Drawing.Size(113, 17);
            this.lblDifficulty.TabIndex = 243;
            this.lblDifficulty.Text = "Difficulty:";
            // 
            // lblPriority
            // 
            this.lblPriority.BorderColor = System.Drawing.Color.Black;
            this.lblPriority.BorderWidth = 1;
            this.lblPriority.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblPriority.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblPriority.Location = new System.Drawing.Point(6, 81);
            this.lblPriority.Name = "lblPriority";
            this.lblPriority.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblPriority.Size = new System.Drawing.Size(67, 17);
            this.lblPriority.TabIndex = 242;
            this.lblPriority.Text = "Prioritet:";
            // 
            // chkcboPrio
            // 
            this.errorProvider.SetAllowEmpty(this.chkcboPrio, true);
            this.chkcboPrio.CheckOnClick = true;
            this.chkcboPrio.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable;
            this.chkcboPrio.DropDownHeight = 1;
            this.errorProvider.SetFieldType(this.chkcboPrio, OPUS.UI.General.FieldType.String);
            this.chkcboPrio.FormattingEnabled = true;
            this.chkcboPrio.IntegralHeight = false;
            this.chkcboPrio.Location = new System.Drawing.Point(141, 78);
            this.errorProvider.SetMaxSize(this.chkcboPrio, 0);
            this.errorProvider.SetMinSize(this.chkcboPrio, 0);
            this.chkcboPrio.Name = "chkcboPrio";
            this.chkcboPrio.Size = new System.Drawing.Size(121, 21);
            this.chkcboPrio.TabIndex = 1;
            this.chkcboPrio.ValueSeparator = ", ";
            this.chkcboPrio.ItemCheck += new System.Windows.Forms.ItemCheckEventHandler(this.chkcboPrio_ItemCheck);
            // 
            // chkcboDifficulty
            // 
            this.errorProvider.SetAllowEmpty(this.chkcboDifficulty, true);
            this.chkcboDifficulty.CheckOnClick = true;
            this.chkcboDifficulty.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable;
            this.chkcboDifficulty.DropDownHeight = 1;
            this.errorProvider.SetFieldType(this.chkcboDifficulty, OPUS.UI.General.FieldType.String);
            this.chkcboDifficulty.FormattingEnabled = true;
            this.chkcboDifficulty.IntegralHeight = false;
            this.chkcboDifficulty.Location = new System.Drawing.Point(140, 42);
            this.errorProvider.SetMaxSize(this.chkcboDifficulty, 0);
            this.errorProvider.SetMinSize(this.chkcboDifficulty, 0);
            this.chkcboDifficulty.Name = "chkcboDifficulty";
            this.chkcboDifficulty.Size = new System.Drawing.Size(121, 21);
            this.chkcboDifficulty.TabIndex = 0;
            this.chkcboDifficulty.ValueSeparator = ", ";
            this.chkcboDifficulty.ItemCheck += new System.Windows.Forms.ItemCheckEventHandler(this.chkcboDifficulty_ItemCheck);
            // 
            // chkShortNotice
            // 
            this.chkShortNotice.Cursor = System.Windows.Forms.Cursors.Default;
            this.chkShortNotice.DockingControl = null;
            this.chkShortNotice.Location = new System.Drawing.Point(172, 111);
            this.chkShortNotice.Name = "chkShortNotice";
            this.chkShortNotice.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.chkShortNotice.Size = new System.Drawing.Size(167, 17);
            this.chkShortNotice.TabIndex = 254;
            this.chkShortNotice.Text = "Kan komma med kort varsel";
            // 
            // btnAddPatient
            // 
            this.btnAddPatient.DockingControl = null;
            this.btnAddPatient.Location = new System.Drawing.Point(1173, 26);
            this.btnAddPatient.Name = "btnAddPatient";
            this.btnAddPatient.Size = new System.Drawing.Size(25, 23);
            this.btnAddPatient.TabIndex = 256;
            this.btnAddPatient.Text = "+";
            this.btnAddPatient.UseVisualStyleBackColor = true;
            this.btnAddPatient.Click += new System.EventHandler(this.btnAddPatient_Click);
            // 
            // btnRemovePatient
            // 
            this.btnRemovePatient.DockingControl = null;
            this.btnRemovePatient.Location = new System.Drawing.Point(1173, 53);
            this.btnRemovePatient.Name = "btnRemovePatient";
            this.btnRemovePatient.Size = new System.Drawing.Size(25, 23);
            this.btnRemovePatient.TabIndex = 257;
            this.btnRemovePatient.Text = "-";
            this.btnRemovePatient.UseVisualStyleBackColor = true;
            this.btnRemovePatient.Click += new System.EventHandler(this.btnRemovePatient_Click);
            // 
            // lstPatients
            // 
            this.lstPatients.FormattingEnabled = true;
            this.lstPatients.Location = new System.Drawing.Point(1204, 25);
            this.lstPatients.Name = "lstPatients";
            this.lstPatients.Size = new System.Drawing.Size(180, 95);
            this.lstPatients.TabIndex = 258;
            // 
            // lblPatients
            // 
            this.lblPatients.AutoSize = true;
            this.lblPatients.BorderColor = System.Drawing.Color.Black;
            this.lblPatients.BorderWidth = 1;
            this.lblPatients.Location = new System.Drawing.Point(1205, 10);
            this.lblPatients.Name = "lblPatients";
            this.lblPatients.Size = new System.Drawing.Size(48, 13);
            this.lblPatients.TabIndex = 259;
            this.lblPatients.Text = "Patients:";
            // 
            // chkLstTemplates
            // 
            this.chkLstTemplates.Alignment = System.Windows.Forms.ListViewAlignment.Left;
            this.chkLstTemplates.CheckBoxes = true;
            this.chkLstTemplates.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None;
            this.chkLstTemplates.Location = new System.Drawing.Point(944, 25);
            this.chkLstTemplates.MultiSelect = false;
            this.chkLstTemplates.Name = "chkLstTemplates";
            this.chkLstTemplates.ShowItemToolTips = true;
            this.chkLstTemplates.Size = new System.Drawing.Size(218, 95);
            this.chkLstTemplates.TabIndex = 260;
            this.chkLstTemplates.TileSize = new System.Drawing.Size(103, 17);
            this.chkLstTemplates.UseCompatibleStateImageBehavior = false;
            this.chkLstTemplates.View = System.Windows.Forms.View.Details;
            this.chkLstTemplates.ItemCheck += new System.Windows.Forms.ItemCheckEventHandler(this.chkLstTemplates_ItemCheck);
            // 
            // lblTemplateType
            // 
            this.lblTemplateType.AutoSize = true;
            this.lblTemplateType.BorderColor = System.Drawing.Color.Black;
            this.lblTemplateType.BorderWidth = 1;
            this.lblTemplateType.Location = new System.Drawing.Point(944, 10);
            this.lblTemplateType.Name = "lblTemplateType";
            this.lblTemplateType.Size = new System.Drawing.Size(77, 13);
            this.lblTemplateType.TabIndex = 261;
            this.lblTemplateType.Text = "Template type:";
            // 
            // frmWatchList
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.CancelButton = this.cmdClose;
            this.ClientSize = new System.Drawing.Size(1343, 624);
            this.Controls.Add(this.chkLstTemplates);
            this.Controls.Add(this.lblTemplateType);
            this.Controls.Add(this.lstPatients);
            this.Controls.Add(this.lblPatients);
            this.Controls.Add(this.btnRemovePatient);
            this.Controls.Add(this.btnAddPatient);
            this.Controls.Add(this.chkShortNotice);
            this.Controls.Add(this.opusGroupBox1);
            this.Controls.Add(this.lblTotalAmount);
            this.Controls.Add(this.gridAppointments);
            this.Controls.Add(this.cmdPrintAbsentee);
            this.Controls.Add(this.chkActive);
            this.Controls.Add(this.cmdSelectPatients);
            this.Controls.Add(this.gridWatchList);
            this.Controls.Add(this.cmdSelectShow);
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.grpListType);
            this.Controls.Add(this.cmdDelete);
            this.Controls.Add(this.grpActor);
            this.Controls.Add(this.cmdPrint);
            this.Controls.Add(this.panel1);
            this.Name = "frmWatchList";
            this.Text = "Watch list";
            this.Load += new System.EventHandler(this.frmWatchList_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpActor.ResumeLayout(false);
            this.grpActor.PerformLayout();
            this.grpListType.ResumeLayout(false);
            this.grpListType.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridWatchList)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.gridAppointments)).EndInit();
            this.panel1.ResumeLayout(false);
            this.opusGroupBox1.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();

        }
        #endregion

        #region Enums for Waiting list
        /// <summary>
        /// Bit flags for the print-type mask; the values match the sums in
        /// checkWatchListTypeForPrint, so a bitwise AND tests a single type.
        /// </summary>
        private enum watchListType
        {
            Absentee = 1,
            Canceled = 2,
            PlannedTreatment = 4,
            QCS = 8,
            WaitingList = 16
        }
        #endregion

        /// <summary>
        /// Works only in the select-customers view: turns each ticked row into an OpusGhostList
        /// entry of a BookingHistory or null plus GhostBookingID and Actor_ID, raises
        /// GhostListIsSelected on the scheduler UI when the list is not empty, and closes the form.
        /// In the waiting-list view it does nothing.
        /// </summary>
        private void GetSelectedCustomers()
        {
            if (_listMode == OPUS.Main.eWaitingListMode.prbSelectCustomersView)
            {
                OpusGhostList ghostList = new OpusGhostList();

                bool checkPlanTreat = false;

                foreach (Infragistics.Win.UltraWinGrid.UltraGridRow row in this.gridWatchList.Rows)
                {
                    if ((bool)row.Cells["Choosen"].Value == true)
                    {
                        eBookingHistoryType bookingHistoryType = eBookingHistoryType.Unknown;
                        // Absentee maps to Absentee, Canceled to CanceledClinic and QCS to
                        // MovedQuickCallSystem; every other GhostType keeps Unknown.
                        switch (Convert.ToInt16(row.Cells["GhostType"].Value))
                        {
                            case (int)eWatchList.Absentee:
                                bookingHistoryType = eBookingHistoryType.Absentee;
                                break;
                            case (int)eWatchList.Canceled:
                                bookingHistoryType = eBookingHistoryType.CanceledClinic;
                                break;
                            case (int)eWatchList.QCS:
                                // checkPlanTreat lives outside the loop, so after the first QCS
                                // row every later ticked row, of any type, asks the question
                                // again.
                                checkPlanTreat = true;
                                bookingHistoryType = eBookingHistoryType.MovedQuickCallSystem;
                                break;
                        }

                        if (checkPlanTreat)
                        {
                            string msg = string.Format("{0}\n{1}\n\n{2}", _resMsgNewAppointment, _resMsgWhenSaving, _resMsgContinue);
                            DialogResult result = UserMessage.ShowQuestion(this, msg);
                            this.Refresh();
                            if (result == DialogResult.No)
                            {
                                // Answering No returns at once: nothing is sent to the scheduler
                                // UI and the form stays open.
                                return;
                            }
                        }

                        // Absentee and canceled rows reuse their stored history: the first
                        // BookingHistory child row of the matching GhostBooking row is copied
                        // field by field with -1 as the fourth constructor argument, and a DBNull
                        // reason or user becomes an empty string or 0. Without a GhostBooking row
                        // or a history row the entry is added with null.
                        if (bookingHistoryType == eBookingHistoryType.Absentee ||
                            bookingHistoryType == eBookingHistoryType.CanceledClinic ||
                            bookingHistoryType == eBookingHistoryType.CanceledPatient)
                        {
                            DataRow[] rowsGB = _ghostBookingDS.Tables["GhostBooking"].Select("GhostBookingID = " + ((int)row.Cells["GhostBookingID"].Value).ToString());

                            if (rowsGB.Length > 0)
                            {
                                DataRow rowGhostBooking = rowsGB[0];
                                DataRow[] rowsBH = rowGhostBooking.GetChildRows("BookingHistory");

                                if (rowsBH.Length > 0)
                                {
                                    DataRow rowBH = rowsBH[0];

                                    string oldReason = "";
                                    int oldUser = 0;

                                    if (rowBH["Reason"] != DBNull.Value)
                                        oldReason = rowBH["Reason"].ToString();

                                    if (rowBH["User_ID"] != DBNull.Value)
                                        oldUser = (int)rowBH["User_ID"];

                                    BookingHistory withSameValues = new BookingHistory(
                                                        (byte[])rowBH["TS_Booking"],
                                                        (DateTime)rowBH["Date"],
                                                        (int)rowBH["BookingHistoryID"],
                                                        -1,
                                                        (int)rowBH["OldBooking_ID"],
                                                        (int)rowBH["OriginalBooking_ID"],
                                                        oldUser,
                                                        oldReason,
                                                        (bool)rowBH["OnPatientsDemand"],
                                                        (eBookingHistoryType)Convert.ToInt32(rowBH["Type"])
                                                        );
                                    ghostList.Add(withSameValues, (int)row.Cells["GhostBookingID"].Value, (int)row.Cells["Actor_ID"].Value);
                                }
                                else
                                {
                                    ghostList.Add(null, (int)row.Cells["GhostBookingID"].Value, (int)row.Cells["Actor_ID"].Value);
                                }
                            }
                            else
                            {
                                ghostList.Add(null, (int)row.Cells["GhostBookingID"].Value, (int)row.Cells["Actor_ID"].Value);
                            }
                        }
                        else if (row.Cells["BookingOriginalID"].Value != DBNull.Value)
                        {
                            // Other rows that have a BookingOriginalID get a new BookingHistory
                            // stamped with the current time and carrying their own timestamp,
                            // booking IDs, registering user and the mapped type; rows without it
                            // get null.
                            BookingHistory newBookingHistory = new BookingHistory(
                                                        (byte[])(row.Cells["TS_Booking"].Value),
                                                        DateTime.Now,
                                                        -1,
                                                        0,
                                                        (int)row.Cells["OriginalBooking_ID"].Value,
                                                        (int)row.Cells["BookingOriginalID"].Value,
                                                        (int)row.Cells["RegByUser_ID"].Value,
                                                        "",
                                                        false,
                                                        bookingHistoryType);
                            ghostList.Add(newBookingHistory, (int)row.Cells["GhostBookingID"].Value, (int)row.Cells["Actor_ID"].Value);
                        }
                        else
                        {
                            ghostList.Add(null, (int)row.Cells["GhostBookingID"].Value, (int)row.Cells["Actor_ID"].Value);
                        }
                    }
                }

                if (ghostList.Count != 0)
                    _schedulerUI.GhostListIsSelected(this, new OpusGhostListEventArgs(ghostList));
                // Closes after a completed pass whether or not any row was ticked.
                this.Close();
            }
        }

        private void cmdSelectPatients_Click(object sender, System.EventArgs e)
        {
            GetSelectedCustomers();
        }


        /// <summary>
        /// After the letter dialog returns OK, handles each ticked absentee row that has a Period
        /// row with a PeriodStart for its GhostBookingID. The original booking is fetched, stamped
        /// AnnouncedDidNotTurnedUp with today and saved; a record with code 3100 is written for the
        /// customer, and then either the standard letter is printed or a communication item opens
        /// with the chosen template. The list reloads at the end, also when no row qualified, but
        /// cancelling the dialog returns without reloading.
        /// </summary>
        private void cmdPrintAbsentee_Click(object sender, EventArgs e)
        {
            OpusGlobal _opusGlb = OpusGlobal.Instance();

            if (this.gridWatchList.Rows.Count != 0)
            {
                frmChooseAbsenteeLetter frm;

                frm = new frmChooseAbsenteeLetter();

                if (frm.ShowDialog() != DialogResult.OK) return;

                foreach (Infragistics.Win.UltraWinGrid.UltraGridRow row in this.gridWatchList.Rows)
                {
                    if ((bool)row.Cells["Choosen"].Value == true && (eWatchList)Convert.ToInt16(row.Cells["GhostType"].Value) == eWatchList.Absentee)
                    {
                        // Period rows are matched by Booking_ID equal to the GhostBookingID and
                        // sorted by PeriodStart, so rowsPeriod[0] is the earliest period.
                        DataRow[] rowsPeriod = _ghostBookingDS.Tables["Period"].Select("Booking_ID = " + ((int)row.Cells["GhostBookingID"].Value).ToString(), "PeriodStart");

                        if (rowsPeriod.Length > 0)
                        {
                            DataRow rowPeriod = rowsPeriod[0];

                            if (rowPeriod["PeriodStart"] != DBNull.Value)
                            {
                                // Get the original booking
                                DataSet dsBooking = _opusGlb.SchedulerWebService.GetBookingDynamicById(BookingDataSelection.GetBooking | BookingDataSelection.GetProvidedProcedure | BookingDataSelection.GetTreatmentNote, (int)row.Cells["OriginalBooking_ID"].Value);

                                // When the original booking is found, its Start goes into the
                                // record text and the booking is saved and the scheduler
                                // refreshed; otherwise the row's RegDate is used as the start.
                                DataRow[] rowArray = dsBooking.Tables["Booking"].Select("BookingID = " + ((int)row.Cells["OriginalBooking_ID"].Value).ToString());

                                DateTime bookingStartDateTime;

                                if (rowArray.Length > 0)
                                {
                                    DataRow dr = rowArray[0];
                                    bookingStartDateTime = (DateTime)dr["Start"];
                                    dr["AnnouncedDidNotTurnedUp"] = DateTime.Today;
                                    _schedulerUI.SaveBooking(this, null, null, false, false, true, dsBooking, true, true, false, false);
                                    _schedulerUI.RefreshAppointments(this);
                                }
                                else
                                {
                                    bookingStartDateTime = (DateTime)row.Cells["RegDate"].Value;
                                }

                                // Record customer to be warned to miss an appointment
                                // ---------------------------------------------------

                                DataRecord rec = new DataRecord();
                                rec.Code = 3100;
                                rec.Status = "U"; // Unread
                                rec.BusinessLicenseID = _opusGlb.ActiveBusiness.BLID;
                                rec.CustomerID = (int)row.Cells["Actor_ID"].Value;
                                rec.EmployeeLicenseID = _opusGlb.ActiveEmployee.ELID;

                                string templateName = "";
                                // For a non-standard letter the record also carries the template
                                // number in CodeY and the GhostBookingID in ReferencedID, and the
                                // template name is appended to the text.
                                if (!frm.IsStandard)
                                {
                                    templateName = " " + frm.TemplateName;
                                    rec.CodeY = frm.TemplateNo;
                                    rec.ReferencedID = (int)row.Cells["GhostBookingID"].Value;
                                }

                                // Text order: absentee resource, booking start date and time, a
                                // dash, the reminder resource with the optional template name, a
                                // colon and today's date.
                                string recordText = Properties.Resources.frmCancelBooking_RecordAbsentee + " " + bookingStartDateTime.ToShortDateString() + " " + bookingStartDateTime.ToShortTimeString() + 
                                    " - " + Properties.Resources.frmCancelBooking_SentAbsenteeReminder + templateName + ": " + DateTime.Today.ToShortDateString();
                                rec.RecordText = recordText;

                                rec.Invoiced = true;
                                rec.Amount = 0;

                                // The new record's ID is read from the first row of the returned
                                // DataSet and later passed to the communication item form.
                                int newRecordID = (int)_opusGlb.InsertRecord(this, rec).Tables[0].Rows[0]["ID"];

                                // Standard letters go through the scheduler UI with the earliest
                                // period start, the responsible employee and the patient.
                                if (frm.IsStandard)
                                {
                                    DateTime periodStart = (DateTime)rowPeriod["PeriodStart"];
                                    int resEmployeeIDForPrint = (int)row.Cells["RespEmployee_ID"].Value;
                                    int customerIDForPrint = (int)row.Cells["Actor_ID"].Value;

                                    _schedulerUI.PrintAbsenteeLetter(periodStart, resEmployeeIDForPrint, customerIDForPrint);
                                }
                                else
                                {
                                    int ghostBookingID = (int)row.Cells["GhostBookingID"].Value;
                                    int customerID = (int)row.Cells["Actor_ID"].Value;

                                    frmCommunicationItem newFrm = new frmCommunicationItem(frm.TemplateGUID, Guid.Empty, customerID, ghostBookingID, newRecordID);
                                    newFrm.ShowDialog();
                                }
                            }
                        }
                    }
                }
            }

            GetWaitingList();
        }
    }
}
