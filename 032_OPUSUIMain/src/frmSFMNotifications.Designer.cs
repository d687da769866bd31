using System;
using System.Collections.Generic;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using OPUS.BusinessLogic;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Entities;
using OPUS.BusinessLogic.Entities.SFM;
using OPUS.BusinessLogic.Entities.SFM.Task;
using OPUS.UI.General;
using OPUS.Data.Main;
using OPUS.BusinessLogic.Helpers;
using OPUS.DataAccess.Main;
using OPUS.UI.Main.Helper;
using OPUS.Global;
using OPUS.General;
using Newtonsoft.Json;
using Newtonsoft.Json.Linq;
using Identifier = OPUS.BusinessLogic.Entities.SFM.Task.Identifier;

namespace OPUS.UI.Main
{
    public partial class frmSFMNotifications : frmBase
    {
        private void dgvNotifications_DoubleClick(object sender, EventArgs e)
        {
            if (dgvNotifications.SelectedRows.Count == 0)
            {
                return;
            }
            NotificationTask task = (NotificationTask)this.dgvNotifications.SelectedRows[0].DataBoundItem;
            if (task.ActorId > 0 )
            {
                var message = string.Format(Properties.Resources.frmSFMNotification_OpenSFMQuestion, task.PatientName, task.SSN);
                if (UserMessage.ShowQuestion(message) == DialogResult.Yes)
                {
                    _opusGlobal.ChangeActiveCustomer(sender, task.ActorId, false, false, false);
                    if (PersonalServiceHelper.NeedUpdateFromPersonalService())
                    {
                        // trykket OK så går vi til personalservice og henter data for valgt person med ny design
                        _opusGlobal.OpenPatientByID(sender, new OpusActorEventArgs(((Actor)_opusGlobal.ActiveCustomer).ActorID, ActorType.Customer, false, false, -1, -1));
                    }
                    else
                    {
                        _opusGlobal.OpenSFM(sender, e);
                    }
                }
            }
        }

        private List<NotificationTask> _tasks = new List<NotificationTask>();
        private List<SfmTaskProvider> _providers = new List<SfmTaskProvider>();
        private SfmFetcher _fetcher = new SfmFetcher();
        private SfmController _sfmController = OpusGlobal.Instance().GetSfmController(null, null);
        private OpusGlobal _opusGlobal = OPUS.Global.OpusGlobal.Instance();
        private bool _loading;

        public frmSFMNotifications() : base()
        {
            InitializeComponent();
            Translate();
            _loading = true;
            Initialize();
            _loading = false;
            SetUpColumns();
            if (_sfmController.IsActive() && _sfmController.HasAccessToPatientData)
            {
                GetData();
                FilterResults();
            }
        }

        private void Translate()
        {
            Text = Properties.Resources.frmSFMNotifications_Title;
            grpSelection.Text = Properties.Resources.frmFMNotifications_grpSelection_Text;
            lblTask.Text = Properties.Resources.frmSFMNotifications_Task + ":";
            lblProvider.Text = Properties.Resources.frmSFMNotifications_Provider + ":";
            btnSearch.Text = Properties.Resources.frmFMNotifications_btnSearch;
            cmdSelect.Text = General.Properties.Resources.cmdSelect_Text;
            cmdClose.Text = General.Properties.Resources.cmdClose_Text;
        }
        private void Initialize()
        {
            FillTasksCombo();
            FillProviderCombo();
            SetActiveProvider();
        }

