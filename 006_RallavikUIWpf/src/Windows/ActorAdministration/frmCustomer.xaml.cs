/*
 * A WPF window for creating and editing one customer actor record, with separate layouts for the
 * HomeCare and HealthCenter actor types. The constructor stores the OpenCustomerEventArgs and runs
 * LoadForm. LoadForm builds the per-type sub-controls, fetches the record into dsActor through the
 * main web service, fills the controls and applies permissions. Saving turns the form into a
 * DataRow with GetCustomerFromForm and either creates or updates it through CustomerController,
 * then reloads. Closing compares the form against the loaded row and asks before discarding
 * changes. The args' ActorID is the shared state that decides whether the window treats the record
 * as new (0) or existing.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Windows;
using System.Windows.Controls;
using Rallavik.UI.Wpf.UserControls.ActorAdministration;
using OPUS.BusinessLogic.EventArg.OpenView;
using OPUS.BusinessLogic.Controllers;
using OPUS.UI.General;
using OPUS.Data.Main;
using OPUS.Global;
using OPUS.Main;
using System.ComponentModel;

namespace Rallavik.UI.Wpf.Windows.ActorAdministration
{
    public partial class frmCustomer : Rallavik.UI.Wpf.Base.frmBase
    {
        #region members

        private PermissionProvider _permissionProvider = new PermissionProvider();
        /// <summary>
        /// Sub-controls are created by ToggleFormHome or ToggleFormHealthCenter and stay null until
        /// then, so GetCustomerFromForm and CheckForValues test them for null before use.
        /// </summary>
        private Rallavik.UI.Wpf.UserControls.ActorAdministration.ctrlCompanyDetails companyDetails;

        private Rallavik.UI.Wpf.UserControls.ActorAdministration.ctrlCompanyAddress companyAddress;

        /// <summary>
        /// Only ToggleFormHome creates this control. For HealthCenter it stays null, and that null
        /// routes contact data through the window's own text boxes instead.
        /// </summary>
        private Rallavik.UI.Wpf.UserControls.ActorAdministration.ctrlCompanyContactInformation companyContactInformation;

        private Rallavik.UI.Wpf.UserControls.ActorAdministration.ctrlCompanyNotes companyNotes;

        /// <summary>
        /// Arguments the window was opened with. ActorID is rewritten after a create (to the new
        /// id) and by btnNew (to 0), so it tracks the record currently shown. Handlers whose
        /// parameter is also named e reach this field through this.e.
        /// </summary>
        private OpenCustomerEventArgs e;

        /// <summary>
        /// Replaced on every LoadCustomer call. An empty Customer table means the form is showing a
        /// new, unsaved customer.
        /// </summary>
        private DataSet dsActor;

        #endregion

        #region constructors

        /// <summary>
        /// Builds only the XAML tree. The args field stays null, so none of the loading methods,
        /// which all read it, are called from here.
        /// </summary>
        public frmCustomer()
        {
            InitializeComponent();
        }

        /// <summary>
        /// Chaining to this() makes InitializeComponent run before LoadForm touches any named
        /// control.
        /// </summary>
        public frmCustomer(OpenCustomerEventArgs e)
            : this()
        {
            this.e = e;
            LoadForm();
        }

        #endregion


        #region private methods

        /// <summary>
        /// ToggleForm must come before LoadCustomer, because the Load* helpers call LoadData on
        /// sub-controls that ToggleForm creates. SetPermissions comes last because it reads
        /// dsActor, which LoadCustomer fills. UpdateCustomer calls this again, which rebuilds all
        /// sub-controls from scratch.
        /// </summary>
        private void LoadForm()
        {
            ToggleForm();
            LoadCustomer(e.ActorID);
            FillEmailComboBox();
            FillTreatersComboBox();
            Translate();
            SetPermissions(e.ActorType);
        }
        /// Different forms may be used for different actor types. This method will switch on the type and set the permissions according to the type
        private void SetPermissions(ActorType selectedActorType)
        {
            // Only HomeCare has a case, so other actor types keep whatever enabled states the XAML
            // gives them.
            switch (selectedActorType)
            {
                case ActorType.HomeCare:
                    SetHomePermissions();
                    break;

            }
        }

        private void SetHomePermissions()
        {
            bool isEnableAddCustomerActor = OpusGlobal.Instance().Permission.HasAccess(Entity.HomeCustomer, Permission.Create);
            bool isEnableEditCustomerActor = OpusGlobal.Instance().Permission.HasAccess(Entity.HomeCustomer, Permission.Modify);
            // True when there is no customer row or its CustomerNo is blank, i.e. the record has
            // not been given a customer number yet.
            bool editDepartment = this.dsActor.Tables["Customer"].Rows.Count == 0 || string.IsNullOrWhiteSpace(this.dsActor.Tables["Customer"].Rows[0]["CustomerNo"].ToString());
            this.btnNew.IsEnabled = isEnableAddCustomerActor;
            // Editing needs Modify, or Create on a record without a customer number. Example: a
            // user with Create but not Modify can edit a new customer (no rows, so editDepartment
            // is true) but not one whose CustomerNo is already set.
            this.btnSave.IsEnabled = isEnableEditCustomerActor || (editDepartment && isEnableAddCustomerActor);
            this.gbContactInformation.IsEnabled = isEnableEditCustomerActor || (editDepartment && isEnableAddCustomerActor);
            this.gbNotes.IsEnabled = isEnableEditCustomerActor || (editDepartment && isEnableAddCustomerActor);
            this.gbPatientCategories.IsEnabled = isEnableEditCustomerActor || (editDepartment && isEnableAddCustomerActor);
            this.gbStatus.IsEnabled = isEnableEditCustomerActor || (editDepartment && isEnableAddCustomerActor);
            this.ctrlSection.IsEnabled = isEnableEditCustomerActor || (editDepartment && isEnableAddCustomerActor);
            this.ctrlContactInformation.IsEnabled = isEnableEditCustomerActor || (editDepartment && isEnableAddCustomerActor);
            this.ctrlDetail.IsEnabled = isEnableEditCustomerActor || (editDepartment && isEnableAddCustomerActor);
            this.ctrlNotes.IsEnabled = isEnableEditCustomerActor || (editDepartment && isEnableAddCustomerActor);
            this.cboEmployee.IsEnabled = isEnableEditCustomerActor || (editDepartment && isEnableAddCustomerActor);
            this.ctrlAddress.IsEnabled = isEnableEditCustomerActor || (editDepartment && isEnableAddCustomerActor);

            // The Active checkbox is governed only by the Active permission, independent of the
            // Create and Modify checks above.
            bool isEnabledActivateDeactivateHomeCustomer = OpusGlobal.Instance().Permission.HasAccess(Entity.HomeCustomer, Permission.Active);
            this.cbActive.IsEnabled = isEnabledActivateDeactivateHomeCustomer;
        }

        private void btnSave_Click(object sender, RoutedEventArgs e)
        {
            var customerRow = GetCustomerFromForm();
            this.Save(customerRow);
        }

        private void btnCancel_Click(object sender, RoutedEventArgs e)
        {
            this.Close();
        }

        private void cboEmailSelector_SelectionChanged(object sender, SelectionChangedEventArgs e)
        {
            // Inside this namespace, ComboBoxItem resolves to the Code/Text class at the end of
            // this file, not the WPF control. Code "1" shows the plain email box and "2" the
            // extranet box. Hidden keeps the layout space of the other box.
            var comboBoxItem = (ComboBoxItem)((ComboBox)sender).SelectedItem;
            if (comboBoxItem != null)
            {
                if (comboBoxItem.Code == "1")
                {
                    this.txtEmailExtranet.Visibility = Visibility.Hidden;
                    this.txtEmail.Visibility = Visibility.Visible;
                }
                if (comboBoxItem.Code == "2")
                {
                    this.txtEmailExtranet.Visibility = Visibility.Visible;
                    this.txtEmail.Visibility = Visibility.Hidden;
                }
            }
        }

        private void btnPrint_Click(object sender, RoutedEventArgs e)
        {
        }

        /// <summary>
        /// Stamps both dates with the current time and forces Active to 1, overriding the value
        /// taken from the checkbox. The id returned by the controller is stored in e.ActorID, so
        /// later closes compare against the saved record. Any exception from the create or the
        /// reload is shown in a message box and not rethrown.
        /// </summary>
        private void CreateCustomer(DataRow customerRow)
        {
            customerRow["RegDate"] = System.DateTime.Now;
            customerRow["Active"] = 1;
            customerRow["RevDate"] = DateTime.Now;
            var customerController = new CustomerController();
            try
            {
                int actorID = -1;
                actorID = customerController.CreateCustomer(customerRow);

                this.e.ActorID = actorID;
                this.LoadCustomer(actorID);
                if (this.e.ActorType == ActorType.HomeCare)
                {
                    // The section list is rebuilt so it is bound to the newly assigned actor id.
                    this.LoadSection(actorID);
                }
                if (this.e.ActivateMode)
                {
                    // In activate mode the new customer becomes the application's active customer
                    // through OpusGlobal.
                    OpusGlobal.Instance().ChangeActiveCustomer(this, actorID, false, false, false);
                }
            }
            catch (Exception exc)
            {
                MessageBox.Show(exc.Message);
            }
        }

        /// <summary>
        /// Copies the current id and a fresh RevDate into the row, then LoadForm refetches the
        /// record, rebuilds the sub-controls and reapplies permissions.
        /// </summary>
        private void UpdateCustomer(DataRow customerRow)
        {
            customerRow["ActorID"] = this.e.ActorID;
            customerRow["RevDate"] = DateTime.Now;
            var customerController = new CustomerController();
            try
            {
                customerController.UpdateCustomer(customerRow);
                this.LoadForm();
            }
            catch (Exception exc)
            {
                MessageBox.Show("Exception UpdateCustomer: " + exc.Message);
            }
        }

        /// <summary>
        /// Only HealthCenter gets entries: code "1" for plain email and "2" for the extranet id,
        /// which cboEmailSelector_SelectionChanged switches on. Other actor types get an empty
        /// list.
        /// </summary>
        private void FillEmailComboBox()
        {
            var source = new List<ComboBoxItem>();

            switch (this.e.ActorType)
            {
                case ActorType.HealthCenter:
                    source.Add(new ComboBoxItem() { Code = "1", Text = Properties.Resources.frmCustomer_cboEmailSelector_Email });
                    source.Add(new ComboBoxItem() { Code = "2", Text = Properties.Resources.frmCustomer_cboEmailSelector_HERID });
                    break;
            }

            this.cboEmailSelector.SelectedIndex = 0;
            this.cboEmailSelector.ItemsSource = source;

        }

        private void FillTreatersComboBox()
        {

            // SelectedValuePath makes SelectedValue the employee's ActorID, which
            // GetCustomerFromForm casts to int into RespEmployee_ID.
            this.cboEmployee.ItemsSource = OpusGlobal.Instance().DSControlFiller.Employee;
            this.cboEmployee.DisplayMemberPath = "DisplayedName";
            this.cboEmployee.SelectedValuePath = "ActorID";
        }

        /// <summary>
        /// Exactly one row fills the form and zero rows clear it for a new customer. With any other
        /// row count, dsActor is still replaced but the controls keep their previous contents.
        /// </summary>
        private void LoadCustomer(int actorID)
        {
            //Search db for matching ActorID            
            dsActor = OpusGlobal.Instance().MainWebService.GetCustomerByID(actorID);
            //Check if Match found
            if (dsActor.Tables["Customer"].Rows.Count == 1)
            {
                txtCustomerNo.Text = dsActor.Tables["Customer"].Rows[0]["CustomerNo"].ToString();
                // The date goes through a string round trip and is shown as a short date in the
                // current culture.
                txtRegDate.Text = DateTime.Parse(dsActor.Tables["Customer"].Rows[0]["RegDate"].ToString()).ToShortDateString();
                txtRevDate.Text = DateTime.Parse(dsActor.Tables["Customer"].Rows[0]["RevDate"].ToString()).ToShortDateString();
                // The cast expects the Active column to hold a non-null boolean.
                this.cbActive.IsChecked = (bool)dsActor.Tables["Customer"].Rows[0]["Active"];
                LoadDetails();
                LoadAddress();
                LoadContactInformation();
                LoadNotes();
            }

            else if (dsActor.Tables["Customer"].Rows.Count == 0)
            {
                //In this case prepare form for a new customer
                txtCustomerNo.Text = "";
                txtRegDate.Text = "";
                txtRevDate.Text = "";
                this.cbActive.IsChecked = true;

                // Mirrors the load branch: each Clear* helper acts only for the actor types it
                // handles.
                ClearDetails();
                this.ClearAddress();
                ClearContactInformation();
                ClearNotes();
                switch (e.ActorType)
                {
                    case ActorType.HomeCare:
                        // For a new customer the section list is built with the current id, which
                        // is 0 when reached from btnNew.
                        this.LoadSection(actorID);
                        break;
                }
            }
        }
        private void LoadContactInformation()
        {
            //Load information from both home care and health centers
            switch (this.e.ActorType)
            {
                    //Loads the companyContactInformation control
                case ActorType.HomeCare:
                    // HomeCare contact data is handed to the sub-control as row 0 of the first
                    // table.
                    companyContactInformation.LoadData(this.dsActor.Tables[0].Rows[0]);
                    break;

                    //loads the Health center part
                case ActorType.HealthCenter:
                    // The direct string casts require these columns to be non-null strings in the
                    // fetched row.
                    this.txtAccountNumber.Text = (string)this.dsActor.Tables["Customer"].Rows[0]["AccountNumber"];
                    this.txtEmail.Text = (string)this.dsActor.Tables["Customer"].Rows[0]["Email"];
                    this.txtEmailExtranet.Text = (string)this.dsActor.Tables["Customer"].Rows[0]["EmailExtranet"];
                    this.txtPhoneFax.Text = (string)this.dsActor.Tables["Customer"].Rows[0]["Fax"];
                    this.txtPhoneHome.Text = (string)this.dsActor.Tables["Customer"].Rows[0]["Home"];
                    this.txtPhoneMobile.Text = (string)this.dsActor.Tables["Customer"].Rows[0]["Mobile"];
                    this.txtPhoneWork.Text = (string)this.dsActor.Tables["Customer"].Rows[0]["Work"];
                    int accountType = 0;

                    // A failed parse leaves accountType at 0. Example: "2" checks Bank, "1" checks
                    // Post, and any other value leaves both radio buttons as they were.
                    int.TryParse(dsActor.Tables["Customer"].Rows[0]["AccountType"].ToString(), out accountType);

                    if (accountType == 1)
                        this.rbPost.IsChecked = true;

                    else if (accountType == 2)
                        this.rbBank.IsChecked = true;
                    break;
            }
        }

        private void LoadNotes()
        {
            switch (this.e.ActorType)
            {
                case ActorType.HomeCare:
                case ActorType.HealthCenter:
                    // Each of these Load helpers passes row 0 of the first table to its
                    // sub-control. Actor types without a case are left untouched.
                    companyNotes.LoadData(this.dsActor.Tables[0].Rows[0]);
                    break;
            }
        }

        private void LoadAddress()
        {
            switch (this.e.ActorType)
            {
                case ActorType.HomeCare:
                case ActorType.HealthCenter:
                    companyAddress.LoadData(this.dsActor.Tables[0].Rows[0]);
                    break;
            }
        }         

        private void LoadDetails()
        {
            switch (this.e.ActorType)
            {
                case ActorType.HomeCare:
                case ActorType.HealthCenter:
                    companyDetails.LoadData(this.dsActor.Tables[0].Rows[0]);
                    break;
            }
        }   

        /// <summary>
        /// HomeCare clears through the sub-control. HealthCenter blanks the window's own fields and
        /// unchecks both account-type radios.
        /// </summary>
        private void ClearContactInformation()
        {
            switch (this.e.ActorType)
            {
                case ActorType.HomeCare:
                    companyContactInformation.ClearData();
                    break;
                case ActorType.HealthCenter:
                    this.txtAccountNumber.Text = "";
                    this.txtEmail.Text = "";
                    this.txtEmailExtranet.Text = "";
                    this.txtPhoneFax.Text = "";
                    this.txtPhoneHome.Text = "";
                    this.txtPhoneMobile.Text = "";
                    this.txtPhoneWork.Text = "";
                    this.rbPost.IsChecked = false;
                    this.rbBank.IsChecked = false;
                    break;
            }
        }

        /// <summary>
        /// Only HomeCare clears the notes sub-control here. A HealthCenter notes control keeps its
        /// content.
        /// </summary>
        private void ClearNotes()
        {
            switch (this.e.ActorType)
            {
                case ActorType.HomeCare:
                    companyNotes.ClearData();
                    break;
            }
        }

        private void ClearAddress()
        {
            switch (this.e.ActorType)
            {
                case ActorType.HomeCare:
                case ActorType.HealthCenter:
                    companyAddress.ClearData();
                    break;
            }
        }

        private void ClearDetails()
        {
            switch (this.e.ActorType)
            {
                case ActorType.HomeCare:
                case ActorType.HealthCenter:
                    companyDetails.ClearData();
                    break;
            }
        }
        //Different form for different actor types, this method creates a different form for a actor depending on type
        private void ToggleForm()
        {
            // Actor types without a case get no sub-controls, so all four company fields stay
            // null.
            switch (e.ActorType)
            {
                case ActorType.HealthCenter:
                    ToggleFormHealthCenter();
                    break;
                case ActorType.HomeCare:
                    ToggleFormHome();
                    break;
            }
        }


        /// <summary>
        /// No contact-information sub-control is created here, so companyContactInformation stays
        /// null. Both LoadContactInformation and GetCustomerFromForm then use the window's text
        /// boxes.
        /// </summary>
        private void ToggleFormHealthCenter()
        {
            this.Title = Properties.Resources.frmCustomer_HealthCenter_Title;
            this.btnPrint.Visibility = Visibility.Hidden; //Printing is currently not supported - not present in release
            companyDetails = new ctrlCompanyDetails();
            ctrlDetail.Content = companyDetails;
            companyAddress = new ctrlCompanyAddress();
            ctrlAddress.Content = companyAddress;
            companyNotes = new ctrlCompanyNotes();
            this.ctrlNotes.Content = companyNotes;
            // The notes control is created and sized, but its group box is hidden below.
            this.companyNotes.Width = 206;
            this.gbNotes.Visibility = Visibility.Hidden;
        }

        /// <summary>
        /// Hides the groups unused for home care, creates all four sub-controls and loads the
        /// section list for the current id.
        /// </summary>
        private void ToggleFormHome()
        {
            this.Title = Properties.Resources.frmCustomer_Home_Title;
            this.btnPrint.Visibility = System.Windows.Visibility.Hidden; //Printing is currently not supported - not present in release
            this.gbContactInformation.Visibility = Visibility.Hidden;
            this.gbPatientCategories.Visibility = Visibility.Hidden;
            this.gbNotes.Visibility = Visibility.Hidden;

            companyDetails = new ctrlCompanyDetails();
            ctrlDetail.Content = companyDetails;
            companyAddress = new ctrlCompanyAddress();
            ctrlAddress.Content = companyAddress;
            companyContactInformation = new ctrlCompanyContactInformation();
            ctrlContactInformation.Content = companyContactInformation;
            companyNotes = new ctrlCompanyNotes();
            ctrlNotes.Content = companyNotes;
            this.LoadSection(e.ActorID);
        }

        /// <summary>
        /// A new section list replaces the previous content on every call, binding it to the given
        /// actor id.
        /// </summary>
        private void LoadSection(int actorID)
        {
            ctrlSectionList sectionList = new ctrlSectionList(actorID);
            ctrlSection.Content = sectionList;
        }

        /// <summary>
        /// Sets label and button captions from the resource file. It runs after data loading and
        /// touches only captions.
        /// </summary>
        private void Translate()
        {
            this.lblAccountNumber.Content = Properties.Resources.frmCustomer_lblAccountNumber;
            this.lblFax.Content = Properties.Resources.frmCustomer_lblFax;
            this.lblHomePhone.Content = Properties.Resources.frmCustomer_lblHomePhone;
            this.lblMobile.Content = Properties.Resources.frmCustomer_lblMobile;
            this.lblWorkPhone.Content = Properties.Resources.frmCustomer_lblWorkPhone;
            this.lblCustomerNo.Content = Properties.Resources.frmCustomer_lblCustomerNo;
            this.lblRevDate.Content = Properties.Resources.frmCustomer_lblRevDate;
            this.lblRegDate.Content = Properties.Resources.frmCustomer_lblRegDate;
            this.lblEmployee.Content = Properties.Resources.frmCustomer_lblEmployee;
            this.cbActive.Content = Properties.Resources.frmCustomer_cbActive;
            this.rbBank.Content = Properties.Resources.frmCustomer_rbBank;
            this.rbPost.Content = Properties.Resources.frmCustomer_rbPost;
            this.btnCancel.Content = Properties.Resources.frmCustomer_btnCancel;
        }

        /// <summary>
        /// Switches the window to an empty new customer with ActorID 0. ToggleForm is not called
        /// again, so the existing sub-controls are reused and cleared by LoadCustomer.
        /// </summary>
        private void btnNew_Click(object sender, RoutedEventArgs arg)
        {
            e.ActorID = 0;
            LoadCustomer(e.ActorID);
            FillEmailComboBox();
            FillTreatersComboBox();
            this.SetPermissions(this.e.ActorType);
        }

        /// <summary>
        /// For a new customer the row comes from NewRow on the first table and is never added to
        /// it. For an existing one, each Customer row is copied into a detached clone of the table
        /// and the last copy is used. The loaded row stays untouched, so frmBase_Closing can
        /// compare the two.
        /// </summary>
        private DataRow GetCustomerFromForm()
        {
            DataRow customerRow = null;
            if (e.ActorID == 0)
            {
                // Sets fields that the form does not edit to fixed values.
                customerRow = dsActor.Tables[0].NewRow();
            }
            else
            {
                DataTable table = new DataTable();
                table = dsActor.Tables["Customer"].Clone();

                foreach (DataRow row in dsActor.Tables["Customer"].Rows)
                {
                    customerRow = table.NewRow();
                    customerRow.ItemArray = row.ItemArray;
                    table.Rows.Add(customerRow);
                }
            }
            customerRow["ActorType"] = e.ActorType; 
            customerRow["Sex"] = 0;
            customerRow["Active"] = this.cbActive.IsChecked.Value;
            customerRow["HaveNBActor"] = false;
            customerRow["Protected"] = false;
            if (dsActor.Tables["Customer"].Rows.Count == 0)
            {
                customerRow["RegDate"] = System.DateTime.Now;
            }
            else
            {
                // An existing customer keeps its original registration date.
                customerRow["RegDate"] = (System.DateTime)dsActor.Tables["Customer"].Rows[0]["RegDate"];
            }
            // With no employee selected, RespEmployee_ID keeps the copied value, or the column
            // default for a new row.
            if (cboEmployee.SelectedValue != null)
            {
                customerRow["RespEmployee_ID"] = (int)cboEmployee.SelectedValue;
            }            
            

            // Sub-controls fill the row in the order details, address, notes, contact. A later
            // control can overwrite a column set by an earlier one.
            if (companyDetails != null)
            {
                customerRow = companyDetails.FillData(customerRow);
            }
            if (companyAddress != null)
            {
                customerRow = companyAddress.FillData(customerRow);
            }
            if (companyNotes != null)
            {
                customerRow = companyNotes.FillData(customerRow);
            }
            if (this.companyContactInformation != null)
            {
                customerRow = this.companyContactInformation.FillData(customerRow);
            }
            else
            {
                // HealthCenter path. The window's own fields are written into the row, and
                // AccountType is set to 2 for Bank or 1 for Post. If neither radio is checked,
                // AccountType is left unchanged.
                customerRow["AccountNumber"] = txtAccountNumber.Text;
                customerRow["Email"] = txtEmail.Text;
                customerRow["EmailExtranet"] = txtEmailExtranet.Text;
                customerRow["Fax"] = txtPhoneFax.Text;
                customerRow["Home"] = txtPhoneHome.Text;
                customerRow["Mobile"] = txtPhoneMobile.Text;
                customerRow["Work"] = txtPhoneWork.Text;
                if (this.rbBank.IsChecked.Value)
                {
                    customerRow["AccountType"] = 2;
                }
                else if (this.rbPost.IsChecked.Value)
                {
                    customerRow["AccountType"] = 1;
                }
            }

            return customerRow;
        }

        /// <summary>
        /// Create or update is chosen by whether dsActor's Customer table is empty, not by ActorID.
        /// A create only happens when a company name is present.
        /// </summary>
        private void Save(DataRow customerRow)
        {
            if (dsActor.Tables["Customer"].Rows.Count == 0)
            {
                if (CheckCustomerName())
                {
                    CreateCustomer(customerRow);
                }
            }
            else
            {
                UpdateCustomer(customerRow);
            }
        }

        /// <summary>
        /// Assumes companyDetails has been created. When the name is missing it shows a message and
        /// returns false, which blocks the create.
        /// </summary>
        private bool CheckCustomerName()
        {            
            if (!this.companyDetails.CompanyNameHasValue())
            {
                MessageBox.Show(Properties.Resources.frmMainActor_Message_CompanyName);
                return false;
            }

            return true;
        }              

        /// <summary>
        /// True as soon as details, address or contact information holds any value. Notes are not
        /// checked, and null sub-controls are skipped.
        /// </summary>
        private bool CheckForValues()
        {
            if (this.companyDetails != null)
            {
                if (this.companyDetails.FormHasValue())
                {
                    return true;
                }
            }
            if (this.companyAddress != null)
            {
                if (this.companyAddress.FormHasValue())
                {
                    return true;
                }
            }
            if (this.companyContactInformation != null)
            {
                if (this.companyContactInformation.FormHasValue())
                {
                    return true;
                }
            }
            return false;
        }

        #endregion

        /// <summary>
        /// Cancels the closing event and gets the information entered in the GUI.
        /// For a new customer the form closes unless any values have been entered; for an existing customer
        /// the data in the GUI is compared against the original data in dsActor, and the form closes if they are equal.
        /// Otherwise the user is asked whether to save the changes. "Yes" saves the data, "No" closes the form without saving.
        /// </summary>
        /// <param name="sender"></param>
        /// <param name="e"></param>
        private void frmBase_Closing(object sender, CancelEventArgs e)
        {
            // Cancel is set first, so closing proceeds only on the paths that clear it: nothing to
            // save, unchanged data, or the user answering No. ActorID below zero matches neither
            // branch, so the window stays open.
            e.Cancel = true;
            var tempRow = this.GetCustomerFromForm();
            if (this.e.ActorID == 0)
            {
                //new customer
                if (this.CheckForValues())
                {
                    this.DoYouWishToSave(tempRow, e);
                }
                else
                {
                    e.Cancel = false;
                }
            }
            else if (this.e.ActorID > 0)
            {
                // DataRowComparer.Default compares the two rows column by column. Equal values let
                // the window close without a prompt.
                if (System.Data.DataRowComparer.Default.Equals(tempRow, this.dsActor.Tables[0].Rows[0]))
                {
                    e.Cancel = false;
                }
                else
                {

                    this.DoYouWishToSave(tempRow, e);
                }
            }
        }

        /// <summary>
        /// On Yes the row is saved but Cancel stays true, so the window remains open showing the
        /// reloaded record. On No the close goes ahead without saving.
        /// </summary>
        private void DoYouWishToSave(System.Data.DataRow customerRow, CancelEventArgs e)
        {
            MessageBoxResult result = MessageBox.Show(Rallavik.UI.Wpf.Properties.Resources.frmMainActor_Message_SaveChanges, "Confirmation", MessageBoxButton.YesNo);
            if (result == MessageBoxResult.Yes)
            {
                this.Save(customerRow);
            }
            else if (result == MessageBoxResult.No)
            {
                e.Cancel = false;
            }
        }
    }

    /// <summary>
    /// Code/text pair bound to cboEmailSelector. Within this namespace it is the type that
    /// ComboBoxItem refers to.
    /// </summary>
    public class ComboBoxItem
    {
        public string Code { get; set; }
        public string Text { get; set; }
    }
}
