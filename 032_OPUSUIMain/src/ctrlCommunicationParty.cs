/*
 * A WinForms user control for viewing, adding and editing the service entries of one actor.
 * Initialize loads three datasets from the main web service, binds the business-type combo and the
 * services list, then shows the selected entry in the editor fields. The _loading flag makes
 * FillCboService and SelectCustomerService return early while lists are rebound, because rebinding
 * raises SelectedIndexChanged. Edits go into _selectedService, a row of _dsCustomerServices, and
 * saving sends that whole dataset back and then calls Initialize again. Every editor change
 * handler calls EnableSaveButton to decide whether saving is allowed.
 */
using System;
using System.Windows.Forms;
using System.Data;
using OPUS.Global;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
    public class ctrlCommunicationParty : ctrlBase
    {
        /// <summary>
        /// Shared instance whose MainWebService serves every load and save in this control.
        /// </summary>
        private OpusGlobal _opusGlobal = OpusGlobal.Instance();
        private DataSet _dsServices;
        private DataSet _dsBusinessTypes;
        private DataSet _dsCustomerServices;
        /// <summary>
        /// True while lists are being rebound, so the event handlers they raise skip refilling the
        /// service combo and loading a selection.
        /// </summary>
        private bool _loading; 
        /// <summary>
        /// The CustomerTbaServiceType row shown in the editor: either the row picked in the list or
        /// the new row that cmdNew_Click adds; cmdSave_Click writes the fields into it.
        /// </summary>
        private DataRow _selectedService;
        /// <summary>
        /// Zero disables New, Save and the hide checkbox in Initialize.
        /// </summary>
        private int _actorId;

        internal OpusGroupBox frmServices;
        private OpusButton cmdSave;
        private OpusButton cmdNew;
        private OpusCheckBox chkHidden;
        private OpusCheckBox chkExpires;
        private OpusDateTimePickerNullable dtpExpiryDate;
        private OpusTextBox txtDescription;
        private OpusListBox lstServices;
        private OpusComboBox cboService;
        protected OpusLabel lblBusinessType;
        private OpusComboBox cboBusinessType;
        protected OpusTextBox txtHerId;
        protected OpusLabel lblDescription;
        protected OpusLabel lblHerId;
        protected OpusLabel lblService;
        protected OpusLabel lblServices;

        public ctrlCommunicationParty()
        {
            InitializeComponent();

            // Runs after InitializeComponent so the resource texts replace the designer texts.
            Translate();
 
        }

        /// <summary>
        /// Order matters: the datasets must be loaded before binding, and binding happens with
        /// _loading set, so FillCboService is skipped until _loading is false. It is then called
        /// once for whichever business type ended up selected.
        /// </summary>
        public void Initialize(int actorId)
        {
            _actorId = actorId;

            _loading = true;
            LoadData();
            FillCboBusinessType();
            FillLstServices();
            _loading = false;

            FillCboService();
            

            bool isValid = lstServices.Items.Count > 0;

            if (isValid)
            {
                // With at least one entry in the list, the editor is filled from the selected row;
                // otherwise only the business type is reset to the first item.
                SelectCustomerService();
            }
            else
            {
                cboBusinessType.SelectedIndex = 0;
            }

            // With actor 0 the editor stays read-only even if entries exist; otherwise New is on
            // and Save waits for an edit.
            if (_actorId == 0)
            {
                chkHidden.Enabled = false;
                cmdNew.Enabled = false;
                cmdSave.Enabled = false;
                
                isValid = false;
            }
            else
            {
                cmdNew.Enabled = true;
                cmdSave.Enabled = false;
                chkHidden.Enabled = true;
                lstServices.Enabled = isValid;
            }

            EnableControls(isValid);

        }

        /// <summary>
        /// The date picker is enabled only when the expiry checkbox is both enabled and checked;
        /// the parameter is reused to hold that result.
        /// </summary>
        private void EnableControls(bool enable)
        {
            cboBusinessType.Enabled = enable;
            cboService.Enabled = enable;
            txtHerId.Enabled = enable;
            txtDescription.Enabled = enable;
            chkExpires.Enabled = enable;

            enable = false;
            if (chkExpires.Enabled && chkExpires.Checked)
            {
                enable = true;
            }
            dtpExpiryDate.Enabled = enable;

        }

        private void Translate()
        {
            frmServices.Text = Properties.Resources.ctrlCommunicationParty_frmServices_Text + ":";
            lblServices.Text = Properties.Resources.ctrlCommunicationParty_lblServices_Text + ":";
            chkHidden.Text = Properties.Resources.ctrlCommunicationParty_chkHide_Text;
            lblBusinessType.Text = Properties.Resources.ctrlCommunicationParty_lblBusinessType_Text + ":";
            lblService.Text = Properties.Resources.ctrlCommunicationParty_lblService_Text + ":";
            lblHerId.Text = Properties.Resources.ctrlCommunicationParty_lblHerId_Text + ":";
            lblDescription.Text = Properties.Resources.ctrlCommunicationParty_lblDescription_Text + ":";
            chkExpires.Text = Properties.Resources.ctrlCommunicationParty_chkExpires_Text + ":";
        }

        /// <summary>
        /// Replaces all three datasets, so rows added locally but not saved are dropped whenever
        /// Initialize runs.
        /// </summary>
        private void LoadData()
        {
            _dsBusinessTypes = _opusGlobal.MainWebService.GetTbaBusinessTypes();

            _dsServices = _opusGlobal.MainWebService.GetTbaServices();

            _dsCustomerServices = _opusGlobal.MainWebService.GetTbaCustomerServices(_actorId);

        }

        /// <summary>
        /// DataSource is cleared before Items.Clear because WinForms does not allow changing Items
        /// while a DataSource is set. ValueMember is the key that FillCboService filters on.
        /// </summary>
        private void FillCboBusinessType()
        {
            cboBusinessType.DataSource = null;
            cboBusinessType.Items.Clear();
            cboBusinessType.DataSource = _dsBusinessTypes.Tables["TbaBusinessType"];
            cboBusinessType.DisplayMember = "Description";
            cboBusinessType.ValueMember = "ServiceTypeGuid";
        }

        /// <summary>
        /// Builds a Guid/Description table of the services linked to the selected business type.
        /// For example, Code 12, Description Lab and CodingSystem 7 give the text "12 Lab 7".
        /// </summary>
        private void FillCboService()
        {
            if (_loading) { return; }

            var dtServices = new System.Data.DataTable();
            dtServices.Columns.Add("Guid");
            dtServices.Columns.Add("Description");

            var id = cboBusinessType.SelectedValue;

            //Where BusinessType = id 
            var dataRowArr = _dsServices.Tables["lnkTbaBusinessTypeEhelseCodingSystem"].Select("BusinessType_Guid = '" + id.ToString() + "'");


            foreach (var row in dataRowArr)
            {
                DataRow newRow = dtServices.NewRow();
                newRow["Guid"] = row["ServiceTypeGuid"];
                newRow["Description"] = row["Code"]?.ToString() + " " + row["Description"]?.ToString() + " " + row["CodingSystem"]?.ToString();

                dtServices.Rows.Add(newRow);
            }
        
            cboService.DataSource = null;
            cboService.Items.Clear();
            cboService.DataSource = dtServices;
            cboService.DisplayMember = "Description";
            cboService.ValueMember = "Guid";
        }

        /// <summary>
        /// A new business type means a new set of services, so the service combo is rebuilt before
        /// Save is re-evaluated.
        /// </summary>
        private void cboBusinessType_SelectedIndexChanged(object sender, EventArgs e)
        {
            FillCboService();
            EnableSaveButton();
        }

        private void cboService_SelectedIndexChanged(object sender, EventArgs e)
        {
            EnableSaveButton();
        }

        private void txtHerId_TextChanged(object sender, EventArgs e)
        {
            EnableSaveButton();
        }

        private void txtDescription_TextChanged(object sender, EventArgs e)
        {
            EnableSaveButton();
        }

        private void chkExpires_CheckedChanged(object sender, EventArgs e)
        {
            dtpExpiryDate.Enabled = chkExpires.Checked;
            EnableSaveButton();
        }

        private void dtpExpiryDate_ValueChanged(object sender, EventArgs e)
        {
            EnableSaveButton();
        }

        /// <summary>
        /// The list is rebound under _loading so no partial selection is loaded, then one entry is
        /// selected explicitly; with an empty list, both the list and the editor are disabled.
        /// </summary>
        private void chkHidden_CheckedChanged(object sender, EventArgs e)
        {
            _loading = true;
            FillLstServices();
            _loading = false;
            SelectCustomerService();

            bool enable = lstServices.Items.Count > 0;
            lstServices.Enabled = enable;
            EnableControls(enable);
        }

        private void lstServices_SelectedIndexChanged(object sender, EventArgs e)
        {
           SelectCustomerService();
        }

        /// <summary>
        /// Save is allowed when both combos have a selection and the HerId is not blank. If Expires
        /// is checked, the date must also be non-null. A HerId of only spaces keeps Save off.
        /// </summary>
        private void EnableSaveButton()
        {
            if ((cboBusinessType.SelectedIndex != -1) 
                && (cboService.SelectedIndex != -1) 
                && !String.IsNullOrWhiteSpace(txtHerId.Text)
                )
            {
                if (chkExpires.Checked && dtpExpiryDate.Value != null)
                {
                    cmdSave.Enabled = true;
                }
                else if (!chkExpires.Checked)
                {
                    cmdSave.Enabled = true;
                }
                else
                {
                    cmdSave.Enabled = false;
                }
            }
            else
            {
                cmdSave.Enabled = false;
            }
        }


        /// <summary>
        /// Copies the trimmed editor values into _selectedService and sends the whole dataset, so a
        /// row added by cmdNew_Click is sent as well. Initialize then reloads from the service and
        /// leaves Save disabled.
        /// </summary>
        private void cmdSave_Click(object sender, EventArgs e)
        {
            cmdSave.Enabled = false;
            _selectedService["BusinessType_Guid"] = cboBusinessType.SelectedValue.ToString();
            _selectedService["ServiceType_Guid"] = cboService.SelectedValue.ToString();
            _selectedService["HerId"] = txtHerId.Text.Trim();
            _selectedService["Description"] = txtDescription.Text.Trim();

            // When Expires is unchecked, the expiry is stored as DBNull, whatever the date picker
            // still shows.
            if (chkExpires.Checked)
            {
                _selectedService["ExpiryDate"] = dtpExpiryDate.Value;

            }

            else
            {
                 _selectedService["ExpiryDate"] = DBNull.Value;
            }

            _opusGlobal.MainWebService.SaveTbaCustomer(_dsCustomerServices);

            Initialize(_actorId);
        }

        /// <summary>
        /// Fills the list from the customer's entries, with each text looked up by service Guid. An
        /// empty filter string returns every row.
        /// </summary>
        private void FillLstServices()
        {
            DataTable dtServices = new DataTable();
            dtServices.Columns.Add("Guid");
            dtServices.Columns.Add("Description");


            // String filterFlag initial "" : NOT hidden; showing all rows
            string filterString = "";
             
            // The filter compares against today's date as yyyy-MM-dd. An entry that expired
            // yesterday is hidden; one expiring today, or with no expiry, stays.
            if (chkHidden.Checked)
            {
                //if String filterstring changed from "" => comparing on date in string so that only active
                //rows are displayed.

                filterString = $"ExpiryDate IS NULL OR ExpiryDate >= '{DateTime.Now.Date.ToString("yyyy-MM-dd")}'";
            }

            DataRow[] dataRowArr = _dsCustomerServices.Tables["CustomerTbaServiceType"].Select(filterString);

            foreach (var row in dataRowArr)
            {
                DataRow newRow = dtServices.NewRow();
                newRow["Guid"] = row["CustomerTbaServiceTypeGuid"];
                newRow["Description"] = GetServiceDescription((Guid)row["ServiceType_Guid"]);
                
                dtServices.Rows.Add(newRow);
            }

            lstServices.DataSource = null;
            lstServices.Items.Clear();
            lstServices.DataSource = dtServices;
            lstServices.DisplayMember = "Description";
            lstServices.ValueMember = "Guid";
        }

        /// <summary>
        /// Looks in the first table of the services dataset and takes the first matching row's
        /// Description. It expects a match: with none, the [0] index throws.
        /// </summary>
        private string GetServiceDescription(Guid serviceGuid)
        {
           return _dsServices.Tables[0].Select("ServiceTypeGuid = '" + serviceGuid.ToString() + "'")[0]["Description"].ToString();
        }

        /// <summary>
        /// Finds the row whose key equals the list's selected value and copies its fields into the
        /// editor.
        /// </summary>
        private void SelectCustomerService()
        {
            if (_loading || lstServices.Items.Count == 0)
            {
                return;
            }

            DataRow[] drs = _dsCustomerServices.Tables["CustomerTbaServiceType"].Select("CustomerTbaServiceTypeGuid = '" + lstServices.SelectedValue.ToString() + "'");
            _selectedService = drs[0];

            var businessGuid =(Guid)_selectedService["BusinessType_Guid"];
            var serviceGuid = (Guid)_selectedService["ServiceType_Guid"];
            var herId = _selectedService["HerId"].ToString();
            var description = _selectedService["Description"].ToString();

            // The default date is only used when ExpiryDate holds a value.
            var date = new DateTime();
            bool dateTimePickerEnabled = false;
            if (_selectedService["ExpiryDate"] != DBNull.Value)
            {
                dateTimePickerEnabled = true;
                date = (DateTime)_selectedService["ExpiryDate"];
            }
         
            // The business type is set before the service because its change handler rebuilds the
            // service combo; in the other order, the service selection would be lost.
            cboBusinessType.SelectedValue = businessGuid;
            cboService.SelectedValue = serviceGuid;
            txtHerId.Text = herId;
            txtDescription.Text = description;
            chkExpires.Checked = dateTimePickerEnabled;
            dtpExpiryDate.Enabled = dateTimePickerEnabled;

            if (dateTimePickerEnabled)
            {
                dtpExpiryDate.Value = date;
            }
            else
            {
                dtpExpiryDate.Value = null;
            }
            
            // The assignments above fire change handlers that call EnableSaveButton, so Save is
            // turned off last to show that the loaded row is unchanged.
            cmdSave.Enabled = false;

        }

        /// <summary>
        /// Starts a new entry: the list and hide checkbox are locked so the selection cannot leave
        /// the new row before saving. The row gets the actor id and is added to the table straight
        /// away, so cmdSave_Click finds it in the dataset.
        /// </summary>
        private void cmdNew_Click(object sender, EventArgs e)
        {
            cmdNew.Enabled = false;
            lstServices.Enabled = false;
            chkHidden.Enabled = false;

            cboBusinessType.SelectedIndex = 0;
            cboService.SelectedIndex = 0;
            txtHerId.Text = "";
            txtDescription.Text = "";

            // Unchecking raises chkExpires_CheckedChanged, which also disables the date picker.
            chkExpires.Checked = false;

            _selectedService = _dsCustomerServices.Tables["CustomerTbaServiceType"].NewRow();
            _selectedService["Actor_Id"] = _actorId;
            _dsCustomerServices.Tables["CustomerTbaServiceType"].Rows.Add(_selectedService);
            EnableControls(true);

        }

        /// <summary>
        /// Builds the layout and wires the handlers; chkHidden starts checked, so expired entries
        /// are hidden at first, and Save starts disabled.
        /// </summary>
        private void InitializeComponent()
        {
            this.frmServices = new OpusGroupBox();
            this.cmdSave = new OpusButton();
            this.cmdNew = new OpusButton();
            this.chkHidden = new OpusCheckBox();
            this.chkExpires = new OpusCheckBox();
            this.dtpExpiryDate = new OpusDateTimePickerNullable();
            this.txtDescription = new OpusTextBox();
            this.lstServices = new OpusListBox();
            this.cboService = new OpusComboBox();
            this.lblBusinessType = new OpusLabel();
            this.cboBusinessType = new OpusComboBox();
            this.txtHerId = new OpusTextBox();
            this.lblDescription = new OpusLabel();
            this.lblHerId = new OpusLabel();
            this.lblService = new OpusLabel();
            this.lblServices = new OpusLabel();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.frmServices.SuspendLayout();
            this.SuspendLayout();
            // 
            // frmServices
            // 
            this.frmServices.Controls.Add(this.cmdSave);
            this.frmServices.Controls.Add(this.cmdNew);
            this.frmServices.Controls.Add(this.chkHidden);
            this.frmServices.Controls.Add(this.chkExpires);
            this.frmServices.Controls.Add(this.dtpExpiryDate);
            this.frmServices.Controls.Add(this.txtDescription);
            this.frmServices.Controls.Add(this.lstServices);
            this.frmServices.Controls.Add(this.cboService);
            this.frmServices.Controls.Add(this.lblBusinessType);
            this.frmServices.Controls.Add(this.cboBusinessType);
            this.frmServices.Controls.Add(this.txtHerId);
            this.frmServices.Controls.Add(this.lblDescription);
            this.frmServices.Controls.Add(this.lblHerId);
            this.frmServices.Controls.Add(this.lblService);
            this.frmServices.Controls.Add(this.lblServices);
            this.frmServices.Dock = System.Windows.Forms.DockStyle.Fill;
            this.frmServices.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold);
            this.frmServices.ForeColor = System.Drawing.SystemColors.ControlText;
            this.frmServices.Location = new System.Drawing.Point(0, 0);
            this.frmServices.Name = "frmServices";
            this.frmServices.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.frmServices.Size = new System.Drawing.Size(570, 220);
            this.frmServices.TabIndex = 103;
            this.frmServices.TabStop = false;
            this.frmServices.Text = "Services";
            // 
            // cmdSave
            // 
            this.cmdSave.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Right;
            this.cmdSave.BackColor = System.Drawing.Color.Transparent;
            this.cmdSave.DockingControl = null;
            this.cmdSave.Enabled = false;
            this.cmdSave.Image = global::OPUS.UI.Main.Properties.Resources.Save;
            this.cmdSave.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdSave.Location = new System.Drawing.Point(531, 182);
            this.cmdSave.Name = "cmdSave";
            this.cmdSave.Size = new System.Drawing.Size(32, 32);
            this.cmdSave.TabIndex = 15;
            this.cmdSave.UseVisualStyleBackColor = false;
            this.cmdSave.Click += new System.EventHandler(this.cmdSave_Click);
            // 
            // cmdNew
            // 
            this.cmdNew.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            this.cmdNew.BackColor = System.Drawing.Color.Transparent;
            this.cmdNew.DockingControl = null;
            this.cmdNew.Image = global::OPUS.UI.Main.Properties.Resources.New;
            this.cmdNew.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdNew.Location = new System.Drawing.Point(497, 182);
            this.cmdNew.Name = "cmdNew";
            this.cmdNew.Size = new System.Drawing.Size(32, 32);
            this.cmdNew.TabIndex = 14;
            this.cmdNew.UseVisualStyleBackColor = false;
            this.cmdNew.Click += new System.EventHandler(this.cmdNew_Click);
            // 
            // chkHidden
            // 
            this.chkHidden.Checked = true;
            this.chkHidden.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkHidden.DockingControl = null;
            this.chkHidden.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkHidden.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkHidden.Location = new System.Drawing.Point(11, 190);
            this.chkHidden.Name = "chkHidden";
            this.chkHidden.Size = new System.Drawing.Size(152, 18);
            this.chkHidden.TabIndex = 3;
            this.chkHidden.Text = "Hide expired services";
            this.chkHidden.UseVisualStyleBackColor = true;
            this.chkHidden.CheckedChanged += new System.EventHandler(this.chkHidden_CheckedChanged);
            // 
            // chkExpires
            // 
            this.chkExpires.AutoSize = true;
            this.chkExpires.DockingControl = null;
            this.chkExpires.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.chkExpires.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.chkExpires.Location = new System.Drawing.Point(275, 150);
            this.chkExpires.Name = "chkExpires";
            this.chkExpires.Size = new System.Drawing.Size(63, 17);
            this.chkExpires.TabIndex = 12;
            this.chkExpires.Text = "Expires:";
            this.chkExpires.UseVisualStyleBackColor = true;
            this.chkExpires.CheckedChanged += new System.EventHandler(this.chkExpires_CheckedChanged);
            // 
            // dtpExpiryDate
            // 
            this.dtpExpiryDate.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.dtpExpiryDate.Location = new System.Drawing.Point(345, 150);
            this.dtpExpiryDate.Name = "dtpExpiryDate";
            this.dtpExpiryDate.Size = new System.Drawing.Size(218, 20);
            this.dtpExpiryDate.TabIndex = 13;
            this.dtpExpiryDate.TabStop = false;
            this.dtpExpiryDate.Value = new DateTime(2020, 1, 1, 0, 0, 0, 0);
            this.dtpExpiryDate.ValueChanged += new System.EventHandler(this.dtpExpiryDate_ValueChanged);
            // 
            // txtDescription
            // 
            this.errorProvider.SetAllowEmpty(this.txtDescription, true);
            this.errorProvider.SetFieldType(this.txtDescription, FieldType.Text);
            this.txtDescription.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtDescription.Location = new System.Drawing.Point(275, 80);
            this.txtDescription.MaxLength = 255;
            this.errorProvider.SetMaxSize(this.txtDescription, 0);
            this.errorProvider.SetMinSize(this.txtDescription, 0);
            this.txtDescription.Multiline = true;
            this.txtDescription.Name = "txtDescription";
            this.txtDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical;
            this.txtDescription.Size = new System.Drawing.Size(288, 64);
            this.txtDescription.TabIndex = 11;
            this.txtDescription.TextChanged += new System.EventHandler(this.txtDescription_TextChanged);
            // 
            // lstServices
            // 
            this.lstServices.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lstServices.Location = new System.Drawing.Point(11, 37);
            this.lstServices.Name = "lstServices";
            this.lstServices.Size = new System.Drawing.Size(152, 147);
            this.lstServices.TabIndex = 2;
            this.lstServices.SelectedIndexChanged += new System.EventHandler(this.lstServices_SelectedIndexChanged);
            // 
            // cboService
            // 
            this.errorProvider.SetAllowEmpty(this.cboService, true);
            this.cboService.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this.cboService.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboService, FieldType.Text);
            this.cboService.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cboService.FormattingEnabled = true;
            this.cboService.IntegralHeight = false;
            this.cboService.Location = new System.Drawing.Point(275, 34);
            this.cboService.Margin = new System.Windows.Forms.Padding(3, 3, 1, 3);
            this.errorProvider.SetMaxSize(this.cboService, 0);
            this.errorProvider.SetMinSize(this.cboService, 0);
            this.cboService.Name = "cboService";
            this.cboService.Size = new System.Drawing.Size(288, 21);
            this.cboService.TabIndex = 7;
            this.cboService.SelectedIndexChanged += new System.EventHandler(this.cboService_SelectedIndexChanged);
            // 
            // lblBusinessType
            // 
            this.lblBusinessType.BorderColor = System.Drawing.Color.Black;
            this.lblBusinessType.BorderWidth = 1;
            this.lblBusinessType.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblBusinessType.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblBusinessType.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblBusinessType.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblBusinessType.Location = new System.Drawing.Point(176, 14);
            this.lblBusinessType.Name = "lblBusinessType";
            this.lblBusinessType.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblBusinessType.Size = new System.Drawing.Size(95, 16);
            this.lblBusinessType.TabIndex = 4;
            this.lblBusinessType.Tag = "";
            this.lblBusinessType.Text = "Business type:";
            // 
            // cboBusinessType
            // 
            this.errorProvider.SetAllowEmpty(this.cboBusinessType, true);
            this.cboBusinessType.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this.cboBusinessType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboBusinessType, FieldType.Text);
            this.cboBusinessType.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.cboBusinessType.FormattingEnabled = true;
            this.cboBusinessType.IntegralHeight = false;
            this.cboBusinessType.Location = new System.Drawing.Point(275, 11);
            this.cboBusinessType.Margin = new System.Windows.Forms.Padding(3, 3, 1, 3);
            this.errorProvider.SetMaxSize(this.cboBusinessType, 0);
            this.errorProvider.SetMinSize(this.cboBusinessType, 0);
            this.cboBusinessType.Name = "cboBusinessType";
            this.cboBusinessType.Size = new System.Drawing.Size(288, 21);
            this.cboBusinessType.TabIndex = 5;
            this.cboBusinessType.SelectedIndexChanged += new System.EventHandler(this.cboBusinessType_SelectedIndexChanged);
            // 
            // txtHerId
            // 
            this.txtHerId.AcceptsReturn = true;
            this.errorProvider.SetAllowEmpty(this.txtHerId, true);
            this.txtHerId.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this.txtHerId.BackColor = System.Drawing.SystemColors.Window;
            this.txtHerId.Cursor = System.Windows.Forms.Cursors.IBeam;
            this.errorProvider.SetFieldType(this.txtHerId, FieldType.Text);
            this.txtHerId.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.txtHerId.ForeColor = System.Drawing.SystemColors.WindowText;
            this.txtHerId.Location = new System.Drawing.Point(275, 57);
            this.txtHerId.MaxLength = 10;
            this.errorProvider.SetMaxSize(this.txtHerId, 0);
            this.errorProvider.SetMinSize(this.txtHerId, 0);
            this.txtHerId.Name = "txtHerId";
            this.txtHerId.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.txtHerId.Size = new System.Drawing.Size(288, 20);
            this.txtHerId.TabIndex = 9;
            this.txtHerId.TextChanged += new System.EventHandler(this.txtHerId_TextChanged);
            // 
            // lblDescription
            // 
            this.lblDescription.BorderColor = System.Drawing.Color.Black;
            this.lblDescription.BorderWidth = 1;
            this.lblDescription.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblDescription.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblDescription.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblDescription.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblDescription.Location = new System.Drawing.Point(176, 83);
            this.lblDescription.Name = "lblDescription";
            this.lblDescription.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblDescription.Size = new System.Drawing.Size(95, 16);
            this.lblDescription.TabIndex = 10;
            this.lblDescription.Text = "Description:";
            // 
            // lblHerId
            // 
            this.lblHerId.BorderColor = System.Drawing.Color.Black;
            this.lblHerId.BorderWidth = 1;
            this.lblHerId.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblHerId.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblHerId.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblHerId.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblHerId.Location = new System.Drawing.Point(176, 61);
            this.lblHerId.Name = "lblHerId";
            this.lblHerId.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblHerId.Size = new System.Drawing.Size(95, 16);
            this.lblHerId.TabIndex = 8;
            this.lblHerId.Text = "Her Id:";
            // 
            // lblService
            // 
            this.lblService.BorderColor = System.Drawing.Color.Black;
            this.lblService.BorderWidth = 1;
            this.lblService.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblService.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblService.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblService.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblService.Location = new System.Drawing.Point(176, 37);
            this.lblService.Name = "lblService";
            this.lblService.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblService.Size = new System.Drawing.Size(95, 16);
            this.lblService.TabIndex = 6;
            this.lblService.Text = "Service:";
            // 
            // lblServices
            // 
            this.lblServices.BorderColor = System.Drawing.Color.Black;
            this.lblServices.BorderWidth = 1;
            this.lblServices.Cursor = System.Windows.Forms.Cursors.Default;
            this.lblServices.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F);
            this.lblServices.ForeColor = System.Drawing.SystemColors.ControlText;
            this.lblServices.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.lblServices.Location = new System.Drawing.Point(8, 16);
            this.lblServices.Name = "lblServices";
            this.lblServices.RightToLeft = System.Windows.Forms.RightToLeft.No;
            this.lblServices.Size = new System.Drawing.Size(60, 17);
            this.lblServices.TabIndex = 1;
            this.lblServices.Tag = "";
            this.lblServices.Text = "Services:";
            // 
            // ctrlCommunicationParty
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.Transparent;
            this.Controls.Add(this.frmServices);
            this.Name = "ctrlCommunicationParty";
            this.Size = new System.Drawing.Size(570, 220);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.frmServices.ResumeLayout(false);
            this.frmServices.PerformLayout();
            this.ResumeLayout(false);
        }

    }

}
