// The patient and customer search, used by MainActorBaseUI/MainActorUI (new SearchUI(actorType, searchDuplicates,
// activateMode) and SearchDuplicates) and 055's frmWatchList (new SearchUI(actorType, activateMode, changeSearch,
// searchField, searchTerm, null, null).SearchCustomer()); it drives frmSearch, whose events it answers, on the pattern of
// its twin over the national register, SearchNatRegUI, in this version's search model: 022's Condition (field, data
// type, group, operator, table, alias, value) as PatientQueryBuilder and CustomerFetcher read it, and the searches
// of MainWebService (GetPatientSearchResult for patients, GetCustomerSearchResult for the other actors).
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.General.Properties;

namespace OPUS.UI.Main
{
    public class SearchUI : BaseUI
    {
        public delegate void OpenActorFormByDS(DataSet dsActor);
        public delegate void OpenActorFormByID(int actorID, ActorType actorType, bool activateMode, bool setCustomerNo, int businessID = (-1), int employeeID = (-1));

        private Conditions _arrCondition;
        private OrderByCol _arrOrderBy;
        private DataSet _dsSearchResult;
        private bool _searchDuplicates;
        private CustomerSearchResult _customerSearchResult;
        private bool _activateMode = true;
        private bool _changeSearch = true;

        private OpenActorFormByID DelOpenActorFormByID;
        private OpenActorFormByDS DelOpenActorFormByDS;

        /// <summary>
        /// The search window. In select mode (not activate, not change search) every type except Patient searches at
        /// once, so the grid is filled before the user types anything. A search term is put into the form's box named
        /// by searchField.
        /// </summary>
        public SearchUI(ActorType searchActorType, bool activateMode, bool changeSearch, string searchField, string searchTerm,
                        OpenActorFormByDS delOpenActorFormByDS, OpenActorFormByID delOpenActorFormByID)
        {
            DelOpenActorFormByDS = delOpenActorFormByDS;
            DelOpenActorFormByID = delOpenActorFormByID;
            _activateMode = activateMode;
            _changeSearch = changeSearch;

            formSearch = new frmSearch();
            formSearch.SearchActor = searchActorType;
            InitializeComponent();
            formSearch.cmdChoose.Tag = "0";

            if (!string.IsNullOrEmpty(searchField) && !string.IsNullOrEmpty(searchTerm))
            {
                Control[] found = formSearch.Controls.Find(searchField, true);
                if (found.Length != 0)
                    found[0].Text = searchTerm;
            }

            if ((!_activateMode && !_changeSearch) && (formSearch.SearchActor != ActorType.Patient))
            {
                Choose_Click(this, new EventArgs());
            }
        }

        /// <summary>
        /// Duplicate mode hides the search inputs and the normal buttons, leaving only the result grid and the three
        /// Dupl buttons. SearchDuplicates then drives the dialog.
        /// </summary>
        public SearchUI(ActorType searchActorType, bool searchDuplicates, bool activateMode)
        {
            _searchDuplicates = searchDuplicates;
            _activateMode = activateMode;
            formSearch = new frmSearch();
            formSearch.SearchActor = searchActorType;
            InitializeComponent();
            formSearch.cmdChoose.Tag = "0";
            if (_searchDuplicates)
            {
                formSearch.panelSearch.Visible = false;
                formSearch.grpSearchAdvanced.Visible = false;
                formSearch.cmdChoose.Visible = false;
                formSearch.cmdClose.Visible = false;
                formSearch.cmdReset.Visible = false;
                formSearch.cmdTool.Visible = false;
                formSearch.Height = ((formSearch.Height + formSearch.gridSearch.Top) - 10);
                formSearch.gridSearch.Top = 10;
                formSearch.cmdDuplCancel.Visible = true;
                formSearch.cmdDuplChoose.Visible = true;
                formSearch.cmdDuplContinue.Visible = true;
            }
        }

        protected internal frmSearch formSearch
        {
            get { return (frmSearch)frm; }
            set { frm = value; }
        }

