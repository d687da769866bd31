/*
 * Lets the user edit the service entries of the active business and the providers linked to each
 * one. A single DataSet, refetched by RefreshData, feeds the service list on the left, the
 * provider add/remove control and the save path. Picking a list item copies its row into the edit
 * fields and loads that entry's provider links. New starts a draft with a fresh key. Save
 * validates the fields, writes the changes through TbaModifier, reloads and selects the saved
 * entry again. The _isNewService flag separates draft from edit mode, and _loading mutes the list
 * selection handler while the list is being rebound.
 */
using System;
using System.Data;
using System.Windows.Forms;
using OPUS.DataAccess.Main;
using OPUS.Global;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;
using OPUS.Data.Main;

namespace OPUS.UI.Main
{
    public partial class ctrlBusinessServices: ctrlBase
    {
        /// <summary>
        /// Actor ID of the active business, taken at load and passed to every fetch and new row.
        /// </summary>
        private int _businessID; 
        /// <summary>
        /// Key of the entry being edited or drafted; provider links and the save lookup are
        /// filtered by it.
        /// </summary>
        private Guid _customerTbaServiceTypeID;
        private Guid _serviceTypeGUID;
        /// <summary>
        /// Holds the service rows, the employee list and the link rows; it is replaced on each
        /// RefreshData, which drops any pending row states.
        /// </summary>
        private DataSet _ds;
        private bool _isNewService;
        /// <summary>
        /// While true, lstServices_SelectedIndexChanged returns at once, so rebinding the list does
        /// not overwrite the fields.
        /// </summary>
        private bool _loading;  
        private OpusGlobal _opusGlobal;
        
        /// <summary>
        /// Save and Undo stay disabled until an entry is selected or a draft is started.
        /// </summary>
        public ctrlBusinessServices()
        {
            InitializeComponent();
            dtpExpireDate.Enabled = false;
            btnUndo.Enabled = false;
            btnSave.Enabled = false; 
        }
       
        private void ctrlBusinessServices_Load(object sender, EventArgs e)
        {
            if (DesignMode)
                return;

            Translate();

            // Set before RefreshData so that binding the list does not run the selection handler
            // while the provider control is still being set up.
            _loading = true;   
            _opusGlobal = OpusGlobal.Instance();
            
            _businessID = _opusGlobal.ActiveBusiness.ActorID;

            FillComboServices();
            

            // The column mapping must be in place before RefreshData hands the control its tables.
            ctrlAddRemoveProviders.ParentValueColumn = "ActorID";
            ctrlAddRemoveProviders.ParentDisplayColumn = "DisplayedName";
            ctrlAddRemoveProviders.ParentSortColumn = "DisplayedName";
            ctrlAddRemoveProviders.ForeignValueColumn = "Employee_ID";
            ctrlAddRemoveProviders.ForeignBaseColumn = "CustomerTbaServiceType_Guid";
            ctrlAddRemoveProviders.ShowUpDown = false;

            RefreshData(); 

            _loading = false; 

            // With no saved entries there is nothing to show, so the control opens straight into a
            // new draft.
            if (_ds.Tables["CustomerTbaServiceType"].Rows.Count == 0)                 
            {
                btnNew_Click(this, null);
                return;
            }

            // The handler is called explicitly because no selection-change event fires if the
            // first row was already selected by binding.
            Guid key = ((Guid)((DataTable)lstServices.DataSource).Rows[0]["CustomerTbaServiceTypeGuid"]);
            SelectItem(key);
            lstServices_SelectedIndexChanged(this, null);
        }

