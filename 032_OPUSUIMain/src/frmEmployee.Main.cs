// The employee card's main piece. Its pieces (.Designer the designer, .CardFields/.SSNAndProvider the handlers, .Fields
// the fields) and its caller, 056's OpusGlobal_ActiveEmployeeNotLinkedToBusiness
// (new frmEmployee(employeeID) { SetBusinessOnly = true }, ShowDialog, GetBusinessIDs), use: the constructor, Load
// and FormClosing, Save/Undo, SetModified, ClearControls, Position_Changed, SetDataBoundControls, the helper and the
// two texts Translate sets, getCountryFromAsc, the e-prescription list's timer, the Business/Team buttons, the
// remove-group button and the list boxes and combos of the treatment, price, booking-model and preblock-model lists.
// The data is 022's employee set (MainWebService.GetEmployeeDynamicByID with the address, businesses, teams and
// groups: tables Employee, Address, EmployeeBusiness, EmployeeTeam, lnkActorGroup), saved by SaveEmployeeDynamic; the
// lists are the employee's settings under the group codes the card declares (8001-8005, as BusinessUI keeps them
// per business), read and written through OpusSetting.
using System;
using System.Collections.Generic;
using System.Data;
using System.Windows.Forms;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.General;
using OPUS.Global;
using OPUS.Main;
using OPUS.UI.General;
using OPUS.UI.Main.Helper;

namespace OPUS.UI.Main
{
    public partial class frmEmployee
    {
        private readonly int _employeeID;
        private readonly ControlHelper _ctrlHelper = new ControlHelper();
        private readonly Timer _ePrescriptionTimer = new Timer();
        private string _resSaveChangesQuestion;
        private string _resUndoFailed;
        private bool _modified;

        // The data the card loads: the employee row and its address, businesses, teams and groups.
        private const EmployeeDataSelection CardData = EmployeeDataSelection.Address | EmployeeDataSelection.Business |
                                                       EmployeeDataSelection.Team | EmployeeDataSelection.WorkerGroups |
                                                       EmployeeDataSelection.Role;

        // The countries of cboCountry: the value is the two letters of the code as character codes (high byte first
        // letter), so getCountryFromAsc gives the code back.
        private static readonly string[] Countries = { "SE", "NO", "DK", "FI", "DE", "GB" };

        /// <summary>
        /// The card of the employee with the given ActorID.
        /// </summary>
        public frmEmployee(int employeeID)
        {
            _employeeID = employeeID;
            InitializeComponent();
            Initialize();
            Translate();
        }

        /// <summary>
        /// Set by the main window when the active employee has no business: the card then only asks for the
        /// businesses (Business button), and saving closes it with OK.
        /// </summary>
        public bool SetBusinessOnly
        {
            get { return _setBusinessOnly; }
            set { _setBusinessOnly = value; }
        }

        /// <summary>
        /// The businesses the employee is linked to (the EmployeeBusiness rows not deleted).
        /// </summary>
        public List<int> GetBusinessIDs()
        {
            List<int> ids = new List<int>();
            if (_dsActor != null && _dsActor.Tables.Contains("EmployeeBusiness"))
            {
                foreach (DataRow row in _dsActor.Tables["EmployeeBusiness"].Rows)
                {
                    if (row.RowState != DataRowState.Deleted && row["Business_ID"] != DBNull.Value)
                        ids.Add((int)row["Business_ID"]);
                }
            }
            return ids;
        }

        private void frmEmployee_Load(object sender, EventArgs e)
        {
            try
            {
                Cursor = Cursors.WaitCursor;
                OpusGlobal opusGlobal = OpusGlobal.Instance();
                _dsSex = new dsSex();
                _dsActor = opusGlobal.MainWebService.GetEmployeeDynamicByID(CardData, _employeeID);
                _dsActorGroups = _dsActor;

                _updatingData = true;
                FillCountries();
                LoadComboBox.LoadCboTreatmentList(cboTreatmentlist, TreatmentListSelection.Employee, _employeeID);
                LoadComboBox.LoadCboPriceList(cboPricelist, false);
                LoadComboBox.LoadCboBookingList(cboBookingModellist, BookingmodelListSelection.Employee, _employeeID, false);
                LoadComboBox.LoadCboBookingListInternet(cboBookingmodellistInternet, BookingmodelListSelection.Employee, _employeeID, false);
                LoadComboBox.LoadCboPreblock(cboPreblockmodellist, PreblockmodelListSelection.Employee, _employeeID, false);
                _updatingData = false;

                RebindDataSets();
                _updatingData = true;
                ShowLists();
                _updatingData = false;
                ShowNavigationButtons(false);
                SetModified(false);

                if (_setBusinessOnly)
                {
                    cmdBusiness_Click(cmdBusiness, EventArgs.Empty);
                }
            }
            catch (Exception ex)
            {
                _updatingData = false;
                HandleError(ex);
            }
            finally
            {
                Cursor = Cursors.Default;
            }
        }