        private void FillTasksCombo()
        {
            List<CboItemOpus> tasks = new List<CboItemOpus>();
            tasks.Add(new CboItemOpus(0, $"0 - Alle"));
            tasks.Add(new CboItemOpus(1, $"1 - Godkjenn LIB"));
            tasks.Add(new CboItemOpus(2, $"2 - Godkjenn dobbeltsignering"));
            tasks.Add(new CboItemOpus(3, $"3 - Godkjenn kladd"));
            tasks.Add(new CboItemOpus(4, $"4 - Send klargjort melding"));
            tasks.Add(new CboItemOpus(5, $"5 - Intervensjon"));
            tasks.Add(new CboItemOpus(6, $"6 - Spørsmål fra apotek"));
            tasks.Add(new CboItemOpus(7, $"7 - PLL kommentar"));
            tasks.Add(new CboItemOpus(8, $"8 - Endring på multidosepasient"));
            tasks.Add(new CboItemOpus(9, $"9 - Ny multidosepakking"));
            tasks.Add(new CboItemOpus(10, $"10 - Endring på pasient"));
            tasks.Add(new CboItemOpus(11, $"11 - Nytt varsel fra FEST"));
            tasks.Add(new CboItemOpus(12, $"12 - SFM har blitt oppdatert"));
            tasks.Add(new CboItemOpus(13, $"13 - SFM planlegger nedetid"));
            tasks.Add(new CboItemOpus(14, $"14 - Feil ved sending til RF"));
            tasks.Add(new CboItemOpus(15, $"15 - Utleveringsmelding"));
            tasks.Add(new CboItemOpus(16, $"16 - Mottatt svar på Helfosøknad"));
            tasks.Add(new CboItemOpus(17, $"17 - Mottatt svar på søknad til SLV"));
            tasks.Add(new CboItemOpus(18, $"18 - Melding til PLO"));
            tasks.Add(new CboItemOpus(19, $"19 - Endring i legemiddelreaksjon"));
            tasks.Add(new CboItemOpus(20, $"20 - Ny MD lege påmeldt"));
            tasks.Add(new CboItemOpus(21, $"21 - Revurderingsdato, INR kontroll"));
            tasks.Add(new CboItemOpus(22, $"22 - Endring i PID"));
            tasks.Add(new CboItemOpus(23, $"23 - Endring i HPR"));
            tasks.Add(new CboItemOpus(24, $"24 - Legemiddelreaksjonregistering er mangelfull"));
            tasks.Add(new CboItemOpus(25, $"25 - Revurderingsdato er satt på legemiddelbehandling"));
            tasks.Add(new CboItemOpus(26, $"26 - E-multidose er ikke startet"));
            cboTask.DisplayMember = "DisplayedName";
            cboTask.ValueMember = "Id";
            cboTask.DataSource = tasks;
        }
        private void FillProviderCombo()
        {
            cboProvider.DataSource = null;
            cboProvider.Items.Clear();
            List<SfmTaskProvider> providersList = new List<SfmTaskProvider>();
            providersList.Add(new SfmTaskProvider() { ActorId = 0, DisplayedName = "(" + General.Properties.Resources.ResText_All + ")" });

            // fetch all SFM providers accross all different BusinessUnits
            DataSet ds = _sfmController.GetSfmProviders();

            // fetch Opus providers for active business
            DataSet dsOpusProviders = _sfmController.GetProvidersForActiveBusiness(((Actor)_opusGlobal.ActiveBusiness).ActorID);

            foreach (DataRow row in ds.Tables[0].Rows)
            {
                int actoId = (int)row["ActorId"];
                // make sure that the employee is connected to the active business
                if (((_sfmController.ProviderTokenInfo != null)) && (actoId == _sfmController.ProviderTokenInfo.ActorId) || 
                    (dsOpusProviders.Tables[0].AsEnumerable().Any(x => x.Field<int>("Employee_ID") == actoId )) )
                {
                    string employeeNo = row["EmployeeNo"].ToString();
                    string displayedName = row["DisplayedName"].ToString();
                    SfmTaskProvider provider = new SfmTaskProvider()
                    {
                        ActorId = actoId,
                        DisplayedName = employeeNo.PadLeft(4, '0') + " " + displayedName,
                        HPR = row["ProviderID"].ToString(),
                        Name = displayedName
                    };
                    providersList.Add(provider);
                }
            }
            cboProvider.DisplayMember = "DisplayedName";
            cboProvider.ValueMember = "ActorID";
            cboProvider.DataSource = providersList;
            _providers = providersList;
        }
        private void SetActiveProvider()
        {
            if (_sfmController.ProviderTokenInfo == null || !_sfmController.HasAccessToPatientData)
            {
                return; // active provider is not yet defined 
            }
            if (this.cboProvider.DataSource != null)
            {
                string hpr = _sfmController.ProviderTokenInfo.HPR;
                foreach (SfmTaskProvider item in ((List<SfmTaskProvider>)cboProvider.DataSource))
                {
                    if (item.HPR == hpr)
                    {
                        cboProvider.SelectedValue = item.ActorId;
                        break;
                    }
                }
            }
        }
        private void GetData()
        {
            if (this._loading)
            {
                return;
            }

            try
            {
                //// check for SFM login
                bool loggedIn = false;
                if (!_sfmController.IsActive())
                {
                    _opusGlobal.LoginSFM(null, null);
                    if (!_sfmController.IsActive())
                    {
                        return; // login was cancelled
                    }
                    loggedIn = true;
                }
                // make sure that the user have provider role
                if (!_sfmController.HasAccessToPatientData)
                {
                    UserMessage.ShowWarning(_sfmController.WarningNotAuthorizedToAccessPatientData);
                    return;
                }
                //// call API to fetch data 
                Response response = _sfmController.GetTask();
                _sfmController.DisplayApiCallResponseStatus(response);
                if (string.IsNullOrEmpty(response.JsonData))
                {
                    return; // nothing else we can do....
                }
                SfmTask result = JsonConvert.DeserializeObject<SfmTask>(response.JsonData);
                if (result.Entry == null || result.Entry.Count == 0)
                {
                    return;  // nothing to do...
                }
                _tasks.Clear();
                dgvNotifications.DataSource = null;
                SetUpColumns();
                foreach (Entry item in result.Entry)
                {
                    int tasktype = 0;
                    Int32.TryParse(item.Resource.Code.Coding[0].Code, out tasktype);

                    string taskDescription = item.Resource.Code.Text;
                    string taskText = item.Resource.Description;
                    string providerName = "";
                    string providerHPR = "";

                    // loop through contained resources, we are interested in patients and practicioners
                    Guid patientGuid = new Guid();
                    foreach (var resourceItem in item.Resource.Contained)
                    {
                        // Patient 
                        if (resourceItem.ResourceType == "Patient")
                        {
                            // need to fetch the Guid
                            Identifier identifier = resourceItem.Identifier.FirstOrDefault(x => x.System == "urn:oid:2.16.578.1.12.4.1.4.14");
                            if (identifier != null)
                            {
                                patientGuid = new Guid(identifier.Value);
                            }
                        }
                        // Doctor 
                        if (resourceItem.ResourceType == "Practitioner")
                        {
                            // need to fetch the HPR number
                            Identifier identifier = resourceItem.Identifier.FirstOrDefault(x => x.System == "urn:oid:2.16.578.1.12.4.1.4.4");
                            if (identifier != null)
                            {
                                providerHPR = identifier.Value;
                            }
                            providerName = GetProviderName(providerHPR, resourceItem.Name.ToString());
                        }
                    }

                    int actorId = 0;
                    string customerNo = "";
                    string patientName = "";
                    string ssn = "";
                    if (patientGuid != new Guid())
                    {
                        DataSet ds = _fetcher.GetPatientInfo(patientGuid);
                        if (ds.Tables.Count > 0 && ds.Tables[0].Rows.Count == 1)
                        {
                            DataRow row = ds.Tables[0].Rows[0];
                            actorId = (int)row["ActorId"];
                            byte addressProtection = OpusConvertDBNull.NullToByte(row["AddressProtection"]);
                            customerNo = row["CustomerNo"].ToString();
                            patientName = AddressProtection.GetPatientName(row["DisplayedName"].ToString(), addressProtection);
                            ssn = AddressProtection.GetProtectedOtherInfo(row["DisplayedPersonalNo"].ToString(), addressProtection);
                        }
                    }

                    NotificationTask task = new NotificationTask()
                    {
                        TaskType = tasktype,
                        TaskDescription = taskDescription,
                        TaskText = taskText,
                        ProviderName = providerName,
                        ProviderHPR = providerHPR,
                        ActorId = actorId,
                        ActorGuid = patientGuid,
                        CustomerNo = customerNo,
                        PatientName = patientName,
                        SSN = ssn
                    };
                        
                    _tasks.Add(task);
                }

                dgvNotifications.DataSource = _tasks.OrderBy(x => x.CustomerNo).ToList();
                if (this._loading == false && loggedIn)
                {
                    FillProviderCombo();
                    SetActiveProvider();
                    FilterResults();
                }
            }
            catch (Exception ex)
            {
                dgvNotifications.DataSource = _tasks.OrderBy(x => x.CustomerNo).ToList();
                UserMessage.ShowError("Error in frmSFMNotifications: " + ex.Message);
            }
        }
        private void cmdClose_Click(object sender, EventArgs e)
        {
            Close();
        }
        private void cmdSelect_Click(object sender, EventArgs e)
        {
            GetData();
            FilterResults();
        }
        private void FilterResults()
        {
            if (this._tasks.Count == 0)
            {
                return;
            }
            int searchItem = (int)cboTask.SelectedValue;
            SfmTaskProvider provider = (SfmTaskProvider)cboProvider.SelectedItem;
            if (searchItem == 0 && provider.ActorId == 0)  // alle tasks alle providers
            {
                dgvNotifications.DataSource = _tasks.OrderBy(x => x.CustomerNo).ToList();
                return;
            }
            if (searchItem != 0 && provider.ActorId == 0 )  // alle providers
            {
                dgvNotifications.DataSource = _tasks.Where(x => x.TaskType == searchItem).OrderBy(x => x.CustomerNo).ToList();
                return;
            }
            if (searchItem == 0 && provider.ActorId != 0)  // alle task for aktiv provider
            {
                dgvNotifications.DataSource = _tasks.Where(x => x.ProviderHPR == provider.HPR).OrderBy(x => x.CustomerNo).ToList();
                return;
            }
            // de to filterene settes på hvis vi har filter  på begge 
            dgvNotifications.DataSource = _tasks.Where(x => x.TaskType == searchItem && x.ProviderHPR == provider.HPR).OrderBy(x => x.CustomerNo).ToList();
        }