        /// <summary>
        /// Wires the form events to this class. Close and DuplCancel share one handler, so closing the form normally
        /// returns Cancel.
        /// </summary>
        private void InitializeComponent()
        {
            formSearch.SearchCriteria_Changed += ChangeChooseButton;
            formSearch.TabIfMaxLength += TabIfMaxLength;
            formSearch.CloseButton_Click += cmdDuplCancel_Click;
            formSearch.ChooseButton_Click += Choose_Click;
            formSearch.ResetData += ResetData;
            formSearch.NewButton_Click += NewActor;
            formSearch.EditButton_Click += EditActor;
            formSearch.EditAllButton_Click += EditAllActors;
            formSearch.ChangeCustomerSearch += ChangeActorSearch;
            formSearch.DisplaySettings += DisplaySettings;
            formSearch.Search_DoubleClick += gridSearch_DoubleClick;
            formSearch.DuplCancel_Click += cmdDuplCancel_Click;
            formSearch.DuplContinue_Click += cmdDuplContinue_Click;
            formSearch.DuplChoose_Click += cmdDuplChoose_Click;
            formSearch.cboProvider_IndexChanged += ChangeChooseButton;
            formSearch.chkShowActive_CheckChanged = ChangeChooseButton;
            formSearch.SearchPRIVILIX_Click += SearchPRIVILIX;
        }

