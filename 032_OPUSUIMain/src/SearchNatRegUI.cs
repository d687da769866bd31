/*
 * Runs a search dialog for actors of one type (patients, customers, companies, employees and
 * others) and returns the chosen one through a NatRegSearchResult. The form raises events that
 * InitializeComponent wires to handlers here; a search builds conditions and sort order from the
 * form fields, fetches rows through the main web service and binds them to the grid. The Choose
 * button works in two steps: its Tag "0" means the next click searches and "1" means it acts on
 * the current row, and any change to the criteria puts it back to "0". Acting on a row either
 * makes it the active customer or only records it, depending on the activate mode. A
 * duplicate-check mode hides the search controls and shows three duplicate buttons, and
 * SearchDuplicates opens the dialog only when matching actors exist.
 */
using System;
using System.Collections;
using System.Data;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.General.Properties;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Wraps frmSearchNatReg through BaseUI's frm. Each public constructor creates the form and
    /// sets SearchActor before calling InitializeComponent, because InitializeComponent reads
    /// SearchActor to choose the label text.
    /// </summary>
    public class SearchNatRegUI : BaseUI
    {
        /// <summary>
        /// Callback signature for opening an actor form from a DataSet holding the actor's data.
        /// </summary>
        public delegate void OpenActorFormByDS(DataSet dsActor);
        /// <summary>
        /// Callback signature for opening an actor form by ID. This class passes 0 as the ID for a
        /// new actor and true for setCustomerNo, and leaves businessID and employeeID at their
        /// default of -1.
        /// </summary>
        public delegate void OpenActorFormByID(int actorID, ActorType actorType, bool activateMode, bool setCustomerNo, int businessID = (-1), int employeeID = (-1));

        /// <summary>
        /// Rebuilt on every search by SetSearchCriteriaActor or SearchDuplicates and then read by
        /// GetSearchResultActor.
        /// </summary>
        private Conditions _arrCondition;
        private OrderByCol _arrOrderBy;
        /// <summary>
        /// Last result set from the web service. DisplayResult shows it in the grid and Edit(true)
        /// reads its rows.
        /// </summary>
        private DataSet _dsSearchResult;
        private OpusGlobal _objGlobal;
        /// <summary>
        /// True in duplicate-check mode. DisplayResult then leaves a single hit in the grid instead
        /// of acting on it automatically.
        /// </summary>
        private bool _searchDuplicates;
        /// <summary>
        /// Value handed back to callers. ActivateActor and SelectActor fill CustomerID, ActorType
        /// and SSN, and SearchNatReg or SearchDuplicates sets DialogResult.
        /// </summary>
        private NatRegSearchResult _natregSearchResult;
        /// <summary>
        /// When true, choosing a row makes it the active customer through ActivateActor; when
        /// false, SelectActor only records it in the result.
        /// </summary>
        private bool _activateMode = true;
        private bool _changeSearch = true;

        /// <summary>
        /// Only the first public constructor sets the two delegates, so they can be null; NewActor
        /// and Edit check for null before calling.
        /// </summary>
        private OpenActorFormByID DelOpenActorFormByID;
        private OpenActorFormByDS DelOpenActorFormByDS;

        protected SearchNatRegUI()
        {
        }

        /// <summary>
        /// The delegates decide how actor forms are opened. When neither activate nor change-search
        /// mode is set and the type is not Patient, Choose_Click runs at once. Because the Tag is
        /// still "0", that click searches with the fresh form's criteria, so the grid is already
        /// filled when the dialog appears.
        /// </summary>
        public SearchNatRegUI(OPUS.Data.Main.ActorType searchActorType, bool activateMode, bool changeSearch,
                              OpenActorFormByDS delOpenActorFormByDS, OpenActorFormByID delOpenActorFormByID)
        {
            DelOpenActorFormByDS = delOpenActorFormByDS;
            DelOpenActorFormByID = delOpenActorFormByID;
            _activateMode = activateMode;
            _changeSearch = changeSearch;

            // The form has to exist before SearchActor is set and before InitializeComponent
            // attaches handlers to its events.
            formSearch = new frmSearchNatReg();
            formSearch.SearchActor = searchActorType;
            InitializeComponent();
            _objGlobal = OpusGlobal.Instance();
            // "0" puts the Choose button in its search state.
            formSearch.cmdChoose.Tag = "0";
            if ((!_activateMode && !_changeSearch) && (formSearch.SearchActor != ActorType.Patient))
            {
                Choose_Click(this, new EventArgs());
            }
        }

        /// <summary>
        /// Select-only constructor: activation is off and no delegates are stored, so NewActor and
        /// Edit open no actor form.
        /// </summary>
        public SearchNatRegUI(OPUS.Data.Main.ActorType search)
        {
            _activateMode = false;
            formSearch = new frmSearchNatReg();
            formSearch.SearchActor = search;
            InitializeComponent();
            _objGlobal = OpusGlobal.Instance();
            formSearch.cmdChoose.Tag = "0";
        }

        /// <summary>
        /// Duplicate-check constructor. When searchDuplicates is true, the search panel and normal
        /// buttons are hidden and the duplicate buttons are shown.
        /// </summary>
        public SearchNatRegUI(OPUS.Data.Main.ActorType searchActorType, bool searchDuplicates, bool activateMode)
        {
            _searchDuplicates = searchDuplicates;
            _activateMode = activateMode;
            formSearch = new frmSearchNatReg();
            formSearch.SearchActor = searchActorType;
            InitializeComponent();
            _objGlobal = OpusGlobal.Instance();
            formSearch.cmdChoose.Tag = "0";
            if (_searchDuplicates)
            {
                formSearch.panelSearch.Visible = false;
                formSearch.grpSearchAdvanced.Visible = false;
                formSearch.cmdChoose.Visible = false;
                formSearch.cmdClose.Visible = false;
                formSearch.cmdReset.Visible = false;
                formSearch.cmdTool.Visible = false;
                // The form grows by the grid's old Top minus 10 and the grid then moves to Top 10.
                // For example, a grid at Top 150 on a form 500 high gives a form height of 640.
                formSearch.Height = ((formSearch.Height + formSearch.gridSearch.Top) - 10);
                formSearch.gridSearch.Top = 10;
                formSearch.cmdDuplCancel.Visible = true;
                formSearch.cmdDuplChoose.Visible = true;
                formSearch.cmdDuplContinue.Visible = true;
            }
        }

        /// <summary>
        /// Typed access to BaseUI's frm. The getter casts, so frm must hold a frmSearchNatReg.
        /// </summary>
        protected internal frmSearchNatReg formSearch
        {
            get { return (frmSearchNatReg)frm; }
            set { frm = value; }
        }

        /// <summary>
        /// Both the normal close and the duplicate cancel go to cmdDuplCancel_Click, so closing
        /// either way reports Cancel. Edits in either SSN control revert the Choose button just
        /// like the other criteria. Company and institution searches label the name box "Name" and
        /// every other type labels it "Companyname".
        /// </summary>
        private void InitializeComponent()
        {
            //Connect form events with local procedures
            formSearch.SearchCriteria_Changed += ChangeChooseButton;
            formSearch.CloseButton_Click += cmdDuplCancel_Click;
            formSearch.ChooseButton_Click += Choose_Click;
            formSearch.ResetData += ResetData;
            formSearch.NewButton_Click += NewActor;
            formSearch.EditButton_Click += EditActor;
            formSearch.EditAllButton_Click += EditAllActors;
            formSearch.ChangeCustomerSearch += ChangeActorSearch;
            formSearch.DisplaySettings += DisplaySettings;
            formSearch.opusSSN.SSN_TextChanged += ChangeChooseButton;
            formSearch.opusSSN2.SSN_TextChanged += ChangeChooseButton;
            formSearch.Search_DoubleClick += gridSearch_DoubleClick;
            formSearch.DuplCancel_Click += cmdDuplCancel_Click;
            formSearch.DuplContinue_Click += cmdDuplContinue_Click;
            formSearch.DuplChoose_Click += cmdDuplChoose_Click;
            ActorType searchActorType = formSearch.SearchActor;
            switch (searchActorType)
            {
                case ActorType.Company:
                    {
                        formSearch.lblCompanyName.Text = GetString("ResText_Name", "Name");
                        break;
                    }
                case ActorType.Institution:
                    {
                        formSearch.lblCompanyName.Text = GetString("ResText_Name", "Name");
                        break;
                    }
                default:
                    {
                        formSearch.lblCompanyName.Text = GetString("ResText_CompanyName", "Companyname");
                        break;
                    }
            }
        }

        /// <summary>
        /// Shows the dialog through BaseUI.DisplayDialog and stores its result. The handlers that
        /// run while the dialog is open fill the other fields of the result.
        /// </summary>
        public NatRegSearchResult SearchNatReg()
        {
            _natregSearchResult.DialogResult = DisplayDialog();
            return _natregSearchResult;
        }

        protected internal DataSet dsSearchResult
        {
            get { return _dsSearchResult; }
            set { _dsSearchResult = value; }
        }

        protected internal Conditions arrCondition
        {
            get { return _arrCondition; }
            set { _arrCondition = value; }
        }

        protected internal OrderByCol arrOrderBy
        {
            get { return _arrOrderBy; }
            set { _arrOrderBy = value; }
        }

        /// <summary>
        /// Clears both field sets, the advanced fields and the simple ones ending in 2. The company
        /// name box is cleared once because only the simple set has one.
        /// </summary>
        protected internal void ClearControls()
        {
            formSearch.txtCompanyName.Text = "";
            formSearch.txtAddress.Text = "";
            formSearch.txtCustNo.Text = "";
            formSearch.txtFirstName.Text = "";
            formSearch.txtLastName.Text = "";
            formSearch.txtPhone.Text = "";
            formSearch.txtPostalCode.Text = "";
            formSearch.txtPreLastName.Text = "";
            formSearch.opusSSN.ResetData();
            formSearch.txtAddress2.Text = "";
            formSearch.txtCustNo2.Text = "";
            formSearch.txtFirstName2.Text = "";
            formSearch.txtLastName2.Text = "";
            formSearch.txtPhone2.Text = "";
            formSearch.txtPostalCode2.Text = "";
            formSearch.txtPreLastName2.Text = "";
            formSearch.opusSSN2.ResetData();
        }

        /// <summary>
        /// Any change to the criteria puts the button back into search state, so the next click
        /// runs a new search instead of choosing a row from the old results.
        /// </summary>
        protected internal void ChangeChooseButton(object sender, EventArgs e)
        {
            try
            {
                if (formSearch.cmdChoose.Tag.ToString() == "1")
                {
                    formSearch.cmdChoose.Tag = "0";
                    formSearch.cmdChoose.Text = Resources.cmdChoose_Text;
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Always reports OK, including after an edit, a new actor search or an activation.
        /// </summary>
        protected internal void Close(object sender, EventArgs e)
        {
            formSearch.DialogResult = DialogResult.OK;
            formSearch.Close();
        }

        /// <summary>
        /// Clears criteria and results first, then lets the form re-initialise for the changed
        /// actor search.
        /// </summary>
        protected internal void ChangeActorSearch(object sender, EventArgs e)
        {
            ResetData(sender, e);
            formSearch.Initialize();
        }

        /// <summary>
        /// The order matters: clear the grid, build the criteria, fetch, then bind. DisplayResult
        /// may activate or select a single hit and close the form.
        /// </summary>
        protected internal void SearchActor()
        {
            Cursor.Current = Cursors.WaitCursor;
            ResetResult();
            PrepareSearchCriteriaActor();
            GetSearchResultActor();
            DisplayResult();
            Cursor.Current = Cursors.Default;
        }

        /// <summary>
        /// Tag "1" means a search has already returned rows, so the click acts on the current row.
        /// Otherwise it searches, and the Tag switches to "1" only when the grid has at least one
        /// row.
        /// </summary>
        protected internal void Choose_Click(object sender, EventArgs e)
        {
            try
            {
                if (formSearch.cmdChoose.Tag.ToString() == "1")
                {
                    if (_activateMode)
                    {
                        ActivateActor(sender, e);
                    }
                    else
                    {
                        SelectActor(sender, e);
                    }
                }
                else
                {
                    SearchActor();
                    // Counts rows through the binding manager for the grid's data source. With
                    // zero hits the Tag stays "0", so the next click searches again.
                    bool hasResults = formSearch.gridSearch.BindingContext[formSearch.gridSearch.DataSource, formSearch.gridSearch.DataMember].Count != 0;
                    if (hasResults)
                    {
                        formSearch.cmdChoose.Tag = "1";
                        formSearch.SetButtonText();
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// The form is refreshed only when the settings dialog returns OK: the Choose button goes
        /// back to search state, the form re-initialises and criteria and results are cleared.
        /// </summary>
        public void DisplaySettings(object sender, EventArgs e)
        {
            try
            {
                var frmSearchSettings = new SearchSettingsUI();
                if (frmSearchSettings.Display() == DialogResult.OK)
                {
                    ChangeChooseButton(this, new EventArgs());
                    formSearch.Initialize();
                    ResetData(sender, e);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Unbinds the grid so rows from an earlier search are not shown while the new one runs.
        /// </summary>
        private void ResetResult()
        {
            formSearch.gridSearch.DataSource = null;
            formSearch.gridSearch.Refresh();
        }

        /// <summary>
        /// A double-click acts on the current row whatever the Choose button's state, using the
        /// same activate-or-select rule as a Choose click in state "1".
        /// </summary>
        protected internal void gridSearch_DoubleClick(object sender, EventArgs e)
        {
            try
            {
                if (_activateMode)
                {
                    ActivateActor(sender, e);
                }
                else
                {
                    SelectActor(sender, e);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Clears both field sets and the grid, then puts the cursor back in the form's search
        /// field through SetCursor.
        /// </summary>
        protected internal void ResetData(object sender, EventArgs e)
        {
            ClearControls();
            ResetResult();
            formSearch.SetCursor();
        }

        /// <summary>
        /// After the form displays the result set, the first row is selected and the grid gets
        /// focus. A single hit is handled automatically unless duplicate checking is on: in
        /// activate mode it is activated, otherwise it is selected only in change-search mode or
        /// for patients. For example, a non-patient search with activate and change-search both
        /// false leaves a single hit in the grid for the user to confirm.
        /// </summary>
        private void DisplayResult()
        {
            formSearch.DisplayResultPatient(dsSearchResult);
            BindingManagerBase manager = formSearch.gridSearch.BindingContext[formSearch.gridSearch.DataSource, formSearch.gridSearch.DataMember];
            if (manager.Count != 0)
            {
                // Indexer order is column, row, so this selects the first row.
                formSearch.gridSearch[0, 0].OwningRow.Selected = true;
                formSearch.gridSearch.Focus();
                if ((manager.Count == 1) && !_searchDuplicates)
                {
                    if (_activateMode)
                    {
                        ActivateActor(this, new EventArgs());
                    }
                    else
                    {
                        if (_activateMode || _changeSearch || (formSearch.SearchActor == OPUS.Data.Main.ActorType.Patient))
                        {
                            SelectActor(this, new EventArgs());
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Opens the current row for editing and then closes the search with OK.
        /// </summary>
        protected internal void EditActor(object sender, EventArgs e)
        {
            Edit(false);
            Close(sender, e);
        }

        /// <summary>
        /// Edit(true) works from the whole result set, then the search closes with OK.
        /// </summary>
        protected internal void EditAllActors(object sender, EventArgs e)
        {
            Edit(true);
            Close(sender, e);
        }

        /// <summary>
        /// Maps the searched type to the type passed on activation; any type not listed becomes
        /// Patient. The actor ID comes from column 0 of the current row. The search fills the
        /// result and closes only when ChangeActiveCustomer reports success; on failure the dialog
        /// stays open.
        /// </summary>
        protected internal void ActivateActor(object sender, EventArgs e)
        {
            if (formSearch.gridSearch.BindingContext[formSearch.gridSearch.DataSource, formSearch.gridSearch.DataMember].Count != 0)
            {
                ActorType actorType = ActorType.None;
                switch (formSearch.SearchActor)
                {
                    case OPUS.Data.Main.ActorType.MainCustomer:
                        actorType = ActorType.MainCustomer;
                        break;

                    case OPUS.Data.Main.ActorType.Supplier:
                        actorType = ActorType.Supplier;
                        break;

                    case OPUS.Data.Main.ActorType.Subcontractor:
                        actorType = ActorType.Subcontractor;
                        break;

                    case OPUS.Data.Main.ActorType.Customer:
                        actorType = ActorType.Customer;
                        break;

                    case OPUS.Data.Main.ActorType.Insurance:
                        actorType = ActorType.Insurance;
                        break;

                    case OPUS.Data.Main.ActorType.Subcontractor2:
                        actorType = ActorType.Subcontractor2;
                        break;

                    case OPUS.Data.Main.ActorType.Company:
                        actorType = ActorType.Company;
                        break;

                    case OPUS.Data.Main.ActorType.Institution:
                        actorType = ActorType.Institution;
                        break;

                    case OPUS.Data.Main.ActorType.Employee:
                        actorType = ActorType.Employee;
                        break;

                    case OPUS.Data.Main.ActorType.NatReg:
                        actorType = ActorType.NatReg;
                        break;

                    default:
                        actorType = ActorType.Patient;
                        break;
                }
                // Column 0 must hold a boxed int, because a cast of any other boxed type throws
                // InvalidCastException.
                var actorID = (int)formSearch.gridSearch[0, formSearch.gridSearch.CurrentCell.OwningRow.Index].Value;
                bool directEditRegistration = false;
                if (_activateMode)
                {
                    // Only in activate mode does this stored setting decide whether activation
                    // opens the registration for editing directly.
                    bool checkPopupRegistration = (bool)new OpusSetting(false).GetSetting(3000, 27);
                    if (checkPopupRegistration)
                    {
                        directEditRegistration = true;
                    }
                }
                bool activationOK = OpusGlobal.Instance().ChangeActiveCustomer(this, actorType, actorID, directEditRegistration, false, false, false);
                if (activationOK)
                {
                    _natregSearchResult.CustomerID = actorID;
                    _natregSearchResult.ActorType = actorType;
                    Close(this, new EventArgs());
                }
            }
        }

        /// <summary>
        /// Takes the actor ID from column 0 and the SSN from column 5 of the current row; the SSN
        /// stays empty when that cell's value is null. The result is filled and the form closes
        /// with OK only when the grid has rows.
        /// </summary>
        protected internal void SelectActor(object sender, EventArgs e)
        {
            int actorID;
            string SSN;
            if (formSearch.gridSearch.BindingContext[formSearch.gridSearch.DataSource, formSearch.gridSearch.DataMember].Count !=
                0)
            {
                actorID = (int)formSearch.gridSearch[0, formSearch.gridSearch.CurrentCell.OwningRow.Index].Value;
                SSN = "";

                DataGridViewCell SSNCell;

                SSNCell = formSearch.gridSearch[5, formSearch.gridSearch.CurrentCell.OwningRow.Index];
                if (SSNCell.Value != null)
                {
                    SSN = SSNCell.Value.ToString();
                }
                if (formSearch.SearchActor == ActorType.Patient)
                {
                    _natregSearchResult.CustomerID = actorID;
                    _natregSearchResult.ActorType = formSearch.SearchActor;
                    _natregSearchResult.SSN = SSN;
                }
                else
                {
                    _natregSearchResult.CustomerID = actorID;
                    _natregSearchResult.ActorType = formSearch.SearchActor;
                    _natregSearchResult.SSN = SSN;
                }
                Close(this, new EventArgs());
            }
        }

        /// <summary>
        /// AdvancedView chooses which field set feeds the search: the advanced set adds family SSN
        /// and the masked SSN box, and the simple set adds company name and the number box. Each
        /// SSN control also returns extra conditions from GetConditions, which are passed on in
        /// arrCond.
        /// </summary>
        private void PrepareSearchCriteriaActor()
        {
            string familySSN = "";
            string nr = "";
            string companyName = "";
            string lastName = "";
            string firstName = "";
            string phone = "";
            string address = "";
            string postalCode = "";
            bool nonActive = false;
            string preLastName = "";
            ArrayList arrCond;
            if (formSearch.AdvancedView)
            {
                familySSN = formSearch.mtxtFamilySSN.Text;
                nr = formSearch.mtxtSSN.Text;
                preLastName = formSearch.txtPreLastName.Text;
                lastName = formSearch.txtLastName.Text;
                firstName = formSearch.txtFirstName.Text;
                phone = formSearch.txtPhone.Text;
                address = formSearch.txtAddress.Text;
                postalCode = formSearch.txtPostalCode.Text;
                arrCond = formSearch.opusSSN.GetConditions();
            }
            else
            {
                companyName = formSearch.txtCompanyName.Text;
                nr = formSearch.txtCustNo2.Text;
                lastName = formSearch.txtLastName2.Text;
                firstName = formSearch.txtFirstName2.Text;
                phone = formSearch.txtPhone2.Text;
                address = formSearch.txtAddress2.Text;
                postalCode = formSearch.txtPostalCode2.Text;
                preLastName = formSearch.txtPreLastName2.Text;
                arrCond = formSearch.opusSSN2.GetConditions();
            }
            SetSearchCriteriaActor(familySSN, nr, companyName, lastName, firstName, phone, address, postalCode, nonActive,
                                   preLastName, arrCond);
        }

        /// <summary>
        /// Sort order depends on the actor type, and a type not listed gets no ordering. Each
        /// non-empty text becomes a prefix match, so a last name "Jan" becomes LIKE "Jan%". Address
        /// and postal code are matched against "Address" and the other fields against "NatReg". The
        /// SSN control's conditions are appended last.
        /// </summary>
        private void SetSearchCriteriaActor(string familySSN, string SSN, string companyName, string lastName,
                                            string firstName, string phone, string address, string postalCode,
                                            bool nonActive, string preLastName, ArrayList arrCond)
        {
            arrOrderBy = new OrderByCol();
            string viewSuffix = "NatReg";
            string orderLastName = "LastName";
            string orderFirstName = "FirstName";
            switch (formSearch.SearchActor)
            {
                case ActorType.MainCustomer:
                case ActorType.Supplier:
                case ActorType.Subcontractor:
                case ActorType.Customer:
                case ActorType.Insurance:
                case ActorType.Company:
                case ActorType.Institution:
                    arrOrderBy.Add(new OrderBy("CompanyName", OrderByType.Ascending, viewSuffix, ""));
                    arrOrderBy.Add(new OrderBy("CustomerNo", OrderByType.Ascending, viewSuffix, ""));
                    break;

                case ActorType.Employee:
                case ActorType.NatReg:
                    arrOrderBy.Add(new OrderBy(orderLastName, OrderByType.Ascending, viewSuffix, ""));
                    arrOrderBy.Add(new OrderBy(orderFirstName, OrderByType.Ascending, viewSuffix, ""));
                    arrOrderBy.Add(new OrderBy("CustomerNo", OrderByType.Ascending, viewSuffix, ""));
                    break;

                case ActorType.Subcontractor2:
                    arrOrderBy.Add(new OrderBy("CompanyName", OrderByType.Ascending, viewSuffix, ""));
                    arrOrderBy.Add(new OrderBy(orderLastName, OrderByType.Ascending, viewSuffix, ""));
                    arrOrderBy.Add(new OrderBy(orderFirstName, OrderByType.Ascending, viewSuffix, ""));
                    arrOrderBy.Add(new OrderBy("CustomerNo", OrderByType.Ascending, viewSuffix, ""));
                    break;

                case ActorType.Patient:
                    arrOrderBy.Add(new OrderBy(orderLastName, OrderByType.Ascending, viewSuffix, ""));
                    arrOrderBy.Add(new OrderBy(orderFirstName, OrderByType.Ascending, viewSuffix, ""));
                    arrOrderBy.Add(new OrderBy("SSN", OrderByType.Ascending, viewSuffix, ""));
                    break;
            }
            // A new collection is created on each call, so criteria from the previous search do
            // not pile up.
            arrCondition = new Conditions();
            if (SSN.Length != 0)
            {
                arrCondition.Add(new Condition("SSN", CondCompareType.Text, 0, CondOperandType.LIKE, viewSuffix, "", (SSN + "%")));
            }
            if (familySSN.Length != 0)
            {
                arrCondition.Add(new Condition("FamilySSN", CondCompareType.Text, 0, CondOperandType.LIKE, viewSuffix, "", (familySSN + "%")));
            }
            if (lastName.Length != 0)
            {
                arrCondition.Add(new Condition("LastName", CondCompareType.Text, 0, CondOperandType.LIKE, viewSuffix, "", (lastName + "%")));
            }
            if (firstName.Length != 0)
            {
                arrCondition.Add(new Condition("FirstName", CondCompareType.Text, 0, CondOperandType.LIKE, viewSuffix, "", (firstName + "%")));
            }
            if (address.Length != 0)
            {
                arrCondition.Add(new Condition("Address", CondCompareType.Text, 0, CondOperandType.LIKE, "Address", "", (address + "%")));
            }
            if (postalCode.Length != 0)
            {
                arrCondition.Add(new Condition("PostalCode", CondCompareType.Text, 0, CondOperandType.LIKE, "Address", "", (postalCode + "%")));
            }
            foreach (Condition cond in arrCond)
            {
                arrCondition.Add(cond);
            }
        }

        /// <summary>
        /// Every listed type uses the same service call. For a type not listed, dsSearchResult
        /// keeps the previous search's rows.
        /// </summary>
        private void GetSearchResultActor()
        {
            switch (formSearch.SearchActor)
            {
                case ActorType.MainCustomer:
                case ActorType.Supplier:
                case ActorType.Subcontractor:
                case ActorType.Customer:
                case ActorType.Insurance:
                case ActorType.Subcontractor2:
                case ActorType.Company:
                case ActorType.Institution:
                case ActorType.Employee:
                case ActorType.NatReg:
                case ActorType.Patient:
                    dsSearchResult = OpusGlobal.Instance().MainWebService.GetNatRegSearchResult(arrCondition, arrOrderBy);
                    break;
            }
        }

        /// <summary>
        /// For a patient the actor form opens with the current activate mode and the search form
        /// closes through base.frm.Close, which does not set a DialogResult here. Other types open
        /// with activation off and keep the search open. In the mode where the first constructor
        /// searched at once, the search is run again so the new actor can show up in the grid.
        /// </summary>
        protected internal void NewActor(object sender, EventArgs e)
        {
            if (formSearch.SearchActor == ActorType.Patient)
            {
                if (DelOpenActorFormByID != null)
                {
                    DelOpenActorFormByID(0, OPUS.Data.Main.ActorType.Patient, _activateMode, true);
                    base.frm.Close();
                }
            }
            else
            {
                if (DelOpenActorFormByID != null)
                {
                    DelOpenActorFormByID(0, formSearch.SearchActor, false, true);
                }
            }
            if ((!_activateMode && !_changeSearch) && (formSearch.SearchActor != OPUS.Data.Main.ActorType.Patient))
            {
                SearchActor();
                if (formSearch.gridSearch.BindingContext[formSearch.gridSearch.DataSource, formSearch.gridSearch.DataMember].Count != 0)
                {
                    formSearch.cmdChoose.Tag = "1";
                    formSearch.SetButtonText();
                }
            }
        }

        /// <summary>
        /// Switches the form to SSN search mode and prefills the SSN box with the digit, so 7 gives
        /// "7".
        /// </summary>
        public void SetSearchModeSSN(int firstSearchDigit)
        {
            formSearch.SsnSearchMode = true;
            formSearch.opusSSN2.txtSSNText.Text = firstSearchDigit.ToString();
        }

        /// <summary>
        /// With bEditAll set, the ActorID of every row in the result table named "Patient" or
        /// "Customer" is copied into a new one-column table of the same name. Otherwise the current
        /// row's ID goes to the open-by-ID callback, which keeps the activate mode for patients and
        /// passes false for other types.
        /// </summary>
        protected internal void Edit(bool bEditAll)
        {
            if (bEditAll)
            {
                if (dsSearchResult != null)
                {
                    string table = "Patient";
                    switch (formSearch.SearchActor)
                    {
                        case ActorType.MainCustomer:
                        case ActorType.Supplier:
                        case ActorType.Subcontractor:
                        case ActorType.Customer:
                        case ActorType.Insurance:
                        case ActorType.Subcontractor2:
                        case ActorType.Company:
                        case ActorType.Institution:
                        case ActorType.Employee:
                        case ActorType.NatReg:
                            table = "Customer";
                            break;
                    }
                    var dsEditAll = new DataSet();
                    dsEditAll.Tables.Add(table);
                    dsEditAll.Tables[table].Columns.Add("ActorID", Type.GetType("System.Int32"));
                    foreach (DataRow dsRow in dsSearchResult.Tables[table].Rows)
                    {
                        DataRow dsRowEditAll = dsEditAll.Tables[table].NewRow();
                        dsRowEditAll["ActorID"] = dsRow["ActorID"];
                        dsEditAll.Tables[table].Rows.Add(dsRowEditAll);
                    }
                }
            }
            else
            {
                bool bSearchState = formSearch.gridSearch.BindingContext[formSearch.gridSearch.DataSource, formSearch.gridSearch.DataMember].Count != 0;
                if (bSearchState)
                {
                    var ActorID = (int)formSearch.gridSearch[0, formSearch.gridSearch.CurrentCell.OwningRow.Index].Value;

                    if (DelOpenActorFormByID != null)
                    {
                        if (formSearch.SearchActor == ActorType.Patient)
                        {
                            DelOpenActorFormByID(ActorID, OPUS.Data.Main.ActorType.Patient, _activateMode, true);
                        }
                        else
                        {
                            DelOpenActorFormByID(ActorID, formSearch.SearchActor, false, true);
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Builds conditions that match the given values but exclude actorID itself. The values are
        /// used as they are, with no "%" added here. If no condition results, or the query returns
        /// no rows, OK is returned without showing the dialog.
        /// </summary>
        public NatRegSearchResult SearchDuplicates(int actorID, string companyName, string firstName, string lastName, string ssn)
        {
            string table;
            bool ssnSearch;
            string orderLastName;
            string orderFirstName;

            Cursor.Current = Cursors.WaitCursor;
            ResetResult();
            _arrOrderBy = new OrderByCol();
            _arrCondition = new Conditions();
            table = "MainActor";
            orderLastName = "LastName";
            orderFirstName = "FirstName";
            ssnSearch = false;
            switch (formSearch.SearchActor)
            {
                case ActorType.MainCustomer:
                case ActorType.Supplier:
                case ActorType.Subcontractor:
                case ActorType.Customer:
                case ActorType.Insurance:
                case ActorType.Company:
                case ActorType.Institution:
                    table = "Customer";
                    // Company-like types always get both conditions, even when companyName is
                    // empty.
                    _arrCondition.Add(new Condition("ActorID", CondCompareType.Number, 0, CondOperandType.NotEqual, table, "", actorID.ToString()));
                    _arrCondition.Add(new Condition("CompanyName", CondCompareType.Text, 0, CondOperandType.LIKE, table, "", companyName));
                    _arrOrderBy.Add(new OrderBy("CompanyName", OrderByType.Ascending, table, ""));
                    break;

                case ActorType.Employee:
                case ActorType.NatReg:
                    table = "Customer";
                    _arrCondition.Add(new Condition("ActorID", CondCompareType.Number, 0, CondOperandType.NotEqual, table, ""
                        , actorID.ToString()));
                    _arrCondition.Add(new Condition("LastName", CondCompareType.Text, 0, CondOperandType.LIKE, table,
                                                    "", lastName));
                    _arrCondition.Add(new Condition("FirstName", CondCompareType.Text, 0, CondOperandType.LIKE, table,
                                                    "", firstName));
                    _arrOrderBy.Add(new OrderBy(orderLastName, OrderByType.Ascending, table, ""));
                    _arrOrderBy.Add(new OrderBy(orderFirstName, OrderByType.Ascending, table, ""));
                    break;

                case ActorType.Patient:
                    table = "Patient";
                    // For patients an SSN takes precedence, and names count only when both first
                    // and last name are given. For example, a patient with an empty SSN and only a
                    // last name gets no condition and no query.
                    if (ssn.Length != 0)
                    {
                        ssnSearch = true;
                        _arrCondition.Add(new Condition("PersonalNo", CondCompareType.Text, 0, CondOperandType.LIKE, table, "C", ssn));
                    }
                    else
                    {
                        if ((lastName.Length != 0) && (firstName.Length != 0))
                        {
                            _arrCondition.Add(new Condition("LastName", CondCompareType.Text, 0, CondOperandType.LIKE, table, "C", lastName));
                            _arrCondition.Add(new Condition("FirstName", CondCompareType.Text, 0, CondOperandType.LIKE, table, "C", firstName));
                        }
                    }
                    // The self-exclusion is added only after a real criterion, so an empty
                    // criteria list still makes Count 0 below and skips the query.
                    if (_arrCondition.Count != 0)
                    {
                        _arrCondition.Add(new Condition("ActorID", CondCompareType.Number, 0, CondOperandType.NotEqual, table, "C", actorID.ToString()));
                    }

                    _arrOrderBy.Add(new OrderBy(orderLastName, OrderByType.Ascending, table, "C"));
                    _arrOrderBy.Add(new OrderBy(orderFirstName, OrderByType.Ascending, table, "C"));
                    break;

                case ActorType.Subcontractor2:
                    table = "Customer";
                    if (companyName.Length != 0)
                    {
                        _arrCondition.Add(new Condition("CompanyName", CondCompareType.Text, 0, CondOperandType.LIKE, table, "", companyName));
                    }
                    if ((lastName.Length != 0) && (firstName.Length != 0))
                    {
                        _arrCondition.Add(new Condition("LastName", CondCompareType.Text, 0, CondOperandType.LIKE, table, "", lastName));
                        _arrCondition.Add(new Condition("FirstName", CondCompareType.Text, 0, CondOperandType.LIKE, table, "", firstName));
                    }
                    if (_arrCondition.Count != 0)
                    {
                        _arrCondition.Add(new Condition("ActorID", CondCompareType.Number, 0, CondOperandType.NotEqual, table, "", actorID.ToString()));
                    }
                    _arrOrderBy.Add(new OrderBy("CompanyName", OrderByType.Ascending, table, ""));
                    _arrOrderBy.Add(new OrderBy(orderLastName, OrderByType.Ascending, table, ""));
                    _arrOrderBy.Add(new OrderBy(orderFirstName, OrderByType.Ascending, table, ""));
                    break;
            }
            if (_arrCondition.Count != 0)
            {
                GetSearchResultActor();
                // Only the first table is checked for rows.
                if (dsSearchResult.Tables[0].Rows.Count != 0)
                {
                    DisplayResult();
                    if (ssnSearch)
                    {
                        // When the match came from an SSN, Continue is hidden, leaving only choose
                        // or cancel.
                        formSearch.cmdDuplContinue.Visible = false;
                    }
                    Cursor.Current = Cursors.Default;
                    // The dialog is shown directly here rather than through DisplayDialog, and the
                    // button handlers below set the value returned.
                    _natregSearchResult.DialogResult = formSearch.ShowDialog();
                    return _natregSearchResult;
                }
                Cursor.Current = Cursors.Default;
                _natregSearchResult.DialogResult = DialogResult.OK;
                return _natregSearchResult;
            }
            Cursor.Current = Cursors.Default;
            _natregSearchResult.DialogResult = DialogResult.OK;
            return _natregSearchResult;
        }

        /// <summary>
        /// ActivateActor calls Close on success, which sets OK, so DialogResult is set back to No
        /// afterwards and the caller sees No whether or not activation worked.
        /// </summary>
        protected internal void cmdDuplChoose_Click(object sender, EventArgs e)
        {
            formSearch.DialogResult = DialogResult.No;
            ActivateActor(sender, e);
            formSearch.DialogResult = DialogResult.No;
            formSearch.Close();
        }

        /// <summary>
        /// Also bound to the form's normal close button, so both paths report Cancel.
        /// </summary>
        protected internal void cmdDuplCancel_Click(object sender, EventArgs e)
        {
            formSearch.DialogResult = DialogResult.Cancel;
            formSearch.Close();
        }

        /// <summary>
        /// Reports OK, the same value SearchDuplicates returns when it finds no matches.
        /// </summary>
        protected internal void cmdDuplContinue_Click(object sender, EventArgs e)
        {
            formSearch.DialogResult = DialogResult.OK;
            formSearch.Close();
        }
    }
}