        private void btnSearch_Click(object sender, EventArgs e)
        {
            FilterResults();
        }

        private string GetOpusProviderName(string hpr)
        {
            if (String.IsNullOrEmpty(hpr))
            {
                return "";
            }
            SfmTaskProvider provider = _providers.FirstOrDefault(x => x.HPR == hpr);
            if (provider != null)
            {
                return provider.Name;
            }
            return "";
        }
        private string GetProviderName(string hpr, string json)
        {
            // find name of provider
            var name = JArray.Parse(json).FirstOrDefault();
            List<string> text = ((JArray)name["given"]).Select(x => (string)x).ToList();
            string firstName = string.Join(" ", text);
            string opusName = name["family"] + " " + firstName;
            string providerNameOpus = this.GetOpusProviderName(hpr);
            if (providerNameOpus != "")
            {
                return providerNameOpus + " (" + opusName + ")";
            }
            return opusName;
        }

        private void SetUpColumns()
        {
            dgvNotifications.Columns.Clear();
            DataGridViewTextBoxColumn column = new DataGridViewTextBoxColumn();
            column = new DataGridViewTextBoxColumn();
            column.HeaderText = "ActorId";
            column.DataPropertyName = "ActorId";
            column.Name = "colActorId";
            column.Visible = false;
            dgvNotifications.Columns.Add(column);

            column = new DataGridViewTextBoxColumn();
            column.HeaderText = "ActorGuid";
            column.DataPropertyName = "ActorGuid";
            column.Name = "colActorGuid";
            column.Visible = false;
            dgvNotifications.Columns.Add(column);
            
            column = new DataGridViewTextBoxColumn();
            column.HeaderText = General.Properties.Resources.ResText_PatientNo;
            column.DataPropertyName = "CustomerNo";
            column.Name = "colCustomerNo";
            column.MinimumWidth = 70;
            column.Width = 70;
            column.Visible = true;
            dgvNotifications.Columns.Add(column);

            column = new DataGridViewTextBoxColumn();
            column.HeaderText = Properties.Resources.frmSFMNotifications_PatientName;
            column.DataPropertyName = "PatientName";
            column.Name = "colPatientName";
            column.MinimumWidth = 180;
            column.Width = 180;
            column.Visible = true;
            dgvNotifications.Columns.Add(column);

            column = new DataGridViewTextBoxColumn();
            column.HeaderText = General.Properties.Resources.ResText_SSN;
            column.DataPropertyName = "SSN";
            column.Name = "colSSN";
            column.MinimumWidth = 90;
            column.Width = 90;
            column.Visible = true;
            dgvNotifications.Columns.Add(column);

            column = new DataGridViewTextBoxColumn();
            column.HeaderText = "TaskType";
            column.DataPropertyName = "TaskType";
            column.Name = "colTaskType";
            column.Visible = false;
            dgvNotifications.Columns.Add(column);

            column = new DataGridViewTextBoxColumn();
            column.HeaderText = Properties.Resources.frmSFMNotifications_TaskDescription;
            column.DataPropertyName = "TaskDescription";
            column.Name = "colTaskDescription";
            column.MinimumWidth = 200;
            column.Width = 200;
            column.Visible = true;
            dgvNotifications.Columns.Add(column);

            column = new DataGridViewTextBoxColumn();
            column.HeaderText = Properties.Resources.frmSFMNotifications_TaskText;
            column.DataPropertyName = "TaskText";
            column.Name = "colTaskText";
            column.MinimumWidth = 200;
            column.Width = 460;
            column.Visible = true;
            dgvNotifications.Columns.Add(column);

            column = new DataGridViewTextBoxColumn();
            column.HeaderText = Properties.Resources.frmSFMNotifications_Provider;
            column.DataPropertyName = "ProviderName";
            column.Name = "colProviderName";
            column.MinimumWidth = 200;
            column.Width = 249;
            column.Visible = true;
            dgvNotifications.Columns.Add(column);

            column = new DataGridViewTextBoxColumn();
            column.HeaderText = "ProviderHPR";
            column.DataPropertyName = "ProviderHPR";
            column.Name = "colProviderHPR";
            column.Visible = false;
            dgvNotifications.Columns.Add(column);

        }