        private void frmEmployee_FormClosing(object sender, FormClosingEventArgs e)
        {
            if (!_modified)
                return;
            switch (UserMessage.ShowQuestionCancel(this, _resSaveChangesQuestion))
            {
                case DialogResult.Yes:
                    if (!Save())
                        e.Cancel = true;
                    break;
                case DialogResult.Cancel:
                    e.Cancel = true;
                    break;
            }
        }

        /// <summary>
        /// Marks the card changed or unchanged: Save and Undo are enabled while there is something to save.
        /// </summary>
        private void SetModified(bool modified)
        {
            _modified = modified;
            cmdSave.Enabled = modified;
            cmdUndo.Enabled = modified;
        }

        /// <summary>
        /// Saves the employee (its row, address, businesses, teams and groups) and its lists. A modal card (the
        /// main window's business question) closes with OK.
        /// </summary>
        private bool Save()
        {
            try
            {
                if (_bindingManager == null || _bindingManager.Position < 0)
                    return true;
                if (!CheckSSN())
                    return false;

                _bindingManager.EndCurrentEdit();
                OpusGlobal opusGlobal = OpusGlobal.Instance();
                if (_dsActor.HasChanges())
                {
                    DataSet changes = opusGlobal.MainWebService.SaveEmployeeDynamic(_dsActor.GetChanges());
                    _dsActor.AcceptChanges();
                    if (changes != null)
                    {
                        _dsActor.Merge(changes, false);
                        _dsActor.AcceptChanges();
                    }
                }
                SaveLists();
                EprescriptionNorwaySaveEmployeeInfo(_employeeID);

                if (_changedBusinessOrTeam)
                {
                    opusGlobal.RefreshBusinesses(this);
                    opusGlobal.RefreshTeams(this);
                    _changedBusinessOrTeam = false;
                }
                SetModified(false);

                if (Modal)
                {
                    DialogResult = DialogResult.OK;
                }
                return true;
            }
            catch (Exception ex)
            {
                HandleError(ex);
                return false;
            }
        }

        /// <summary>
        /// Drops the changes since the last save and shows the stored data again.
        /// </summary>
        private void Undo()
        {
            try
            {
                _bindingManager.CancelCurrentEdit();
                _dsActor.RejectChanges();
                RebindDataSets();
                SetModified(false);
            }
            catch (Exception ex)
            {
                UserMessage.ShowError(this, _resUndoFailed + "\n" + ex.Message);
            }
        }