        /// <summary>
        /// Fetches again using both checkbox states, then rebinds the provider control and the
        /// service list to the new tables.
        /// </summary>
        private void RefreshData()
        {
            TbaFetcher fetcher = new TbaFetcher(); 
            _ds = fetcher.GetBusinessTbaServiceTypeModelData(_businessID, chkHideInactiveServices.Checked, chkShowInactiveProviders.Checked); 
            ctrlAddRemoveProviders.Clear(); 
            ctrlAddRemoveProviders.ParentDataTable = _ds.Tables["EmployeeList"];
            ctrlAddRemoveProviders.ForeignDataTable = _ds.Tables["lnkCustomerTbaServiceTypeEmployee"];

            lstServices.DataSource = _ds.Tables["CustomerTbaServiceType"];
            lstServices.DisplayMember = "DisplayedName";
            lstServices.ValueMember = "CustomerTbaServiceTypeGuid"; 
        }

        /// <summary>
        /// Fills the service-type choices once at load; they do not depend on the inactive filters.
        /// </summary>
        private void FillComboServices()
        {         
            TbaFetcher fetcher = new TbaFetcher();
            DataSet ds = fetcher.GetTbaServicesForBusiness();
            cboServices.DataSource = ds.Tables["TbaServiceType"];
            cboServices.DisplayMember = "DisplayedName";
            cboServices.ValueMember = "ServiceTypeGuid"; 
        }

        public override void Translate()
        {
            grpService.Text = Resources.ctrlBusinessServices_Service;
            lblDescription.Text = Resources.ctrlBusinessServices_Description + ":";
            lblProvider.Text = Resources.ctrlBusinessServices_Provider + ":";
            lblService.Text = Resources.ctrlBusinessServices_Service + ":";
            lblServices.Text = Resources.ctrlBusinessServices_Services + ":";

            chkExpire.Text = Resources.ctrlBusinessServices_Expire + ":";
            chkHideInactiveServices.Text = Resources.ctrlBusinessServices_HideInactiveServices;
            chkShowInactiveProviders.Text = Resources.ctrlBusinessServices_ShowInactiveProviders;

            base.Translate();
        }

        /// <summary>
        /// The date picker is only editable when expiry is checked; Save reads it only in that
        /// case.
        /// </summary>
        private void chkExpire_CheckedChanged(object sender, EventArgs e)
        {
            dtpExpireDate.Enabled = chkExpire.Checked;
        }

        /// <summary>
        /// A new key is made up front so that provider links added before saving already carry it.
        /// The list is locked so the draft can't be left by selecting another item, and the combo
        /// is unlocked because only a draft may pick its service type.
        /// </summary>
        private void btnNew_Click(object sender, EventArgs e)
        {
            _isNewService = true;
            _customerTbaServiceTypeID = Guid.NewGuid(); 
            _serviceTypeGUID = Guid.Empty;

            txtHerID.Text = ""; 
            txtDescription.Text = ""; 
            chkExpire.Checked = false; 
            dtpExpireDate.Value = DateTime.Now; 
            cboServices.SelectedIndex = -1;
            lstServices.Enabled = false;
            cboServices.Enabled = true; 
            btnUndo.Enabled = true; 
            btnSave.Enabled = true;

            ctrlAddRemoveProviders.Clear(); 
            ctrlAddRemoveProviders.ForeignBaseValue = _customerTbaServiceTypeID; 
            ctrlAddRemoveProviders.LoadValues();


        }

        /// <summary>
        /// In edit mode Undo just refills the fields from the still-selected list row, which
        /// discards typed edits.
        /// </summary>
        private void btnUndo_Click(object sender, EventArgs e)
        {
            if (_isNewService)
            {
                // Undoing a new entry unlocks the list and drops the provider links added for the
                // discarded key. The fields keep the discarded values until another item is selected.
                _isNewService = false;
                foreach (DataRow link in _ds.Tables["lnkCustomerTbaServiceTypeEmployee"].Select("CustomerTbaServiceType_Guid = '" + _customerTbaServiceTypeID.ToString() + "'", "", DataViewRowState.Added))
                    link.RejectChanges();
                lstServices.Enabled = true;
                btnUndo.Enabled = false;
                btnSave.Enabled = false;
                return; 
            }

            lstServices_SelectedIndexChanged(this, null);
        }