        protected override void Dispose(bool disposing)
        {
            if (disposing && components != null)
            {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        private void InitializeComponent()
        {
            this.dgvNotifications = new OpusDataGridView();
            this.grpSelection = new OpusGroupBox();
            this.lblProvider = new OpusLabel();
            this.cboProvider = new OpusComboBox();
            this.btnSearch = new OpusButton();
            this.lblTask = new OpusLabel();
            this.cboTask = new OpusComboBox();
            this.cmdSelect = new OpusButton();
            this.cmdClose = new OpusButton();
            this.colActorId = new DataGridViewTextBoxColumn();
            this.colActorGuid = new DataGridViewTextBoxColumn();
            this.colCustomerNo = new DataGridViewTextBoxColumn();
            this.colPatientName = new DataGridViewTextBoxColumn();
            this.colSSN = new DataGridViewTextBoxColumn();
            this.colTaskType = new DataGridViewTextBoxColumn();
            this.colTaskDescription = new DataGridViewTextBoxColumn();
            this.colTaskText = new DataGridViewTextBoxColumn();
            this.colProviderName = new DataGridViewTextBoxColumn();
            this.colProviderHPR = new DataGridViewTextBoxColumn();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvNotifications)).BeginInit();
            this.grpSelection.SuspendLayout();
            this.SuspendLayout();
            // 
            // dgvNotifications
            // 
            this.dgvNotifications.AllowUserToAddRows = false;
            this.dgvNotifications.AllowUserToDeleteRows = false;
            this.dgvNotifications.AllowUserToResizeRows = false;
            this.dgvNotifications.Anchor = AnchorStyles.Top | AnchorStyles.Bottom | AnchorStyles.Left | AnchorStyles.Right;
            this.dgvNotifications.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize;
            this.dgvNotifications.Columns.AddRange(new DataGridViewColumn[] {
                this.colActorId,
                this.colActorGuid,
                this.colCustomerNo,
                this.colPatientName,
                this.colSSN,
                this.colTaskType,
                this.colTaskDescription,
                this.colTaskText,
                this.colProviderName,
                this.colProviderHPR});
            this.dgvNotifications.Location = new Point(5, 74);
            this.dgvNotifications.MultiSelect = false;
            this.dgvNotifications.Name = "dgvNotifications";
            this.dgvNotifications.ReadOnly = true;
            this.dgvNotifications.RowHeadersVisible = false;
            this.dgvNotifications.SelectionMode = DataGridViewSelectionMode.FullRowSelect;
            this.dgvNotifications.Size = new Size(1252, 440);
            this.dgvNotifications.TabIndex = 4;
            this.dgvNotifications.DoubleClick += new EventHandler(this.dgvNotifications_DoubleClick);
            // 
            // grpSelection
            // 
            this.grpSelection.Anchor = AnchorStyles.Top | AnchorStyles.Left | AnchorStyles.Right;
            this.grpSelection.Controls.Add(this.lblProvider);
            this.grpSelection.Controls.Add(this.cboProvider);
            this.grpSelection.Controls.Add(this.btnSearch);
            this.grpSelection.Controls.Add(this.lblTask);
            this.grpSelection.Controls.Add(this.cboTask);
            this.grpSelection.Location = new Point(5, 0);
            this.grpSelection.Name = "grpSelection";
            this.grpSelection.Size = new Size(1252, 68);
            this.grpSelection.TabIndex = 1;
            this.grpSelection.TabStop = false;
            this.grpSelection.Text = "Selection";
            // 
            // lblProvider
            // 
            this.lblProvider.BorderColor = Color.Black;
            this.lblProvider.BorderWidth = 1;
            this.lblProvider.Location = new Point(350, 24);
            this.lblProvider.Name = "lblProvider";
            this.lblProvider.Size = new Size(80, 16);
            this.lblProvider.TabIndex = 33;
            this.lblProvider.Text = "Provider";
            // 
            // cboProvider
            // 
            this.errorProvider.SetAllowEmpty(this.cboProvider, true);
            this.cboProvider.DropDownStyle = ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboProvider, FieldType.Text);
            this.cboProvider.FormattingEnabled = true;
            this.cboProvider.IntegralHeight = false;
            this.cboProvider.Location = new Point(433, 21);
            this.errorProvider.SetMaxSize(this.cboProvider, 0);
            this.errorProvider.SetMinSize(this.cboProvider, 0);
            this.cboProvider.Name = "cboProvider";
            this.cboProvider.Size = new Size(240, 21);
            this.cboProvider.TabIndex = 32;
            // 
            // btnSearch
            // 
            this.btnSearch.DockingControl = null;
            this.btnSearch.Location = new Point(700, 20);
            this.btnSearch.Name = "btnSearch";
            this.btnSearch.Size = new Size(75, 23);
            this.btnSearch.TabIndex = 31;
            this.btnSearch.Text = "Search";
            this.btnSearch.UseVisualStyleBackColor = true;
            this.btnSearch.Click += new EventHandler(this.btnSearch_Click);
            // 
            // lblTask
            // 
            this.lblTask.BorderColor = Color.Black;
            this.lblTask.BorderWidth = 1;
            this.lblTask.Location = new Point(7, 24);
            this.lblTask.Name = "lblTask";
            this.lblTask.Size = new Size(80, 16);
            this.lblTask.TabIndex = 30;
            this.lblTask.Text = "Task";
            // 
            // cboTask
            // 
            this.errorProvider.SetAllowEmpty(this.cboTask, true);
            this.cboTask.DropDownStyle = ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboTask, FieldType.Text);
            this.cboTask.FormattingEnabled = true;
            this.cboTask.IntegralHeight = false;
            this.cboTask.Location = new Point(92, 21);
            this.errorProvider.SetMaxSize(this.cboTask, 0);
            this.errorProvider.SetMinSize(this.cboTask, 0);
            this.cboTask.Name = "cboTask";
            this.cboTask.Size = new Size(240, 21);
            this.cboTask.TabIndex = 1;
            // 
            // cmdSelect
            // 
            this.cmdSelect.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            this.cmdSelect.BackColor = Color.Transparent;
            this.cmdSelect.DockingControl = null;
            this.cmdSelect.Location = new Point(1102, 531);
            this.cmdSelect.Name = "cmdSelect";
            this.cmdSelect.Size = new Size(75, 32);
            this.cmdSelect.TabIndex = 5;
            this.cmdSelect.Text = "Select";
            this.cmdSelect.UseVisualStyleBackColor = false;
            this.cmdSelect.Click += new EventHandler(this.cmdSelect_Click);
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = AnchorStyles.Bottom | AnchorStyles.Right;
            this.cmdClose.BackColor = Color.Transparent;
            this.cmdClose.DialogResult = DialogResult.Cancel;
            this.cmdClose.DockingControl = null;
            this.cmdClose.Location = new Point(1183, 531);
            this.cmdClose.Name = "cmdClose";
            this.cmdClose.Size = new Size(75, 32);
            this.cmdClose.TabIndex = 6;
            this.cmdClose.Text = "Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new EventHandler(this.cmdClose_Click);
            // 
            // colActorId
            // 
            this.colActorId.DataPropertyName = "ActorId";
            this.colActorId.HeaderText = "ActorId";
            this.colActorId.Name = "colActorId";
            this.colActorId.ReadOnly = true;
            this.colActorId.Visible = false;
            // 
            // colActorGuid
            // 
            this.colActorGuid.DataPropertyName = "ActorGuid";
            this.colActorGuid.HeaderText = "ActorGuid";
            this.colActorGuid.Name = "colActorGuid";
            this.colActorGuid.ReadOnly = true;
            this.colActorGuid.Visible = false;
            // 
            // colCustomerNo
            // 
            this.colCustomerNo.DataPropertyName = "CustomerNo";
            this.colCustomerNo.HeaderText = "CustomerNo";
            this.colCustomerNo.MinimumWidth = 70;
            this.colCustomerNo.Name = "colCustomerNo";
            this.colCustomerNo.ReadOnly = true;
            this.colCustomerNo.Width = 70;
            // 
            // colPatientName
            // 
            this.colPatientName.DataPropertyName = "PatientName";
            this.colPatientName.HeaderText = "PatientName";
            this.colPatientName.MinimumWidth = 230;
            this.colPatientName.Name = "colPatientName";
            this.colPatientName.ReadOnly = true;
            this.colPatientName.Width = 230;
            // 
            // colSSN
            // 
            this.colSSN.DataPropertyName = "SSN";
            this.colSSN.HeaderText = "SSN";
            this.colSSN.MinimumWidth = 90;
            this.colSSN.Name = "colSSN";
            this.colSSN.ReadOnly = true;
            this.colSSN.Width = 90;
            // 
            // colTaskType
            // 
            this.colTaskType.DataPropertyName = "TaskType";
            this.colTaskType.HeaderText = "TaskType";
            this.colTaskType.MinimumWidth = 80;
            this.colTaskType.Name = "colTaskType";
            this.colTaskType.ReadOnly = true;
            this.colTaskType.Visible = false;
            this.colTaskType.Width = 80;
            // 
            // colTaskDescription
            // 
            this.colTaskDescription.DataPropertyName = "TaskDescription";
            this.colTaskDescription.FillWeight = 10F;
            this.colTaskDescription.HeaderText = "TaskDescription";
            this.colTaskDescription.MinimumWidth = 200;
            this.colTaskDescription.Name = "colTaskDescription";
            this.colTaskDescription.ReadOnly = true;
            this.colTaskDescription.Width = 200;
            // 
            // colTaskText
            // 
            this.colTaskText.DataPropertyName = "TaskText";
            this.colTaskText.FillWeight = 10F;
            this.colTaskText.HeaderText = "TaskText";
            this.colTaskText.MinimumWidth = 200;
            this.colTaskText.Name = "colTaskText";
            this.colTaskText.ReadOnly = true;
            this.colTaskText.Resizable = DataGridViewTriState.True;
            this.colTaskText.Width = 410;
            // 
            // colProviderName
            // 
            this.colProviderName.DataPropertyName = "ProviderName";
            this.colProviderName.HeaderText = "ProviderName";
            this.colProviderName.MinimumWidth = 200;
            this.colProviderName.Name = "colProviderName";
            this.colProviderName.ReadOnly = true;
            this.colProviderName.Width = 249;
            // 
            // colProviderHPR
            // 
            this.colProviderHPR.DataPropertyName = "ProviderHPR";
            this.colProviderHPR.HeaderText = "ProviderHPR";
            this.colProviderHPR.Name = "colProviderHPR";
            this.colProviderHPR.ReadOnly = true;
            this.colProviderHPR.Visible = false;
            // 
            // frmSFMNotifications
            // 
            this.AutoScaleDimensions = new SizeF(6F, 13F);
            this.AutoScaleMode = AutoScaleMode.Font;
            this.CancelButton = this.cmdClose;
            this.ClientSize = new Size(1264, 576);
            this.Controls.Add(this.cmdSelect);
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.dgvNotifications);
            this.Controls.Add(this.grpSelection);
            this.Name = "frmSFMNotifications";
            this.Text = "frmFMNotifications";
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.dgvNotifications)).EndInit();
            this.grpSelection.ResumeLayout(false);
            this.ResumeLayout(false);
        }

        private System.ComponentModel.IContainer components;
        private OpusGroupBox grpSelection;
        private OpusButton cmdSelect;
        private OpusButton cmdClose;
        internal OpusLabel lblTask;
        internal OpusButton btnSearch;
        internal OpusComboBox cboTask;
        public OpusDataGridView dgvNotifications;
        internal OpusLabel lblProvider;
        internal OpusComboBox cboProvider;
        private DataGridViewTextBoxColumn colActorId;
        private DataGridViewTextBoxColumn colActorGuid;
        private DataGridViewTextBoxColumn colCustomerNo;
        private DataGridViewTextBoxColumn colPatientName;
        private DataGridViewTextBoxColumn colSSN;
        private DataGridViewTextBoxColumn colTaskType;
        private DataGridViewTextBoxColumn colTaskDescription;
        private DataGridViewTextBoxColumn colTaskText;
        private DataGridViewTextBoxColumn colProviderName;
        private DataGridViewTextBoxColumn colProviderHPR;

        private class SfmTaskProvider
        {
            public int ActorId { get; set; }
            public string DisplayedName { get; set; }
            public string HPR { get; set; }
            public string Name { get; set; }
        }
    }
}