        /// <summary>
        /// Shows the unbound parts of the current row: active, specialities, service producer, country, the
        /// businesses, teams and groups.
        /// </summary>
        private void Position_Changed(object sender, EventArgs e)
        {
            if (_bindingManager == null || _bindingManager.Position < 0)
                return;
            bool updating = _updatingData;
            _updatingData = true;
            try
            {
                DataRow row = ((DataRowView)_bindingManager.Current).Row;
                chkActive.Checked = Functions.NotDBNullBool(row["Active"]);

                int speciality = row.Table.Columns.Contains("Specialist") ? Functions.NotDBNullInt(row["Specialist"]) : 0;
                chkOralSurgery.Checked = MainFunctions.HasFiSpeciality(speciality, eFiSpeciality.OralSurgery);
                chkOrthodontics.Checked = MainFunctions.HasFiSpeciality(speciality, eFiSpeciality.Orthodontics);
                chkClinicalDentalTreatment.Checked = MainFunctions.HasFiSpeciality(speciality, eFiSpeciality.ClinicalDentalTreatment);
                chkProstheticsStomatognathicPhysiology.Checked = MainFunctions.HasFiSpeciality(speciality, eFiSpeciality.ProstheticsStomatognathicPhysiology);
                chkCariologyEndodontology.Checked = MainFunctions.HasFiSpeciality(speciality, eFiSpeciality.CariologyEndodontology);
                chkPediatricDentistry.Checked = MainFunctions.HasFiSpeciality(speciality, eFiSpeciality.PediatricDentistry);
                chkParodontology.Checked = MainFunctions.HasFiSpeciality(speciality, eFiSpeciality.Parodontology);
                if (row.Table.Columns.Contains("ServicePermission"))
                    chkServiceproducer.Checked = Functions.NotDBNullBool(row["ServicePermission"]);

                string country = row.Table.Columns.Contains("Country") ? Functions.NotDBNullString(row["Country"]) : "";
                cboCountry.SelectedValue = country.Length == 2 ? (country[0] << 8) | country[1] : 0;
                if (row.Table.Columns.Contains("OrgNo"))
                    txtSSN2.Text = Functions.NotDBNullString(row["OrgNo"]);
                cboCountry_SelectedIndexChanged(cboCountry, EventArgs.Empty);

                FillLinks(lstBusiness, "EmployeeBusiness", "CompanyName");
                FillLinks(lstTeam, "EmployeeTeam", "TeamName");
                FillLinks(lstGroup, "lnkActorGroup", "GroupName");
            }
            finally
            {
                _updatingData = updating;
            }
        }

        /// <summary>
        /// Binds the text boxes, the sex box, the personal number and the phone box to the employee row.
        /// </summary>
        private void SetDataBoundControls()
        {
            bool updating = _updatingData;
            _updatingData = true;
            DataTable employee = _dsActor.Tables["Employee"];
            Bind(txtFirstName, "FirstName");
            Bind(txtLastName, "LastName");
            Bind(txtTitle, "Title");
            Bind(txtInitials, "Initials");
            Bind(txtCompanyName, "CompanyName");
            Bind(txtOrgNo, "OrgNo");
            Bind(txtEmail, "Email");
            Bind(txtNotes, "Notes");
            Bind(txtWorkplace, "Profession");
            Bind(txtAddress1, "Address1");
            Bind(txtAddress2, "Address2");
            Bind(txtPostalCode, "PostalCode");
            if (txtPostalCode.DataBindings.Count != 0)
                txtPostalCode.DataBindings[0].Parse += b_ParseSpaceFromString;
            Bind(txtCity, "City");
            Bind(txtMunicipalityCode, "MunicipalityCode");
            Bind(txtEmployeeNo, "EmployeeNo");
            Bind(txtOptionalEmployeeNo, "OptionalEmployeeNo");
            Bind(txtPrescriptionAuthorizationID, "PrescriptionAuthorizationID");
            Bind(txtProviderID, "AlternativeID");
            Bind(txtBudgetedHourlyRevenue, "BudgetedHourlyRevenue");
            Bind(txtNationalRegistryId, "NationalRegistryID");

            cboSex.DataBindings.Clear();
            cboSex.DataSource = _dsSex.Sex;
            if (employee.Columns.Contains("Sex"))
                cboSex.DataBindings.Add("SelectedValue", _dsActor, "Employee.Sex");

            if (employee.Columns.Contains("PersonalNo"))
            {
                opusSSN.DataSource = _dsActor;
                opusSSN.DataMember = "Employee.PersonalNo";
                opusSSN.Refresh();
            }
            opusPhone1.DataSource = _dsActor;
            opusPhone1.DataMember = "Employee";
            opusPhone1.Refresh();
            _updatingData = updating;
        }

        private void Bind(Control control, string column)
        {
            control.DataBindings.Clear();
            if (_dsActor.Tables["Employee"].Columns.Contains(column))
                control.DataBindings.Add("Text", _dsActor, "Employee." + column);
        }