        private void btnSave_Click(object sender, EventArgs e)
        {
            // SelectedValue is null after btnNew sets the index to -1, which gives the
            // missing-type warning.
            object userChoice = cboServices.SelectedValue;
            if (userChoice == null || ((Guid)userChoice == Guid.Empty))
            {
                UserMessage.ShowWarning(Resources.ctrlBusinessServices_WarningMissingServiceType);
                return;
            }

            string herId = txtHerID.Text;
            if (string.IsNullOrWhiteSpace(herId))
            {
                UserMessage.ShowWarning(Resources.ctrlBusinessServices_WarningMissingHerId);
                return; 
            }

            string description = txtDescription.Text;
            DateTime? expireDate = null;
            if (chkExpire.Checked)
                expireDate = dtpExpireDate.Value; 

            TbaModifier updater = new TbaModifier();
            updater.LoginInfo = _opusGlobal.LoginInfo; 
            // Edit path: writes the fields into the existing row, then sends the changed service
            // rows, removed links and added links in that order.
            if (_isNewService == false) // update
            {
                DataRow[] rows = _ds.Tables["CustomerTbaServiceType"].
                                     Select("CustomerTbaServiceTypeGuid = '" + _customerTbaServiceTypeID.ToString() + "' ");
                // If the key is no longer in the table, nothing is saved and the form is left as
                // it is.
                if (rows.Length == 0)
                    return;

                DataRow row = rows[0];

                row["HerId"] = herId;
                row["Description"] = description;

                if (expireDate != null)
                    row["ExpiryDate"] = expireDate;
                
                else
                    row["ExpiryDate"] = System.DBNull.Value;

                // GetChanges returns null when no row has that state, hence the null checks before
                // each table is read.
                DataSet modifiedTables = _ds.GetChanges(DataRowState.Modified);
                DataSet addedTables = _ds.GetChanges(DataRowState.Added);
                DataSet deletedTables = _ds.GetChanges(DataRowState.Deleted);

                if (modifiedTables != null && modifiedTables.Tables["CustomerTbaServiceType"].Rows.Count > 0)
                    modifiedTables = updater.SaveTbaCustomer(modifiedTables);

                if (deletedTables != null && deletedTables.Tables["lnkCustomerTbaServiceTypeEmployee"].Rows.Count > 0)
                    deletedTables = updater.DeleteCustomerTbaServiceTypeEmployeeToSource(deletedTables);

                if (addedTables != null && addedTables.Tables["lnkCustomerTbaServiceTypeEmployee"].Rows.Count > 0)
                    addedTables = updater.UpdateCustomerTbaServiceTypeEmployeeToSource(addedTables);
                                     
            }
            else // New
            {
                // Draft path: builds the service row with the pre-made key; if expiry is
                // unchecked, ExpiryDate keeps the column's default.
                _isNewService = false;
                DataRow newRow = _ds.Tables["CustomerTbaServiceType"].NewRow();
     
                newRow["HerId"] = herId;
                newRow["Description"] = description;

                if (expireDate != null)
                    newRow["ExpiryDate"] = expireDate;                  


                newRow["CustomerTbaServiceTypeGuid"] = _customerTbaServiceTypeID;          
                newRow["BusinessType_Guid"] = new Guid("160A9E66-3B82-48B4-9EA0-40929013EE39");
                newRow["ServiceType_Guid"] = userChoice;          
                newRow["Actor_Id"] = _businessID;          
                    
                // The list is unbound before the row is added, so the bound list does not react to
                // the insert; _loading mutes the events that unbinding raises.
                _loading = true; 
                lstServices.DataSource = null;         
                lstServices.Items.Clear();
                // After adding, the Added changes hold the new service row together with any
                // provider links added during the draft.
                _ds.Tables["CustomerTbaServiceType"].Rows.Add(newRow);          
                DataSet addedTables = _ds.GetChanges(DataRowState.Added);
                // The service row is written with its own key first; the links are then sent
                // separately if there are any.
                updater.SaveNewTbaCustomerWithId(addedTables);

                if (addedTables != null && addedTables.Tables["lnkCustomerTbaServiceTypeEmployee"].Rows.Count > 0)
                    addedTables = updater.UpdateCustomerTbaServiceTypeEmployeeToSource(addedTables);
            }

            // Both paths end here: unlock the list, reload quietly, select the saved key and fill
            // the fields again, since the reload itself was muted.
            lstServices.Enabled = true;
            _loading = true;
            RefreshData();
            _loading = false;

            SelectItem(_customerTbaServiceTypeID);        
            lstServices_SelectedIndexChanged(sender, e);
        }