        /// <summary>
        /// Shows the search window; the result holds the actor that ActivateActor or SelectActor took.
        /// </summary>
        public CustomerSearchResult SearchCustomer()
        {
            _customerSearchResult.DialogResult = DisplayDialog();
            return _customerSearchResult;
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
        /// Called whenever a criterion changes, so a stale result list cannot be chosen from.
        /// </summary>
        protected internal void ChangeChooseButton(object sender, EventArgs e)
        {
            try
            {
                if (formSearch.cmdChoose.Tag != null && formSearch.cmdChoose.Tag.ToString() == "1")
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
        /// A box that is full moves the focus on to the next one.
        /// </summary>
        protected internal void TabIfMaxLength(object sender, EventArgs e)
        {
            TextBoxBase box = sender as TextBoxBase;
            if (box != null && box.MaxLength > 0 && box.TextLength >= box.MaxLength)
                formSearch.SelectNextControl(box, true, true, true, true);
        }

        protected internal void Close(object sender, EventArgs e)
        {
            formSearch.DialogResult = DialogResult.OK;
            formSearch.Close();
        }

        protected internal void ChangeActorSearch(object sender, EventArgs e)
        {
            ResetData(sender, e);
            formSearch.Initialize();
        }

        /// <summary>
        /// The grid is cleared first, then the conditions are rebuilt from the current inputs, and the query runs
        /// before the result is bound.
        /// </summary>
        protected internal void SearchActor()
        {
            Cursor.Current = Cursors.WaitCursor;
            ResetResult();
            formSearch.PRIVILIXSearch = false;
            PrepareSearchCriteriaActor();
            GetSearchResultActor();
            DisplayResult();
            Cursor.Current = Cursors.Default;
        }

        /// <summary>
        /// Two-step button: the first click searches and switches to choose mode only if rows came back.
        /// </summary>
        protected internal void Choose_Click(object sender, EventArgs e)
        {
            try
            {
                if (formSearch.cmdChoose.Tag.ToString() == "1")
                {
                    if (_activateMode)
                        ActivateActor(sender, e);
                    else
                        SelectActor(sender, e);
                }
                else
                {
                    SearchActor();
                    if (ResultCount() != 0)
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

        public void DisplaySettings(object sender, EventArgs e)
        {
            try
            {
                using (SearchSettingsUI searchSettings = new SearchSettingsUI())
                {
                    if (searchSettings.Display() == DialogResult.OK)
                    {
                        ChangeChooseButton(this, new EventArgs());
                        formSearch.Initialize();
                        ResetData(sender, e);
                    }
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private int ResultCount()
        {
            if (formSearch.gridSearch.DataSource == null)
                return 0;
            return formSearch.gridSearch.BindingContext[formSearch.gridSearch.DataSource, formSearch.gridSearch.DataMember].Count;
        }

        private void ResetResult()
        {
            formSearch.gridSearch.DataSource = null;
            formSearch.gridSearch.Refresh();
        }

        protected internal void gridSearch_DoubleClick(object sender, EventArgs e)
        {
            try
            {
                if (_activateMode)
                    ActivateActor(sender, e);
                else
                    SelectActor(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        protected internal void ResetData(object sender, EventArgs e)
        {
            ClearControls();
            ResetResult();
            formSearch.SetCursor();
        }

        /// <summary>
        /// Shows the result in the layout of the actor kind and selects the first row. A single hit is taken at once,
        /// but never in duplicate mode, where the user must decide.
        /// </summary>
        private void DisplayResult()
        {
            if (IsPatientSearch(formSearch.SearchActor))
                formSearch.DisplayResultPatient(dsSearchResult);
            else
            {
                switch (formSearch.SearchActor)
                {
                    case ActorType.Technician:
                        formSearch.DisplayResultTechnician(dsSearchResult);
                        break;
                    case ActorType.Other:
                    case ActorType.Specialist:
                    case ActorType.Dentist:
                        formSearch.DisplayResultPerson(dsSearchResult);
                        break;
                    case ActorType.SocialInsuranceOffice:
                        formSearch.DisplayResultSocialSecurityOffice(dsSearchResult);
                        break;
                    default:
                        formSearch.DisplayResultFirm(dsSearchResult);
                        break;
                }
            }

            if (ResultCount() != 0)
            {
                formSearch.gridSearch[0, 0].OwningRow.Selected = true;
                formSearch.gridSearch.Focus();
                if (ResultCount() == 1 && !_searchDuplicates)
                {
                    if (_activateMode)
                        ActivateActor(this, new EventArgs());
                    else if (_changeSearch || IsPatientSearch(formSearch.SearchActor))
                        SelectActor(this, new EventArgs());
                }
            }
        }

        protected internal void EditActor(object sender, EventArgs e)
        {
            Edit(false);
            Close(sender, e);
        }

        protected internal void EditAllActors(object sender, EventArgs e)
        {
            Edit(true);
            Close(sender, e);
        }

        private int CurrentActorID()
        {
            DataGridViewRow row = formSearch.gridSearch.CurrentCell != null ? formSearch.gridSearch.CurrentCell.OwningRow : formSearch.gridSearch.Rows[0];
            return Convert.ToInt32(formSearch.gridSearch[0, row.Index].Value);
        }

        /// <summary>
        /// Activates the chosen actor (column 0 of the grid holds its ActorID). The result is kept and the form
        /// closed only if the activation succeeds; otherwise the dialog stays open on the same row.
        /// </summary>
        protected internal void ActivateActor(object sender, EventArgs e)
        {
            if (ResultCount() != 0 && formSearch.PRIVILIXSearch)
                OpenPatientFromPRIVILIX();
            else if (ResultCount() != 0)
            {
                ActorType actorType = IsPatientSearch(formSearch.SearchActor) ? ActorType.Patient : formSearch.SearchActor;
                int actorID = CurrentActorID();
                // Setting 27 of group 3000 ("Activate patients registered provider") decides whether activation goes
                // straight on to the registration.
                bool directEditRegistration = (bool)OpusGlobal.Instance().Setting.GetSetting((int)OPUS.Main.SettingGroup.Scheduler, (byte)OPUS.Main.PlannerSettings.ActivateProvider);
                if (OpusGlobal.Instance().ChangeActiveCustomer(this, actorType, actorID, directEditRegistration, false, false, false))
                {
                    _customerSearchResult.CustomerID = actorID;
                    _customerSearchResult.ActorType = actorType;
                    if (formSearch.DialogResult != DialogResult.No)
                        Close(this, new EventArgs());
                }
            }
        }

        protected internal void SelectActor(object sender, EventArgs e)
        {
            if (ResultCount() != 0 && formSearch.PRIVILIXSearch)
                OpenPatientFromPRIVILIX();
            else if (ResultCount() != 0)
            {
                _customerSearchResult.CustomerID = CurrentActorID();
                _customerSearchResult.ActorType = IsPatientSearch(formSearch.SearchActor) ? ActorType.Patient : formSearch.SearchActor;
                Close(this, new EventArgs());
            }
        }

        /// <summary>
        /// The advanced view reads the first set of inputs, the simple view the "2" inputs and the company name.
        /// </summary>
        private void PrepareSearchCriteriaActor()
        {
            if (formSearch.AdvancedView)
            {
                arrCondition = BuildConditions(formSearch.SearchActor, formSearch.txtCustNo.Text, "", formSearch.txtLastName.Text,
                    formSearch.txtFirstName.Text, formSearch.txtPhone.Text, formSearch.txtAddress.Text, formSearch.txtPostalCode.Text,
                    formSearch.txtPreLastName.Text, formSearch.opusSSN.getDisplayedSSN(), formSearch.chkGuardian.Checked);
            }
            else
            {
                arrCondition = BuildConditions(formSearch.SearchActor, formSearch.txtCustNo2.Text, formSearch.txtCompanyName.Text,
                    formSearch.txtLastName2.Text, formSearch.txtFirstName2.Text, formSearch.txtPhone2.Text, formSearch.txtAddress2.Text,
                    formSearch.txtPostalCode2.Text, formSearch.txtPreLastName2.Text, formSearch.opusSSN2.getDisplayedSSN(),
                    formSearch.chkGuardian.Checked);
            }
            arrOrderBy = BuildOrderBy(formSearch.SearchActor);
        }

        internal static bool IsPatientSearch(ActorType actorType)
        {
            return actorType == ActorType.Patient || actorType == ActorType.Guardian;
        }

        /// <summary>
        /// Each filled field becomes a prefix match (last name "Ber" finds "Berg" and "Bergen"); the customer number
        /// must match whole. Patients are searched in the Patient table (alias C) with its phone, address and previous
        /// last-name groups as PatientQueryBuilder reads them, the other actors in Customer (alias C).
        /// </summary>
        internal static Conditions BuildConditions(ActorType actorType, string custNo, string companyName, string lastName,
            string firstName, string phone, string address, string postalCode, string preLastName, string ssn, bool searchGuardian)
        {
            bool patient = IsPatientSearch(actorType);
            string table = patient ? "Patient" : "Customer";
            Conditions conditions = new Conditions();

            int number;
            if (custNo.Trim().Length != 0 && int.TryParse(custNo.Trim(), out number))
                conditions.Add(new Condition("CustomerNo", CondCompareType.Number, 0, CondOperandType.Equal, table, "C", number.ToString()));
            if (companyName.Trim().Length != 0)
                conditions.Add(new Condition("CompanyName", CondCompareType.Text, 0, CondOperandType.LIKE, table, "C", companyName.Trim() + "%"));
            if (lastName.Trim().Length != 0)
                conditions.Add(new Condition("LastName", CondCompareType.Text, 0, CondOperandType.LIKE, table, "C", lastName.Trim() + "%"));
            if (firstName.Trim().Length != 0)
                conditions.Add(new Condition("FirstName", CondCompareType.Text, 0, CondOperandType.LIKE, table, "C", firstName.Trim() + "%"));
            if (postalCode.Trim().Length != 0)
                conditions.Add(new Condition("PostalCode", CondCompareType.Text, 0, CondOperandType.LIKE, table, "C", postalCode.Trim() + "%"));
            if (phone.Trim().Length != 0)
                conditions.Add(new Condition("DisplayedNumber", CondCompareType.Text, 0, CondOperandType.LIKE, patient ? "Phone" : table, "C", phone.Trim() + "%"));
            if (address.Trim().Length != 0)
            {
                if (patient)
                    conditions.Add(new Condition("Address", CondCompareType.Text, 0, CondOperandType.LIKE, "Address", "C", address.Trim() + "%"));
                else
                    conditions.Add(new Condition("Address1", CondCompareType.Text, 0, CondOperandType.LIKE, table, "C", address.Trim() + "%"));
            }
            if (patient && preLastName.Trim().Length != 0)
                conditions.Add(new Condition("LastName", CondCompareType.Text, 0, CondOperandType.LIKE, "PreLastName", "CP", preLastName.Trim() + "%"));
            if (patient && ssn != null && ssn.Trim().Length != 0)
                conditions.Add(new Condition("DisplayedPersonalNo", CondCompareType.Text, 0, CondOperandType.LIKE, table, "C", ssn.Trim() + "%"));

            if (patient && searchGuardian)
            {
                foreach (Condition condition in conditions)
                {
                    if (condition.Table == "Patient" || condition.Table == "Address")
                        condition.SearchGurdian = true;
                }
            }
            return conditions;
        }

        internal static OrderByCol BuildOrderBy(ActorType actorType)
        {
            OrderByCol orderBy = new OrderByCol();
            if (IsPatientSearch(actorType))
            {
                orderBy.Add(new OrderBy("LastName", OrderByType.Asc, "Patient", "C"));
                orderBy.Add(new OrderBy("FirstName", OrderByType.Asc, "Patient", "C"));
                orderBy.Add(new OrderBy("CustomerNo", OrderByType.Asc, "Patient", "C"));
            }
            else
            {
                orderBy.Add(new OrderBy("CompanyName", OrderByType.Asc, "Customer", "C"));
                orderBy.Add(new OrderBy("LastName", OrderByType.Asc, "Customer", "C"));
                orderBy.Add(new OrderBy("CustomerNo", OrderByType.Asc, "Customer", "C"));
            }
            return orderBy;
        }

        /// <summary>
        /// The PRIVILIX button: the population register's persons of the window's names and personal number (the
        /// active business's PRIVILIX settings), shown as a PRIVILIX search; a person there is chosen as a row is.
        /// </summary>
        protected internal void SearchPRIVILIX(object sender, EventArgs e)
        {
            try
            {
                PRIVILIXImportUI privilix = new PRIVILIXImportUI(OpusGlobal.Instance().ActiveBusiness.ActorID);
                if (!privilix.HasPRIVILIXConfiguration)
                {
                    UserMessage.ShowWarning(Properties.Resources.PRIVILIXImport_MissingConfiguration);
                    return;
                }
                bool advanced = formSearch.AdvancedView;
                ResetResult();
                dsSearchResult = privilix.SearchPersonInPRIVILIX(advanced ? formSearch.txtFirstName.Text : formSearch.txtFirstName2.Text,
                    advanced ? formSearch.txtLastName.Text : formSearch.txtLastName2.Text,
                    (advanced ? formSearch.opusSSN : formSearch.opusSSN2).getDisplayedSSN().Replace("-", ""));
                formSearch.PRIVILIXSearch = true;
                DisplayResult();
                if (ResultCount() != 0)
                {
                    formSearch.cmdChoose.Tag = "1";
                    formSearch.SetButtonText();
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// A new patient card from the chosen register person: its full record and, for a minor, its guardians, as the
        /// card's register update fetches them (PersonService), in the columns AddNewPatientFromPRIVILIX reads (the
        /// whole national identity number as PersonalNo; sex, municipality, school district area and death as the update
        /// takes them from the register row).
        /// </summary>
        private void OpenPatientFromPRIVILIX()
        {
            DataGridViewRow chosen = formSearch.gridSearch.CurrentCell != null ? formSearch.gridSearch.CurrentCell.OwningRow : formSearch.gridSearch.Rows[0];
            PersonService register = new PersonService();
            DataSet person = register.SearchPersonInPRIVILIX(string.Empty, string.Empty, ((DataRowView)chosen.DataBoundItem)["SSN"].ToString(), true, true, false);
            if (person.Tables[0].Rows.Count == 0)
                return;
            DataRow row = person.Tables[0].Rows[0];
            foreach (string column in new[] { "Sex", "MunicicpalityCode", "SchoolDistrictArea" })
                person.Tables[0].Columns.Add(column);
            person.Tables[0].Columns.Add("ImportedFromPRIVILIX", typeof(bool));
            person.Tables[0].Columns.Add("Deceased", typeof(bool));
            person.Tables[0].Columns.Add("DeceasedDate", typeof(DateTime));
            row["PersonalNo"] = row["SSN"];
            row["Sex"] = OPUS.General.Functions.SetSex(row["SSN"].ToString());
            row["MunicicpalityCode"] = row["Municipality"];
            row["SchoolDistrictArea"] = row["Municipality"].ToString() + row["SchoolDistrict"];
            row["ImportedFromPRIVILIX"] = !string.IsNullOrWhiteSpace(row["SchoolDistrictArea"].ToString());
            row["Deceased"] = OPUS.General.OpusConvertDBNull.NullToInt(row["RegStatus"]) == 5;
            row["DeceasedDate"] = row["DateStatus"];
            person.Tables.Add(PersonService.CreatePRIVILIXGuardianTable());
            if (!OPUS.General.Functions.IsAdult(Convert.ToDateTime(row["BirthDate"]), OpusGlobal.Instance().App.Country))
                register.AddPRIVILIXGuardians(person.Tables["Guardian"], row, PersonService.IsParentalResponsibilityKnown(row)
                    ? PersonService.GetResponsibleGuardianNINs(row) : PersonService.GetParentNINs(row));
            new PatientUIBase(person).Display(OpusGlobal.Instance().App.MainForm);
            formSearch.Close();
        }

        private void GetSearchResultActor()
        {
            if (IsPatientSearch(formSearch.SearchActor))
                dsSearchResult = OpusGlobal.Instance().MainWebService.GetPatientSearchResult(arrCondition, arrOrderBy, -1, -1);
            else
                dsSearchResult = OpusGlobal.Instance().MainWebService.GetCustomerSearchResult(arrCondition, arrOrderBy, formSearch.SearchActor);
        }

        /// <summary>
        /// A new Patient record closes the search form; for other types the form stays open and, in select mode, the
        /// search runs again so the new record can be chosen.
        /// </summary>
        protected internal void NewActor(object sender, EventArgs e)
        {
            if (IsPatientSearch(formSearch.SearchActor))
            {
                if (DelOpenActorFormByID != null)
                {
                    DelOpenActorFormByID(0, ActorType.Patient, _activateMode, true);
                    formSearch.Close();
                }
            }
            else if (DelOpenActorFormByID != null)
            {
                DelOpenActorFormByID(0, formSearch.SearchActor, false, true);
            }

            if ((!_activateMode && !_changeSearch) && !IsPatientSearch(formSearch.SearchActor))
            {
                SearchActor();
                if (ResultCount() != 0)
                {
                    formSearch.cmdChoose.Tag = "1";
                    formSearch.SetButtonText();
                }
            }
        }

        /// <summary>
        /// Edit-all hands the ActorIDs of every result row to the actor form; edit opens the current row.
        /// </summary>
        protected internal void Edit(bool bEditAll)
        {
            string table = IsPatientSearch(formSearch.SearchActor) ? "Patient" : "Customer";
            if (bEditAll)
            {
                if (dsSearchResult != null && dsSearchResult.Tables.Contains(table))
                {
                    DataSet dsEditAll = new DataSet();
                    dsEditAll.Tables.Add(table);
                    dsEditAll.Tables[table].Columns.Add("ActorID", typeof(int));
                    foreach (DataRow dsRow in dsSearchResult.Tables[table].Rows)
                    {
                        DataRow dsRowEditAll = dsEditAll.Tables[table].NewRow();
                        dsRowEditAll["ActorID"] = dsRow["ActorID"];
                        dsEditAll.Tables[table].Rows.Add(dsRowEditAll);
                    }
                    if (DelOpenActorFormByDS != null)
                        DelOpenActorFormByDS(dsEditAll);
                }
            }
            else if (ResultCount() != 0 && DelOpenActorFormByID != null)
            {
                int actorID = CurrentActorID();
                if (IsPatientSearch(formSearch.SearchActor))
                    DelOpenActorFormByID(actorID, ActorType.Patient, _activateMode, true);
                else
                    DelOpenActorFormByID(actorID, formSearch.SearchActor, false, true);
            }
        }

        /// <summary>
        /// Returns OK when no condition could be built or nothing matched, meaning the record may be saved. Otherwise
        /// the dialog returns Cancel, OK to continue, or No when an existing record was chosen. An SSN match cannot be
        /// bypassed: Continue is hidden.
        /// </summary>
        public CustomerSearchResult SearchDuplicates(int actorID, string companyName, string firstName, string lastName, string ssn)
        {
            Cursor.Current = Cursors.WaitCursor;
            ResetResult();
            bool ssnSearch;
            _arrCondition = BuildDuplicateConditions(formSearch.SearchActor, actorID, companyName, firstName, lastName, ssn, out ssnSearch);
            _arrOrderBy = BuildOrderBy(formSearch.SearchActor);

            if (_arrCondition.Count != 0)
            {
                GetSearchResultActor();
                if (dsSearchResult != null && dsSearchResult.Tables.Count != 0 && dsSearchResult.Tables[0].Rows.Count != 0)
                {
                    DisplayResult();
                    if (ssnSearch)
                        formSearch.cmdDuplContinue.Visible = false;
                    Cursor.Current = Cursors.Default;
                    _customerSearchResult.DialogResult = formSearch.ShowDialog();
                    return _customerSearchResult;
                }
            }
            Cursor.Current = Cursors.Default;
            _customerSearchResult.DialogResult = DialogResult.OK;
            return _customerSearchResult;
        }

        /// <summary>
        /// For a patient the SSN decides; names are used only when both first and last name are given. Companies are
        /// matched on the company name. The actor being saved (its ActorID) is left out, and an ActorID alone never
        /// makes a search.
        /// </summary>
        internal static Conditions BuildDuplicateConditions(ActorType actorType, int actorID, string companyName, string firstName,
            string lastName, string ssn, out bool ssnSearch)
        {
            ssnSearch = false;
            bool patient = IsPatientSearch(actorType);
            string table = patient ? "Patient" : "Customer";
            Conditions conditions = new Conditions();

            if (patient && ssn != null && ssn.Trim().Length != 0)
            {
                ssnSearch = true;
                conditions.Add(new Condition("DisplayedPersonalNo", CondCompareType.Text, 0, CondOperandType.Equal, table, "C", ssn.Trim()));
            }
            else
            {
                if (!patient && companyName != null && companyName.Trim().Length != 0)
                    conditions.Add(new Condition("CompanyName", CondCompareType.Text, 0, CondOperandType.Equal, table, "C", companyName.Trim()));
                if (lastName != null && firstName != null && lastName.Trim().Length != 0 && firstName.Trim().Length != 0)
                {
                    conditions.Add(new Condition("LastName", CondCompareType.Text, 0, CondOperandType.Equal, table, "C", lastName.Trim()));
                    conditions.Add(new Condition("FirstName", CondCompareType.Text, 0, CondOperandType.Equal, table, "C", firstName.Trim()));
                }
            }

            if (conditions.Count != 0)
                conditions.Add(new Condition("ActorID", CondCompareType.Number, 0, CondOperandType.NotEqual, table, "C", actorID.ToString()));
            return conditions;
        }

        /// <summary>
        /// No is set before activation so the caller knows an existing record was taken instead of saving a new one.
        /// </summary>
        protected internal void cmdDuplChoose_Click(object sender, EventArgs e)
        {
            formSearch.DialogResult = DialogResult.No;
            if (ResultCount() != 0)
            {
                _customerSearchResult.CustomerID = CurrentActorID();
                _customerSearchResult.ActorType = IsPatientSearch(formSearch.SearchActor) ? ActorType.Patient : formSearch.SearchActor;
            }
            if (_activateMode)
                ActivateActor(sender, e);
            formSearch.Close();
        }

        protected internal void cmdDuplCancel_Click(object sender, EventArgs e)
        {
            formSearch.DialogResult = DialogResult.Cancel;
            formSearch.Close();
        }

        protected internal void cmdDuplContinue_Click(object sender, EventArgs e)
        {
            formSearch.DialogResult = DialogResult.OK;
            formSearch.Close();
        }
    }
}