        /// <summary>
        /// Empties the unbound controls before the card is bound again.
        /// </summary>
        private void ClearControls()
        {
            bool updating = _updatingData;
            _updatingData = true;
            chkActive.Checked = false;
            lstBusiness.Items.Clear();
            lstTeam.Items.Clear();
            lstGroup.Items.Clear();
            txtSSN2.Text = "";
            opusPictureBox1.Image = null;
            foreach (CheckBox speciality in new CheckBox[] { chkOralSurgery, chkOrthodontics, chkClinicalDentalTreatment,
                     chkProstheticsStomatognathicPhysiology, chkCariologyEndodontology, chkPediatricDentistry, chkParodontology })
                speciality.Checked = false;
            _updatingData = updating;
        }

        /// <summary>
        /// The country code of a cboCountry value (the two letters' character codes, first letter in the high byte).
        /// </summary>
        private static string getCountryFromAsc(int asc)
        {
            return new string(new[] { (char)(asc >> 8), (char)(asc & 0xFF) });
        }

        private void FillCountries()
        {
            DataTable countries = new DataTable("Country");
            countries.Columns.Add("ID", typeof(int));
            countries.Columns.Add("Name", typeof(string));
            countries.Rows.Add(0, "");
            foreach (string code in Countries)
                countries.Rows.Add((code[0] << 8) | code[1], code);
            // Setting the source selects its first item: no change of the card.
            bool updating = _updatingData;
            _updatingData = true;
            cboCountry.DataSource = countries;
            cboCountry.DisplayMember = "Name";
            cboCountry.ValueMember = "ID";
            _updatingData = updating;
        }

        private void FillLinks(ListBox list, string table, string nameColumn)
        {
            list.Items.Clear();
            if (!_dsActor.Tables.Contains(table))
                return;
            foreach (DataRow row in _dsActor.Tables[table].Rows)
            {
                if (row.RowState != DataRowState.Deleted)
                    list.Items.Add(Functions.NotDBNullString(row[nameColumn]));
            }
        }

        private void cmdBusiness_Click(object sender, EventArgs e)
        {
            SelectLinks(SelectFromCheckedListBoxUI.ListType.Business, lstBusiness, "EmployeeBusiness", "CompanyName");
        }

        private void cmdTeam_Click(object sender, EventArgs e)
        {
            SelectLinks(SelectFromCheckedListBoxUI.ListType.Team, lstTeam, "EmployeeTeam", "TeamName");
        }