        /// <summary>
        /// Selects by value, so it works whatever the position of the key in the reloaded list.
        /// </summary>
        private void SelectItem(Guid customerTbaServiceTypeID)
        {
            lstServices.SelectedValue = customerTbaServiceTypeID; 
        }

        /// <summary>
        /// Also wired to the show-inactive-providers box, so toggling either filter refetches with
        /// both states.
        /// </summary>
        private void chkHideInactiveServices_CheckedChanged(object sender, EventArgs e)
        {
            // While a new service is being entered the reload waits until it is saved, so the
            // unsaved entry is kept.
            if (_isNewService)
                return;

            // _loading is not set here, so rebinding may already raise the selection handler
            // before the explicit selection below.
            RefreshData(); 

            // if we unchecked HideInactiveServices, then we need to explicitly select
            //      the first item in the list.. 
            if (lstServices.Items.Count > 0)
            {
                Guid key = ((Guid)((DataTable)lstServices.DataSource).Rows[0]["CustomerTbaServiceTypeGuid"]); 
                SelectItem(key);
            }
        }
        
        /// <summary>
        /// Runs on user selection, after a save or undo, and on load. It leaves draft mode and
        /// mirrors the chosen row into every field.
        /// </summary>
        private void lstServices_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                // An empty list has no SelectedItem to read, so it returns before the cast.
                if (_loading || lstServices.Items.Count == 0)
                    return;

                _isNewService = false;
                DataRowView userChoice = ((DataRowView)lstServices.SelectedItem);
                txtHerID.Text = userChoice["HerId"].ToString();
                txtDescription.Text = userChoice["Description"].ToString();
                var expireDate = GetExpiryDate(userChoice["ExpiryDate"]);
                chkExpire.CheckState = (expireDate != null) ? CheckState.Checked : CheckState.Unchecked;

                if (expireDate!=null)
                    dtpExpireDate.Value = (DateTime)expireDate;
                else
                    dtpExpireDate.Value = DateTime.Now;

                _customerTbaServiceTypeID = (Guid)userChoice["CustomerTbaServiceTypeGuid"];
                _serviceTypeGUID = (Guid)userChoice["ServiceType_Guid"];
                // The service type is shown but locked; only a draft can pick one.
                cboServices.SelectedValue = _serviceTypeGUID;
                cboServices.Enabled = false; 

                // The provider control is cleared and reloaded filtered to this entry's key, so it
                // shows only this entry's links.
                ctrlAddRemoveProviders.Clear(); 
                ctrlAddRemoveProviders.ForeignBaseValue = _customerTbaServiceTypeID; 
                ctrlAddRemoveProviders.LoadValues();

                btnSave.Enabled = true; 
                btnUndo.Enabled = true;
            }
            catch (Exception ex)
            {
                UserMessage.ShowError("Error in lstServices_SelectedIndexChanged:" + ex.Message); 
            }
        }

        /// <summary>
        /// Maps a database null to null; any other value is cast to DateTime, and a bad value
        /// throws into the caller's catch block.
        /// </summary>
        private DateTime? GetExpiryDate(object dataObject)
        {
            if (dataObject == System.DBNull.Value)
                return (null);
            else 
                return (DateTime)dataObject;

        }     
    
    }   
}