        private void SelectLinks(SelectFromCheckedListBoxUI.ListType listType, ListBox list, string table, string nameColumn)
        {
            try
            {
                if (_bindingManager == null || _bindingManager.Position < 0)
                    return;
                SelectFromCheckedListBoxUI select = new SelectFromCheckedListBoxUI(listType);
                if (select.Display((DataRowView)_bindingManager.Current) == DialogResult.OK)
                {
                    FillLinks(list, table, nameColumn);
                    _changedBusinessOrTeam = true;
                    SetModified(true);
                }
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Removes the employee from the group chosen in the group list.
        /// </summary>
        private void cmdRemoveGroup_Click(object sender, EventArgs e)
        {
            if (lstGroup.SelectedIndex < 0 || !_dsActor.Tables.Contains("lnkActorGroup"))
                return;
            string name = (string)lstGroup.SelectedItem;
            foreach (DataRow row in _dsActor.Tables["lnkActorGroup"].Rows)
            {
                if (row.RowState != DataRowState.Deleted && Functions.NotDBNullString(row["GroupName"]) == name)
                {
                    row.Delete();
                    break;
                }
            }
            FillLinks(lstGroup, "lnkActorGroup", "GroupName");
            SetModified(true);
        }

        // The list boxes: "the business's list" checked leaves the employee without a list of its own (the combo is
        // emptied and locked); a list chosen in the combo is the employee's own.
        private void chkTreatmentlist_CheckedChanged(object sender, EventArgs e) { ListCheckChanged(chkTreatmentlist, cboTreatmentlist); }
        private void chkPricelist_CheckChanged(object sender, EventArgs e) { ListCheckChanged(chkPricelist, cboPricelist); }
        private void chkBookingmodellist_CheckChanged(object sender, EventArgs e) { ListCheckChanged(chkBookingmodellist, cboBookingModellist); }
        private void chkBookingmodellistInternet_CheckChanged(object sender, EventArgs e) { ListCheckChanged(chkBookingmodellistInternet, cboBookingmodellistInternet); }
        private void chkPreblockmodellist_CheckChanged(object sender, EventArgs e) { ListCheckChanged(chkPreblockmodellist, cboPreblockmodellist); }

        private void cboTreatmentlist_SelectedIndexChanged(object sender, EventArgs e) { ListChanged(); }
        private void cboPricelist_SelectedIndexChanged(object sender, EventArgs e) { ListChanged(); }
        private void cboBookingModellist_SelectedIndexChanged(object sender, EventArgs e) { ListChanged(); }
        private void cboBookingmodellistInternet_SelectedIndexChanged(object sender, EventArgs e) { ListChanged(); }
        private void cboPreblockmodellist_SelectedIndexChanged(object sender, EventArgs e) { ListChanged(); }

        private void ListCheckChanged(CheckBox useBusinessList, ComboBox list)
        {
            list.Enabled = !useBusinessList.Checked;
            if (useBusinessList.Checked)
                list.SelectedIndex = -1;
            ListChanged();
        }

        private void ListChanged()
        {
            if (!_updatingData)
                SetModified(true);
        }

        /// <summary>
        /// Shows the employee's own lists (its settings under the list group codes); without one the business's
        /// list box is checked. The settings are read for the card's employee, under whom SaveLists writes them.
        /// </summary>
        private void ShowLists()
        {
            OpusSetting opusSetting = new OpusSetting(false);
            ShowList(opusSetting, _employeeID, TREATMENTLIST_GROUPCODE, chkTreatmentlist, cboTreatmentlist);
            ShowList(opusSetting, _employeeID, PRICELIST_GROUPCODE, chkPricelist, cboPricelist);
            ShowList(opusSetting, _employeeID, BOOKINGMODELLIST_GROUPCODE, chkBookingmodellist, cboBookingModellist);
            ShowList(opusSetting, _employeeID, BOOKINGMODELLISTINTERNET_GROUPCODE, chkBookingmodellistInternet, cboBookingmodellistInternet);
            ShowList(opusSetting, _employeeID, PREBLOCKMODELLIST_GROUPCODE, chkPreblockmodellist, cboPreblockmodellist);
        }

        private static void ShowList(OpusSetting opusSetting, int employeeID, int groupCode, CheckBox useBusinessList, ComboBox list)
        {
            object value = null;
            try
            {
                // An employee without a list of its own has no row under the group (the group's indexer throws on it).
                GroupSetting lists = opusSetting.GetSettingGroup(groupCode, employeeID, SettingType.Employee);
                if (lists.ContainsKey(1))
                    value = lists[1].Value;
            }
            catch (OpusException)
            {
                value = null;
            }
            list.SelectedIndex = -1;
            if (value != null && value != DBNull.Value && list.ValueMember.Length != 0)
                list.SelectedValue = value;
            useBusinessList.Checked = list.SelectedIndex < 0;
            list.Enabled = !useBusinessList.Checked;
        }

        private void SaveLists()
        {
            OpusSetting opusSetting = new OpusSetting(false);
            SaveList(opusSetting, TREATMENTLIST_GROUPCODE, chkTreatmentlist, cboTreatmentlist);
            SaveList(opusSetting, PRICELIST_GROUPCODE, chkPricelist, cboPricelist);
            SaveList(opusSetting, BOOKINGMODELLIST_GROUPCODE, chkBookingmodellist, cboBookingModellist);
            SaveList(opusSetting, BOOKINGMODELLISTINTERNET_GROUPCODE, chkBookingmodellistInternet, cboBookingmodellistInternet);
            SaveList(opusSetting, PREBLOCKMODELLIST_GROUPCODE, chkPreblockmodellist, cboPreblockmodellist);
        }

        private void SaveList(OpusSetting opusSetting, int groupCode, CheckBox useBusinessList, ComboBox list)
        {
            if (useBusinessList.Checked)
                opusSetting.DeleteSetting(groupCode, 1, _employeeID, SettingType.Employee);
            else if (list.SelectedValue != null)
                opusSetting.SaveSetting(groupCode, 1, _employeeID, SettingType.Employee, list.SelectedValue.ToString());
        }
    }
}
