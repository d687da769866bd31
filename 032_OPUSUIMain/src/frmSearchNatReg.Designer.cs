using System.Windows.Forms;
using OPUS.UI.General;

namespace OPUS.UI.Main
{
    public class frmSearchNatReg:OPUS.UI.General.frmBase
    {
        #region Private fields

        private frmSearchNatReg.ColumnType _colType;
        private OPUS.Data.Main.ActorType _searchActor;
        private OPUS.Global.OpusGlobal _objGlobal;
        private bool _ssnSearchMode;
        #endregion Private fields

        #region Event definitions
        public event System.EventHandler SearchCriteria_Changed;
        public event System.EventHandler TabIfMaxLength;
        public event System.EventHandler CloseButton_Click;
        public event System.EventHandler ChooseButton_Click;
        public event System.EventHandler ResetData;
        public event System.EventHandler NewButton_Click;
        public event System.EventHandler EditButton_Click;
        public event System.EventHandler EditAllButton_Click;
        public event System.EventHandler ChangeCustomerSearch;
        public event System.EventHandler DisplaySettings;
        public event System.EventHandler Search_DoubleClick;
        public event System.EventHandler DuplCancel_Click;
        public event System.EventHandler DuplChoose_Click;
        public event System.EventHandler DuplContinue_Click;
        #endregion Event definitions
        private bool _advancedView = true;
        private int _space = 1;

        public frmSearchNatReg():base()
        {
            _objGlobal = OPUS.Global.OpusGlobal.Instance();

            InitializeComponent();

            gridSearch.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(206, 206, 222);
            gridSearch.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.DarkBlue;
            gridSearch.ColumnHeadersDefaultCellStyle.BackColor = System.Drawing.Color.FromArgb(231, 231, 255);
            gridSearch.ColumnHeadersDefaultCellStyle.ForeColor = System.Drawing.Color.Black;
            gridSearch.CellBorderStyle = DataGridViewCellBorderStyle.Single;
            gridSearch.GridColor = System.Drawing.Color.LightGray;
            gridSearch.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing;

            Translate();
            SetPermissions();

            this.AcceptButton = cmdChoose;
            this.CancelButton = cmdClose;
        }

        #region Form methods

        private void frmSearchNatReg_Load(object sender, System.EventArgs e)
        {
            Initialize();
        }

        protected internal bool AdvancedView
        {
            get
            {
                return _advancedView;
            }
            set
            {
                _advancedView = value;
            }
        }

        protected internal OPUS.Data.Main.ActorType SearchActor
        {
            get
            {
                return _searchActor;
            }
            set
            {
                _searchActor = value;
            }
        }

        protected internal bool SsnSearchMode
        {
            get
            {
                return _ssnSearchMode;
            }
            set
            {
                _ssnSearchMode = value;
            }
        }

        private void cmdClose_Click(System.Object sender, System.EventArgs e)
        {
            CloseButton_Click(sender, e);
        }

        private void cmdChoose_Click(System.Object sender, System.EventArgs e)
        {
            ChooseButton_Click(sender, e);
            SetEnabled();
        }

        private void cmdReset_Click(System.Object sender, System.EventArgs e)
        {
            ResetData(sender, e);
            SearchCriteriaChanged(sender, e);
        }
        private void cmdNew_Click(System.Object sender, System.EventArgs e)
        {
            NewButton_Click(sender, e);
        }

        private void cmdEdit_Click(System.Object sender, System.EventArgs e)
        {
            EditButton_Click(sender, e);
        }

        private void cmdEditAll_Click(System.Object sender, System.EventArgs e)
        {
            EditAllButton_Click(sender, e);
        }
        private void cboSearchWho_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            this.SearchCriteriaChanged(sender, e);
            this.ChangeCustomerSearch(sender, e);
        }
        private void gridSearch_Click(object sender, System.EventArgs e)
        {
            SetEnabled();
        }
        private void gridSearch_DoubleClick(object sender, System.EventArgs e)
        {
            Search_DoubleClick(sender, e);
        }
        private void cmdTool_Click(System.Object sender, System.EventArgs e)
        {
            DisplaySettings(sender, e);
        }

        private void mnuPrintScreen_Click(System.Object sender, System.EventArgs e)
        {

        }

        private void mtxtSSN_TextChanged(object sender, System.EventArgs e)
        {
            SearchCriteriaChanged(sender, e);
        }
        private void mtxtFamilySSN_TextChanged(object sender, System.EventArgs e)
        {
            SearchCriteriaChanged(sender, e);
        }

        private void SSN_Changed(object sender, System.EventArgs e)
        {
            SearchCriteriaChanged(sender, e);
            TabIfMaxLength(sender, e);
        }

        private void SearchCriteriaChanged(System.Object sender, System.EventArgs e)
        {
            SearchCriteria_Changed(sender, e);
            SetEnabled();
        }

        private void SetEnabled()
        {
            permissionProvider.ApplyPermissions();
        }
        private void SetPermissions()
        {
        }
        #endregion Form methods


        #region Language code

        public override void Translate()
        {
            try
            {
                this.Text = OPUS.UI.Main.Properties.Resources.ResText_SearchNationalRegistry;


                cmdChoose.Text = OPUS.UI.General.Properties.Resources.cmdChoose_Text;
                cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
                cmdReset.Text = OPUS.UI.General.Properties.Resources.cmdReset_Text;

                // Advanced Search
                grpSearchAdvanced.Text = OPUS.UI.Main.Properties.Resources.frmSearch_grpSearchAdvanced_Text;
                lblPreLastName.Text = OPUS.UI.Main.Properties.Resources.frmSearch_lblPreLastName_Text;
                lblAddress.Text = OPUS.UI.General.Properties.Resources.ResText_Address;
                lblPostalCode.Text = GetString("ResText_PostalCode", "Postalcode");
                lblPhone.Text = GetString("ResText_Phone", "Phone");
                lblSSN.Text = GetString("ResText_SSN", "SSN");
                lblFamilySSN.Text = GetString("ResText_FamilySSN", "SSN");
                lblFirstName.Text = GetString("ResText_FirstName", "Firstname");
                lblLastName.Text = GetString("ResText_LastName", "Lastname");
                lblCustNo.Text = GetString("ResText_PatientNo", "Patient number");


                // Simple Search
                lblPreLastName2.Text = OPUS.UI.Main.Properties.Resources.frmSearch_lblPreLastName2_Text;
                lblPostalCode2.Text = GetString("ResText_PostalCode", "Postalcode");
                lblAddress2.Text = GetString("ResText_Address", "Address");
                lblPhone2.Text = GetString("ResText_Phone", "Phone");
                lblSSN2.Text = GetString("ResText_SSN", "SSN");
                lblLastName2.Text = GetString("ResText_LastName", "Lastname");
                lblFirstName2.Text = GetString("ResText_FirstName", "Firstname");
                lblCustNo2.Text = GetString("ResText_PatientNo", "Patient no");
                lblCompanyName.Text = OPUS.UI.General.Properties.Resources.ResText_CompanyName;

            }
            catch (System.Exception exp)
            {
                System.Diagnostics.Trace.WriteLine("Exception: " + exp.Message);
            }
        }


        #endregion Language code

        #region Private methods

        private void cmdDuplContinue_Click(System.Object sender, System.EventArgs e)
        {
            try
            {
                this.DuplContinue_Click(sender, e);
            }
            catch (System.Exception exp)
            {
                HandleError(exp);
            }
        }

        private void cmdDuplChoose_Click(System.Object sender, System.EventArgs e)
        {
            try
            {
                this.DuplChoose_Click(sender, e);
            }
            catch (System.Exception exp)
            {
                HandleError(exp);
            }
        }

        private void cmdDuplCancel_Click(System.Object sender, System.EventArgs e)
        {
            try
            {
                this.DuplCancel_Click(sender, e);
            }
            catch (System.Exception exp)
            {
                HandleError(exp);
            }
        }

        private void SetModePatient()
        {
            bool advancedView = (bool)_objGlobal.Setting.GetSetting((int)DBServeModule.Patient, (byte)PersSetting.AdvancedView);
            _advancedView = advancedView;
        }

        private void SetMode()
        {
            SetModePatient();
        }

        /// <summary>
        /// Initiera veriabler i formuläret
        /// </summary>
        /// <remarks></remarks>
        internal void Initialize()
        {
            gridSearch.ReadOnly = true;
            SetMode();

            IniPatient();
            SetCursor();
        }

        /// <summary>
        /// Sätta var i formuläret curser placeres
        /// </summary>
        /// <remarks></remarks>
        internal void SetCursor()
        {
            SetCursorPatient();
            SetYearCentury();
        }

        internal void SetButtonText()
        {
            SetButtonTextPatient();
        }
        internal void DisplayResultPatient(System.Data.DataSet dsSearchResult)
        {
            gridSearch.Columns.Clear();
            gridSearch.AutoGenerateColumns = false;
            gridSearch.ColumnHeadersVisible = true;
            System.Data.DataTable dataTable = dsSearchResult.Tables["NatReg"];

            dataTable.DefaultView.AllowNew = false;
            gridSearch.DataSource = dataTable;
            System.Data.DataColumn col = new System.Data.DataColumn();
            col.ColumnName = "SSN";
            col.DataType = System.Type.GetType("System.String");
            col.AllowDBNull = true;
            col.Expression = "DisplayedPersonalNo";

            _colType = new frmSearchNatReg.ColumnType();
            _colType.CustID = 0;
            _colType.EmployeeNo = 1;
            _colType.CustNo = 2;
            _colType.LastName = 3;
            _colType.FirstName = 4;
            _colType.SSN = 5;
            _colType.FamilySSN = 6;
            _colType.PhoneWork = 7;
            _colType.PhoneHome = 8;
            _colType.PhoneFax = 9;
            _colType.PhoneMobile = 10;
            _colType.Address1 = 11;
            _colType.Address2 = 12;
            _colType.PostalCode = 13;
            _colType.City = 14;
            _colType.BirthDate = 15;
            _colType.DisplayedPersonalNo = 16;
            _colType.DisplayedEmployeeName = 17;
            _colType.Protected = 18;

            gridSearch.OpusCreateColumn("ActorID", "ActorID");
            gridSearch.OpusCreateColumn("EmployeeNo", GetString("ResText_EmployeeShort", "Prov"), DataGridViewContentAlignment.MiddleRight);
            gridSearch.OpusCreateColumn("CustomerNo", GetString("ResText_PatientNo", "Patient number"), DataGridViewContentAlignment.MiddleRight);
            gridSearch.OpusCreateColumn("LastName", GetString("ResText_LastName", "Lastname"));
            gridSearch.OpusCreateColumn("FirstName", GetString("ResText_FirstName", "Firstname"));
            gridSearch.OpusCreateColumn("SSN", GetString("ResText_SSN", "SSN"));
            gridSearch.OpusCreateColumn("FamilySSN", GetString("ResText_FamilySSN", "FamilySSN"));
            gridSearch.OpusCreateColumn("Work", GetString("ResText_Phone", "Phone") + " (" + GetString("ResText_WorkShort", "W") + ")");
            gridSearch.OpusCreateColumn("Home", GetString("ResText_Phone", "Phone") + " (" + GetString("ResText_HomeShort", "H") + ")");
            gridSearch.OpusCreateColumn("Fax", GetString("ResText_Fax", "Fax"));
            gridSearch.OpusCreateColumn("Mobile", GetString("ResText_Mobile", "Mobile"));
            gridSearch.OpusCreateColumn("Address1", GetString("ResText_Address", "Address") + " 1");
            gridSearch.OpusCreateColumn("Address2", GetString("ResText_Address", "Address") + " 2");
            gridSearch.OpusCreateColumn("PostalCode", GetString("ResText_PostalCode", "Postalcode"));
            gridSearch.OpusCreateColumn("City", GetString("ResText_City", "City"));
            gridSearch.OpusCreateColumn("BirthDate");
            gridSearch.OpusCreateColumn("DisplayedPersonalNo", "Personalno");
            gridSearch.OpusCreateColumn("EmployeeDisplayedName");
            gridSearch.OpusCreateColumn("Protected");

            gridSearch.Columns[(int)_colType.CustID].Visible = false;
            gridSearch.Columns[(int)_colType.EmployeeNo].Width = 30;
            gridSearch.Columns[(int)_colType.EmployeeNo].Visible = false;
            gridSearch.Columns[(int)_colType.CustNo].Width = 55;
            gridSearch.Columns[(int)_colType.CustNo].Visible = false;
            gridSearch.Columns[(int)_colType.LastName].Width = 120;
            gridSearch.Columns[(int)_colType.FirstName].Width = 120;
            gridSearch.Columns[(int)_colType.SSN].Width = 80;
            gridSearch.Columns[(int)_colType.FamilySSN].Width = 80;
            gridSearch.Columns[(int)_colType.PreLastName].Width = 120;
            gridSearch.Columns[(int)_colType.PhoneWork].Width = 80;
            gridSearch.Columns[(int)_colType.PhoneWork].Visible = false;
            gridSearch.Columns[(int)_colType.PhoneHome].Width = 80;
            gridSearch.Columns[(int)_colType.PhoneHome].Visible = false;
            gridSearch.Columns[(int)_colType.PhoneFax].Width = 80;
            gridSearch.Columns[(int)_colType.PhoneFax].Visible = false;
            gridSearch.Columns[(int)_colType.PhoneMobile].Width = 80;
            gridSearch.Columns[(int)_colType.PhoneMobile].Visible = false;
            gridSearch.Columns[(int)_colType.Address1].Width = 120;
            gridSearch.Columns[(int)_colType.Address2].Width = 120;
            gridSearch.Columns[(int)_colType.Address2].Visible = false;
            gridSearch.Columns[(int)_colType.PostalCode].Width = 75;
            gridSearch.Columns[(int)_colType.City].Width = 120;
            gridSearch.Columns[(int)_colType.City].AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill;
            gridSearch.Columns[(int)_colType.BirthDate].Visible = false;
            gridSearch.Columns[(int)_colType.DisplayedPersonalNo].Visible = false;
            gridSearch.Columns[(int)_colType.DisplayedEmployeeName].Visible = false;
            gridSearch.Columns[(int)_colType.Protected].Visible = false;

            if (dataTable.Rows.Count < 1)
            {
                UserMessage.ShowInformation(OPUS.UI.Main.Properties.Resources.frmSearch_msgNoPatientsFound_Text);
            }

            SetEnabled();
        }
        private void SetButtonTextPatient()
        {
            cmdChoose.Text = string.Format("{0} {1}", OPUS.UI.General.Properties.Resources.cmdChoose_Text, OPUS.UI.General.Properties.Resources.ResText_PatientSmall);
        }
        private void SetCursorPatient()
        {
            if (_ssnSearchMode)
            {
                opusSSN2.txtSSNText.Focus();
                opusSSN2.txtSSNText.Select(1, 0);
            }
            else if (_advancedView)
            {
                byte searchOrder = (byte)_objGlobal.Setting.GetSetting((int)DBServeModule.Patient, (byte)PersSetting.SearchOrder);

                switch (searchOrder)
                {
                    case 0:
                        mtxtSSN.Focus();
                        break;
                    case 1:
                        txtLastName.Focus();
                        break;
                    case 2:
                        mtxtSSN.Focus();
                        break;
                    default:
                        txtLastName.Focus();
                        break;
                }
            }
            else
            {
                byte searchOrder = (byte)_objGlobal.Setting.GetSetting((int)DBServeModule.Patient, (byte)PersSetting.SearchOrder);
                switch (searchOrder)
                {
                    case 0:
                        txtCustNo2.Focus();
                        break;
                    case 1:
                        txtLastName2.Focus();
                        break;
                    case 2:
                        opusSSN2.Focus();
                        break;
                    default:
                        txtLastName2.Focus();
                        break;
                }
            }
        }

        private void SetYearCentury()
        {
            switch ((YearCentury)(byte)OPUS.Global.OpusGlobal.Instance().Setting.GetSetting((int)DBServeModule.Patient, (byte)PersSetting.YearCentury))
            {
                case YearCentury.Cent19:
                    opusSSN2.AutoCentury = false;
                    opusSSN2.AutoFillCentury(19);
                    break;
                case YearCentury.Cent20:
                    opusSSN2.AutoCentury = false;
                    opusSSN2.AutoFillCentury(20);
                    break;
                case YearCentury.Cent21:
                    opusSSN2.AutoCentury = false;
                    break;
                case YearCentury.AutoCent:
                    opusSSN2.AutoCentury = true;
                    opusSSN2.AutoFillCentury();
                    break;
                default:
                    return;
            }
        }

        private void IniPerson()
        {
            //Simple Search

            panelSearch.Visible = true;
            grpSearchAdvanced.Visible = false;

            gridSearch.Top = panelSearch.Top + panelSearch.Height + 5;

            gridSearch.Height = cmdClose.Top - gridSearch.Top - 10;
            txtCustNo2.TabIndex = 0;
            txtLastName2.TabIndex = 1;
            txtFirstName2.TabIndex = 2;
            txtAddress2.TabIndex = 3;
            txtPostalCode2.TabIndex = 4;
            txtPhone2.TabIndex = 5;
            lblCompanyName.Visible = false;
            lblLastName2.Visible = true;
            lblFirstName2.Visible = true;
            lblSSN2.Visible = false;
            lblPreLastName2.Visible = false;
            txtCompanyName.Visible = false;
            txtLastName2.Visible = true;
            txtFirstName2.Visible = true;
            opusSSN2.Visible = false;
            txtPreLastName2.Visible = false;

            lblLastName2.Left = 76;
            lblLastName2.Width = (lblPhone2.Left - lblLastName2.Left - (_space + _space)) / 2;
            lblFirstName2.Left = lblLastName2.Left + lblLastName2.Width + _space;
            lblFirstName2.Width = lblLastName2.Width;

            txtLastName2.Left = 76;
            txtLastName2.Width = lblLastName2.Width;
            txtFirstName2.Left = txtLastName2.Left + txtLastName2.Width + _space;
            txtFirstName2.Width = lblLastName2.Width;

            lblCustNo2.Text = GetString("ResText_ShortNumber", "No");
        }

        private void IniPatient()
        {
            if (AdvancedView)
            {
                //Advanced Search
                panelSearch.Visible = false;
                grpSearchAdvanced.Top = 3;
                grpSearchAdvanced.Visible = true;
                gridSearch.Top = grpSearchAdvanced.Top + grpSearchAdvanced.Height + 5;

                gridSearch.Height = cmdClose.Top - gridSearch.Top - 10;

                txtCustNo.TabIndex = 0;
                txtLastName.TabIndex = 1;
                txtFirstName.TabIndex = 2;
                opusSSN.TabIndex = 3;
                txtPreLastName.TabIndex = 4;
                txtAddress.TabIndex = 5;
                txtPostalCode.TabIndex = 6;
                txtPhone.TabIndex = 7;
            }
            else
            {
                //Simple Search
                panelSearch.Visible = true;
                panelSearch.Top = 3;
                grpSearchAdvanced.Visible = false;

                gridSearch.Top = panelSearch.Top + panelSearch.Height + 5;

                gridSearch.Height = cmdClose.Top - gridSearch.Top - 10;

                txtCustNo2.TabIndex = 0;
                txtLastName2.TabIndex = 1;
                txtFirstName2.TabIndex = 2;
                opusSSN2.TabIndex = 3;
                txtPreLastName2.TabIndex = 4;
                txtPhone2.TabIndex = 5;
                txtAddress2.TabIndex = 6;
                txtPostalCode2.TabIndex = 7;

                lblCompanyName.Visible = false;
                lblLastName2.Visible = true;
                lblFirstName2.Visible = true;
                lblSSN2.Visible = true;
                lblPreLastName2.Visible = true;
                txtPreLastName2.Visible = true;
                txtCompanyName.Visible = false;
                txtLastName2.Visible = true;
                txtFirstName2.Visible = true;
                opusSSN2.Visible = true;

                lblLastName2.Width = 150;
                lblFirstName2.Width = 150;

                txtLastName2.Width = 150;
                txtFirstName2.Width = 150;


                lblLastName2.Left = 76;
                lblFirstName2.Left = 227;
                lblSSN2.Left = 378;
                lblPreLastName2.Left = 491;
                lblPhone2.Left = 633;
                lblAddress2.Left = 734;
                lblPostalCode2.Left = 885;

                txtLastName2.Left = 76;
                txtFirstName2.Left = 227;
                opusSSN2.Left = 378;
                txtPreLastName2.Left = 491;
                txtPhone2.Left = 633;
                txtAddress2.Left = 734;
                txtPostalCode2.Left = 885;

                lblCustNo2.Text = GetString("ResText_PatientNo", "Patient no");
            }
        }

        private void frmSearchNatReg_Activated(object sender, System.EventArgs e)
        {
            SetCursor();
        }

        private void gridSearch_CellToolTipTextNeeded(object sender, System.Windows.Forms.DataGridViewCellToolTipTextNeededEventArgs e)
        {
        }

        private void gridSearch_CellFormatting(object sender, System.Windows.Forms.DataGridViewCellFormattingEventArgs e)
        {
        }

        private void gridSearch_PreviewKeyDown(object sender, System.Windows.Forms.PreviewKeyDownEventArgs e)
        {
            e.IsInputKey = true;
        }

        private void gridSearch_KeyDown(object sender, System.Windows.Forms.KeyEventArgs e)
        {
            if (e.KeyCode == System.Windows.Forms.Keys.Enter)
            {
                e.Handled = true;
                cmdChoose.PerformClick();
            }
        }
        #endregion Private methods

        #region Designer generated code

        internal protected struct ColumnType
        {
            public short CustID;
            public short EmployeeNo;
            public short CustNo;
            public short LastName;
            public short FirstName;
            public short BirthDate;
            public short DisplayedPersonalNo;
            public short FamilySSN;
            public short SSN;
            public short PreLastName;
            public short PhoneWork;
            public short PhoneHome;
            public short PhoneFax;
            public short PhoneMobile;
            public short PostalCode;
            public short Address1;
            public short Address2;
            public short City;
            public short CompanyName;
            public short DisplayedEmployeeName;
            public short Protected;
        }

        #region Windows Form Designer generated code
        internal System.Windows.Forms.MaskedTextBox mtxtSSN;
        public OPUS.UI.General.OpusButton cmdClose;
        public OPUS.UI.General.OpusButton cmdChoose;
        public OPUS.UI.General.OpusButton cmdReset;
        public OPUS.UI.General.OpusLabel lblCustNo;
        public OPUS.UI.General.OpusTextBox txtCustNo;
        public OPUS.UI.General.OpusTextBox txtLastName;
        public OPUS.UI.General.OpusLabel lblLastName;
        public OPUS.UI.General.OpusTextBox txtFirstName;
        public OPUS.UI.General.OpusLabel lblFirstName;
        public OPUS.UI.General.OpusTextBox txtPostalCode;
        public OPUS.UI.General.OpusLabel lblPostalCode;
        public OPUS.UI.General.OpusTextBox txtPhone;
        public OPUS.UI.General.OpusLabel lblPhone;
        public OPUS.UI.General.OpusLabel lblSSN;
        public OPUS.UI.General.OpusTextBox txtAddress;
        public OPUS.UI.General.OpusLabel lblAddress;
        public OPUS.UI.General.OpusDataGridView gridSearch;
        public OPUS.UI.General.OpusButton cmdTool;
        public OPUS.UI.General.OpusGroupBox grpSearchAdvanced;
        public OPUS.UI.General.OpusTextBox txtCustNo2;
        public OPUS.UI.General.OpusLabel lblCustNo2;
        public OPUS.UI.General.OpusLabel lblFirstName2;
        public OPUS.UI.General.OpusTextBox txtFirstName2;
        public OPUS.UI.General.OpusLabel lblLastName2;
        public OPUS.UI.General.OpusTextBox txtLastName2;
        public OPUS.UI.General.OpusLabel lblSSN2;
        public OPUS.UI.General.OpusLabel lblPhone2;
        public OPUS.UI.General.OpusTextBox txtPhone2;
        public OPUS.UI.General.OpusLabel lblAddress2;
        public OPUS.UI.General.OpusTextBox txtAddress2;
        public OPUS.UI.General.OpusLabel lblPostalCode2;
        public OPUS.UI.General.OpusTextBox txtPostalCode2;
        public OPUS.UI.General.OpusPanel panelSearch;
        public OPUS.UI.General.OpusLabel lblPreLastName2;
        public OPUS.UI.General.OpusTextBox txtPreLastName2;
        public OPUS.UI.General.OpusLabel lblPreLastName;
        public OPUS.UI.General.OpusTextBox txtPreLastName;
        public OpusSSN opusSSN2;
        public OpusSSN opusSSN;
        public OPUS.UI.General.OpusLabel lblCompanyName;
        public OPUS.UI.General.OpusTextBox txtCompanyName;
        public OPUS.UI.General.OpusButton cmdDuplContinue;
        public OPUS.UI.General.OpusButton cmdDuplChoose;
        public OPUS.UI.General.OpusButton cmdDuplCancel;
        public OPUS.UI.General.OpusLabel lblFamilySSN;
        internal System.Windows.Forms.MaskedTextBox mtxtFamilySSN;

        //Required by the Windows Form Designer
        private System.ComponentModel.IContainer components;

        //NOTE: The following procedure is required by the Windows Form Designer
        //It can be modified using the Windows Form Designer.  
        //Do not modify it using the code editor.
        [System.Diagnostics.DebuggerStepThrough()]
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmSearchNatReg));

            this.mtxtSSN = new System.Windows.Forms.MaskedTextBox();
            this.cmdChoose = new OPUS.UI.General.OpusButton();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.cmdReset = new OPUS.UI.General.OpusButton();
            this.grpSearchAdvanced = new OPUS.UI.General.OpusGroupBox();
            this.lblFamilySSN = new OPUS.UI.General.OpusLabel();
            this.mtxtFamilySSN = new System.Windows.Forms.MaskedTextBox();
            this.opusSSN = new OpusSSN();
            this.txtPreLastName = new OPUS.UI.General.OpusTextBox();
            this.lblPreLastName = new OPUS.UI.General.OpusLabel();
            this.txtAddress = new OPUS.UI.General.OpusTextBox();
            this.lblAddress = new OPUS.UI.General.OpusLabel();
            this.txtPostalCode = new OPUS.UI.General.OpusTextBox();
            this.lblPostalCode = new OPUS.UI.General.OpusLabel();
            this.txtPhone = new OPUS.UI.General.OpusTextBox();
            this.lblPhone = new OPUS.UI.General.OpusLabel();
            this.lblSSN = new OPUS.UI.General.OpusLabel();
            this.txtFirstName = new OPUS.UI.General.OpusTextBox();
            this.lblFirstName = new OPUS.UI.General.OpusLabel();
            this.txtLastName = new OPUS.UI.General.OpusTextBox();
            this.lblLastName = new OPUS.UI.General.OpusLabel();
            this.txtCustNo = new OPUS.UI.General.OpusTextBox();
            this.lblCustNo = new OPUS.UI.General.OpusLabel();
            this.gridSearch = new OPUS.UI.General.OpusDataGridView();
            this.cmdTool = new OPUS.UI.General.OpusButton();
            this.panelSearch = new OPUS.UI.General.OpusPanel();
            this.lblPreLastName2 = new OPUS.UI.General.OpusLabel();
            this.txtPreLastName2 = new OPUS.UI.General.OpusTextBox();
            this.lblPostalCode2 = new OPUS.UI.General.OpusLabel();
            this.txtPostalCode2 = new OPUS.UI.General.OpusTextBox();
            this.lblAddress2 = new OPUS.UI.General.OpusLabel();
            this.txtAddress2 = new OPUS.UI.General.OpusTextBox();
            this.lblPhone2 = new OPUS.UI.General.OpusLabel();
            this.txtPhone2 = new OPUS.UI.General.OpusTextBox();
            this.lblSSN2 = new OPUS.UI.General.OpusLabel();
            this.lblLastName2 = new OPUS.UI.General.OpusLabel();
            this.txtLastName2 = new OPUS.UI.General.OpusTextBox();
            this.lblFirstName2 = new OPUS.UI.General.OpusLabel();
            this.txtFirstName2 = new OPUS.UI.General.OpusTextBox();
            this.lblCustNo2 = new OPUS.UI.General.OpusLabel();
            this.txtCustNo2 = new OPUS.UI.General.OpusTextBox();
            this.opusSSN2 = new OpusSSN();
            this.txtCompanyName = new OPUS.UI.General.OpusTextBox();
            this.lblCompanyName = new OPUS.UI.General.OpusLabel();
            this.cmdDuplContinue = new OPUS.UI.General.OpusButton();
            this.cmdDuplChoose = new OPUS.UI.General.OpusButton();
            this.cmdDuplCancel = new OPUS.UI.General.OpusButton();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpSearchAdvanced.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridSearch)).BeginInit();
            this.panelSearch.SuspendLayout();
            this.SuspendLayout();
            // 
            // mtxtSSN
            // 
            this.mtxtSSN.Culture = System.Globalization.CultureInfo.CurrentCulture;
            this.mtxtSSN.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.mtxtSSN.Location = new System.Drawing.Point(120, 19);
            this.mtxtSSN.Mask = "000000-0000";
            this.mtxtSSN.Name = "mtxtSSN";
            this.mtxtSSN.Size = new System.Drawing.Size(69, 20);
            this.mtxtSSN.TabIndex = 218;
            this.mtxtSSN.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals;
            this.mtxtSSN.TextChanged += new System.EventHandler(this.mtxtSSN_TextChanged);
            // 
            // cmdChoose
            // 
            this.cmdChoose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdChoose.BackColor = System.Drawing.Color.Transparent;
            this.cmdChoose.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdChoose, OPUS.Main.Entity.None);
            this.cmdChoose.HasAccess = true;
            this.cmdChoose.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdChoose.Location = new System.Drawing.Point(592, 573);
            this.cmdChoose.Name = "cmdChoose";
            this.permissionProvider.SetPermission(this.cmdChoose, OPUS.Main.Permission.None);
            this.cmdChoose.Size = new System.Drawing.Size(105, 24);
            this.cmdChoose.TabIndex = 121;
            this.cmdChoose.Text = "Select";
            this.cmdChoose.UseVisualStyleBackColor = false;
            this.cmdChoose.Click += new System.EventHandler(this.cmdChoose_Click);
            // 
            // cmdClose
            // 
            this.cmdClose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdClose.BackColor = System.Drawing.Color.Transparent;
            this.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.cmdClose.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdClose, OPUS.Main.Entity.None);
            this.cmdClose.HasAccess = true;
            this.cmdClose.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdClose.Location = new System.Drawing.Point(706, 573);
            this.cmdClose.Name = "cmdClose";
            this.permissionProvider.SetPermission(this.cmdClose, OPUS.Main.Permission.None);
            this.cmdClose.Size = new System.Drawing.Size(76, 24);
            this.cmdClose.TabIndex = 120;
            this.cmdClose.Text = "Close";
            this.cmdClose.UseVisualStyleBackColor = false;
            this.cmdClose.Click += new System.EventHandler(this.cmdClose_Click);
            // 
            // cmdReset
            // 
            this.cmdReset.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdReset.BackColor = System.Drawing.Color.Transparent;
            this.cmdReset.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdReset, OPUS.Main.Entity.None);
            this.cmdReset.HasAccess = true;
            this.cmdReset.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdReset.Location = new System.Drawing.Point(504, 573);
            this.cmdReset.Name = "cmdReset";
            this.permissionProvider.SetPermission(this.cmdReset, OPUS.Main.Permission.None);
            this.cmdReset.Size = new System.Drawing.Size(76, 24);
            this.cmdReset.TabIndex = 139;
            this.cmdReset.Text = "Reset";
            this.cmdReset.UseVisualStyleBackColor = false;
            this.cmdReset.Click += new System.EventHandler(this.cmdReset_Click);
            // 
            // grpSearchAdvanced
            // 
            this.grpSearchAdvanced.Controls.Add(this.lblFamilySSN);
            this.grpSearchAdvanced.Controls.Add(this.mtxtFamilySSN);
            this.grpSearchAdvanced.Controls.Add(this.mtxtSSN);
            this.grpSearchAdvanced.Controls.Add(this.opusSSN);
            this.grpSearchAdvanced.Controls.Add(this.txtPreLastName);
            this.grpSearchAdvanced.Controls.Add(this.lblPreLastName);
            this.grpSearchAdvanced.Controls.Add(this.txtAddress);
            this.grpSearchAdvanced.Controls.Add(this.lblAddress);
            this.grpSearchAdvanced.Controls.Add(this.txtPostalCode);
            this.grpSearchAdvanced.Controls.Add(this.lblPostalCode);
            this.grpSearchAdvanced.Controls.Add(this.txtPhone);
            this.grpSearchAdvanced.Controls.Add(this.lblPhone);
            this.grpSearchAdvanced.Controls.Add(this.lblSSN);
            this.grpSearchAdvanced.Controls.Add(this.txtFirstName);
            this.grpSearchAdvanced.Controls.Add(this.lblFirstName);
            this.grpSearchAdvanced.Controls.Add(this.txtLastName);
            this.grpSearchAdvanced.Controls.Add(this.lblLastName);
            this.grpSearchAdvanced.Controls.Add(this.txtCustNo);
            this.grpSearchAdvanced.Controls.Add(this.lblCustNo);
            this.grpSearchAdvanced.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.grpSearchAdvanced.Location = new System.Drawing.Point(8, 40);
            this.grpSearchAdvanced.Name = "grpSearchAdvanced";
            this.grpSearchAdvanced.Size = new System.Drawing.Size(976, 112);
            this.grpSearchAdvanced.TabIndex = 143;
            this.grpSearchAdvanced.TabStop = false;
            this.grpSearchAdvanced.Text = "Search criteria";
            this.grpSearchAdvanced.Visible = false;
            // 
            // lblFamilySSN
            // 
            this.lblFamilySSN.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblFamilySSN.Location = new System.Drawing.Point(10, 91);
            this.lblFamilySSN.Name = "lblFamilySSN";
            this.lblFamilySSN.Size = new System.Drawing.Size(104, 16);
            this.lblFamilySSN.TabIndex = 220;
            this.lblFamilySSN.Text = "Fsk nr.";
            // 
            // mtxtFamilySSN
            // 
            this.mtxtFamilySSN.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.mtxtFamilySSN.Location = new System.Drawing.Point(120, 88);
            this.mtxtFamilySSN.Mask = "000000-0000";
            this.mtxtFamilySSN.Name = "mtxtFamilySSN";
            this.mtxtFamilySSN.Size = new System.Drawing.Size(69, 20);
            this.mtxtFamilySSN.TabIndex = 219;
            this.mtxtFamilySSN.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals;
            this.mtxtFamilySSN.TextChanged += new System.EventHandler(this.mtxtFamilySSN_TextChanged);
            // 
            // opusSSN
            // 
            this.opusSSN.DataMember = null;
            this.opusSSN.DataSource = null;
            this.opusSSN.FontBold = false;
            this.opusSSN.FormatCulture = SSNFormatCulture.NoFormat;
            this.opusSSN.Location = new System.Drawing.Point(120, 88);
            this.opusSSN.Name = "opusSSN";
            this.opusSSN.Size = new System.Drawing.Size(114, 20);
            this.opusSSN.SSNControl = SSNControlType.SSN;
            this.opusSSN.TabIndex = 15;
            // 
            // txtPreLastName
            // 
            this.errorProvider.SetAllowEmpty(this.txtPreLastName, true);
            this.errorProvider.SetFieldType(this.txtPreLastName, OPUS.UI.General.FieldType.FirstOrLastName);
            this.txtPreLastName.Location = new System.Drawing.Point(448, 18);
            this.errorProvider.SetMaxSize(this.txtPreLastName, 0);
            this.errorProvider.SetMinSize(this.txtPreLastName, 0);
            this.txtPreLastName.Name = "txtPreLastName";
            this.txtPreLastName.Size = new System.Drawing.Size(200, 20);
            this.txtPreLastName.TabIndex = 13;
            this.txtPreLastName.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblPreLastName
            // 
            this.lblPreLastName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblPreLastName.Location = new System.Drawing.Point(336, 21);
            this.lblPreLastName.Name = "lblPreLastName";
            this.lblPreLastName.Size = new System.Drawing.Size(104, 16);
            this.lblPreLastName.TabIndex = 14;
            this.lblPreLastName.Text = "Previous lastname";
            // 
            // txtAddress
            // 
            this.errorProvider.SetAllowEmpty(this.txtAddress, true);
            this.errorProvider.SetFieldType(this.txtAddress, OPUS.UI.General.FieldType.FirstOrLastName);
            this.txtAddress.Location = new System.Drawing.Point(448, 41);
            this.errorProvider.SetMaxSize(this.txtAddress, 0);
            this.errorProvider.SetMinSize(this.txtAddress, 0);
            this.txtAddress.Name = "txtAddress";
            this.txtAddress.Size = new System.Drawing.Size(200, 20);
            this.txtAddress.TabIndex = 4;
            this.txtAddress.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblAddress
            // 
            this.lblAddress.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblAddress.Location = new System.Drawing.Point(336, 44);
            this.lblAddress.Name = "lblAddress";
            this.lblAddress.Size = new System.Drawing.Size(104, 16);
            this.lblAddress.TabIndex = 12;
            this.lblAddress.Text = "Address";
            // 
            // txtPostalCode
            // 
            this.errorProvider.SetAllowEmpty(this.txtPostalCode, true);
            this.errorProvider.SetFieldType(this.txtPostalCode, OPUS.UI.General.FieldType.FirstOrLastName);
            this.txtPostalCode.Location = new System.Drawing.Point(448, 64);
            this.errorProvider.SetMaxSize(this.txtPostalCode, 0);
            this.errorProvider.SetMinSize(this.txtPostalCode, 0);
            this.txtPostalCode.Name = "txtPostalCode";
            this.txtPostalCode.Size = new System.Drawing.Size(200, 20);
            this.txtPostalCode.TabIndex = 5;
            this.txtPostalCode.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblPostalCode
            // 
            this.lblPostalCode.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblPostalCode.Location = new System.Drawing.Point(336, 67);
            this.lblPostalCode.Name = "lblPostalCode";
            this.lblPostalCode.Size = new System.Drawing.Size(104, 16);
            this.lblPostalCode.TabIndex = 10;
            this.lblPostalCode.Text = "Postalcode";
            // 
            // txtPhone
            // 
            this.errorProvider.SetAllowEmpty(this.txtPhone, true);
            this.errorProvider.SetFieldType(this.txtPhone, OPUS.UI.General.FieldType.FirstOrLastName);
            this.txtPhone.Location = new System.Drawing.Point(448, 87);
            this.errorProvider.SetMaxSize(this.txtPhone, 0);
            this.errorProvider.SetMinSize(this.txtPhone, 0);
            this.txtPhone.Name = "txtPhone";
            this.txtPhone.Size = new System.Drawing.Size(200, 20);
            this.txtPhone.TabIndex = 6;
            this.txtPhone.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblPhone
            // 
            this.lblPhone.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblPhone.Location = new System.Drawing.Point(336, 90);
            this.lblPhone.Name = "lblPhone";
            this.lblPhone.Size = new System.Drawing.Size(104, 16);
            this.lblPhone.TabIndex = 8;
            this.lblPhone.Text = "Phone";
            // 
            // lblSSN
            // 
            this.lblSSN.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblSSN.Location = new System.Drawing.Point(10, 21);
            this.lblSSN.Name = "lblSSN";
            this.lblSSN.Size = new System.Drawing.Size(104, 16);
            this.lblSSN.TabIndex = 6;
            this.lblSSN.Text = "SSN";
            // 
            // txtFirstName
            // 
            this.errorProvider.SetAllowEmpty(this.txtFirstName, true);
            this.errorProvider.SetFieldType(this.txtFirstName, OPUS.UI.General.FieldType.FirstOrLastName);
            this.txtFirstName.Location = new System.Drawing.Point(120, 64);
            this.errorProvider.SetMaxSize(this.txtFirstName, 0);
            this.errorProvider.SetMinSize(this.txtFirstName, 0);
            this.txtFirstName.Name = "txtFirstName";
            this.txtFirstName.Size = new System.Drawing.Size(200, 20);
            this.txtFirstName.TabIndex = 2;
            this.txtFirstName.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblFirstName
            // 
            this.lblFirstName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblFirstName.Location = new System.Drawing.Point(8, 67);
            this.lblFirstName.Name = "lblFirstName";
            this.lblFirstName.Size = new System.Drawing.Size(104, 16);
            this.lblFirstName.TabIndex = 4;
            this.lblFirstName.Text = "Firstname";
            // 
            // txtLastName
            // 
            this.errorProvider.SetAllowEmpty(this.txtLastName, true);
            this.errorProvider.SetFieldType(this.txtLastName, OPUS.UI.General.FieldType.FirstOrLastName);
            this.txtLastName.Location = new System.Drawing.Point(120, 41);
            this.errorProvider.SetMaxSize(this.txtLastName, 0);
            this.errorProvider.SetMinSize(this.txtLastName, 0);
            this.txtLastName.Name = "txtLastName";
            this.txtLastName.Size = new System.Drawing.Size(200, 20);
            this.txtLastName.TabIndex = 1;
            this.txtLastName.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblLastName
            // 
            this.lblLastName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblLastName.Location = new System.Drawing.Point(8, 43);
            this.lblLastName.Name = "lblLastName";
            this.lblLastName.Size = new System.Drawing.Size(104, 16);
            this.lblLastName.TabIndex = 2;
            this.lblLastName.Text = "Lastname";
            // 
            // txtCustNo
            // 
            this.errorProvider.SetAllowEmpty(this.txtCustNo, true);
            this.errorProvider.SetFieldType(this.txtCustNo, OPUS.UI.General.FieldType.FirstOrLastName);
            this.txtCustNo.Location = new System.Drawing.Point(120, 18);
            this.errorProvider.SetMaxSize(this.txtCustNo, 0);
            this.errorProvider.SetMinSize(this.txtCustNo, 0);
            this.txtCustNo.Name = "txtCustNo";
            this.txtCustNo.Size = new System.Drawing.Size(200, 20);
            this.txtCustNo.TabIndex = 0;
            this.txtCustNo.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblCustNo
            // 
            this.lblCustNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblCustNo.Location = new System.Drawing.Point(8, 18);
            this.lblCustNo.Name = "lblCustNo";
            this.lblCustNo.Size = new System.Drawing.Size(104, 16);
            this.lblCustNo.TabIndex = 0;
            this.lblCustNo.Text = "Patient number";
            // 
            // gridSearch
            // 
            this.gridSearch.AllowUserToAddRows = false;
            this.gridSearch.AllowUserToDeleteRows = false;
            this.gridSearch.AllowUserToResizeColumns = false;
            this.gridSearch.AllowUserToResizeRows = false;
            this.gridSearch.Anchor = ((System.Windows.Forms.AnchorStyles)((((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom) 
            | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.gridSearch.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None;
            this.gridSearch.ColumnHeadersHeight = 20;
            this.gridSearch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            this.gridSearch.ColumnHeadersVisible = false;
            this.gridSearch.EnableHeadersVisualStyles = false;
            this.gridSearch.Location = new System.Drawing.Point(8, 80);
            this.gridSearch.MultiSelect = false;
            this.gridSearch.Name = "gridSearch";
            this.gridSearch.ReadOnly = true;
            this.gridSearch.RowHeadersVisible = false;
            this.gridSearch.RowTemplate.Height = 16;
            this.gridSearch.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridSearch.Size = new System.Drawing.Size(776, 489);
            this.gridSearch.TabIndex = 145;
            this.gridSearch.TabStop = false;
            this.gridSearch.KeyDown += new System.Windows.Forms.KeyEventHandler(this.gridSearch_KeyDown);
            this.gridSearch.PreviewKeyDown += new System.Windows.Forms.PreviewKeyDownEventHandler(this.gridSearch_PreviewKeyDown);
            this.gridSearch.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.gridSearch_CellFormatting);
            this.gridSearch.CellToolTipTextNeeded += new System.Windows.Forms.DataGridViewCellToolTipTextNeededEventHandler(this.gridSearch_CellToolTipTextNeeded);
            this.gridSearch.DoubleClick += new System.EventHandler(this.gridSearch_DoubleClick);
            this.gridSearch.Click += new System.EventHandler(this.gridSearch_Click);
            // 
            // cmdTool
            // 
            this.cmdTool.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdTool.BackColor = System.Drawing.Color.Transparent;
            this.cmdTool.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdTool, OPUS.Main.Entity.None);
            this.cmdTool.HasAccess = true;
            this.cmdTool.Image = (System.Drawing.Image)resources.GetObject("cmdTool.Image");
            this.cmdTool.Location = new System.Drawing.Point(8, 573);
            this.cmdTool.Name = "cmdTool";
            this.permissionProvider.SetPermission(this.cmdTool, OPUS.Main.Permission.None);
            this.cmdTool.Size = new System.Drawing.Size(30, 30);
            this.cmdTool.TabIndex = 146;
            this.cmdTool.UseVisualStyleBackColor = false;
            this.cmdTool.Visible = false;
            this.cmdTool.Click += new System.EventHandler(this.cmdTool_Click);
            // 
            // panelSearch
            // 
            this.panelSearch.BackColor = System.Drawing.Color.Transparent;
            this.panelSearch.Controls.Add(this.lblPreLastName2);
            this.panelSearch.Controls.Add(this.txtPreLastName2);
            this.panelSearch.Controls.Add(this.lblPostalCode2);
            this.panelSearch.Controls.Add(this.txtPostalCode2);
            this.panelSearch.Controls.Add(this.lblAddress2);
            this.panelSearch.Controls.Add(this.txtAddress2);
            this.panelSearch.Controls.Add(this.lblPhone2);
            this.panelSearch.Controls.Add(this.txtPhone2);
            this.panelSearch.Controls.Add(this.lblSSN2);
            this.panelSearch.Controls.Add(this.lblLastName2);
            this.panelSearch.Controls.Add(this.txtLastName2);
            this.panelSearch.Controls.Add(this.lblFirstName2);
            this.panelSearch.Controls.Add(this.txtFirstName2);
            this.panelSearch.Controls.Add(this.lblCustNo2);
            this.panelSearch.Controls.Add(this.txtCustNo2);
            this.panelSearch.Controls.Add(this.opusSSN2);
            this.panelSearch.Controls.Add(this.txtCompanyName);
            this.panelSearch.Controls.Add(this.lblCompanyName);
            this.panelSearch.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.panelSearch.Location = new System.Drawing.Point(8, 35);
            this.panelSearch.Name = "panelSearch";
            this.panelSearch.Size = new System.Drawing.Size(976, 45);
            this.panelSearch.TabIndex = 148;
            // 
            // lblPreLastName2
            // 
            this.lblPreLastName2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblPreLastName2.Location = new System.Drawing.Point(491, 8);
            this.lblPreLastName2.Name = "lblPreLastName2";
            this.lblPreLastName2.Size = new System.Drawing.Size(141, 16);
            this.lblPreLastName2.TabIndex = 0;
            this.lblPreLastName2.Text = "Previous lastname";
            // 
            // txtPreLastName2
            // 
            this.errorProvider.SetAllowEmpty(this.txtPreLastName2, true);
            this.txtPreLastName2.Anchor = ((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left));
            this.errorProvider.SetFieldType(this.txtPreLastName2, OPUS.UI.General.FieldType.FirstOrLastName);
            this.txtPreLastName2.Location = new System.Drawing.Point(491, 24);
            this.errorProvider.SetMaxSize(this.txtPreLastName2, 0);
            this.errorProvider.SetMinSize(this.txtPreLastName2, 0);
            this.txtPreLastName2.Name = "txtPreLastName2";
            this.txtPreLastName2.Size = new System.Drawing.Size(141, 20);
            this.txtPreLastName2.TabIndex = 5;
            this.txtPreLastName2.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblPostalCode2
            // 
            this.lblPostalCode2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblPostalCode2.Location = new System.Drawing.Point(885, 8);
            this.lblPostalCode2.Name = "lblPostalCode2";
            this.lblPostalCode2.Size = new System.Drawing.Size(88, 16);
            this.lblPostalCode2.TabIndex = 14;
            this.lblPostalCode2.Text = "Postalcode";
            // 
            // txtPostalCode2
            // 
            this.errorProvider.SetAllowEmpty(this.txtPostalCode2, true);
            this.txtPostalCode2.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.errorProvider.SetFieldType(this.txtPostalCode2, OPUS.UI.General.FieldType.FirstOrLastName);
            this.txtPostalCode2.Location = new System.Drawing.Point(885, 24);
            this.errorProvider.SetMaxSize(this.txtPostalCode2, 0);
            this.errorProvider.SetMinSize(this.txtPostalCode2, 0);
            this.txtPostalCode2.Name = "txtPostalCode2";
            this.txtPostalCode2.Size = new System.Drawing.Size(88, 20);
            this.txtPostalCode2.TabIndex = 13;
            this.txtPostalCode2.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblAddress2
            // 
            this.lblAddress2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblAddress2.Location = new System.Drawing.Point(734, 8);
            this.lblAddress2.Name = "lblAddress2";
            this.lblAddress2.Size = new System.Drawing.Size(150, 16);
            this.lblAddress2.TabIndex = 12;
            this.lblAddress2.Text = "Address";
            // 
            // txtAddress2
            // 
            this.errorProvider.SetAllowEmpty(this.txtAddress2, true);
            this.txtAddress2.Anchor = ((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left));
            this.errorProvider.SetFieldType(this.txtAddress2, OPUS.UI.General.FieldType.FirstOrLastName);
            this.txtAddress2.Location = new System.Drawing.Point(734, 24);
            this.errorProvider.SetMaxSize(this.txtAddress2, 0);
            this.errorProvider.SetMinSize(this.txtAddress2, 0);
            this.txtAddress2.Name = "txtAddress2";
            this.txtAddress2.Size = new System.Drawing.Size(150, 20);
            this.txtAddress2.TabIndex = 11;
            this.txtAddress2.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblPhone2
            // 
            this.lblPhone2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblPhone2.Location = new System.Drawing.Point(633, 8);
            this.lblPhone2.Name = "lblPhone2";
            this.lblPhone2.Size = new System.Drawing.Size(100, 16);
            this.lblPhone2.TabIndex = 10;
            this.lblPhone2.Text = "Phone";
            // 
            // txtPhone2
            // 
            this.errorProvider.SetAllowEmpty(this.txtPhone2, true);
            this.txtPhone2.Anchor = ((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left));
            this.errorProvider.SetFieldType(this.txtPhone2, OPUS.UI.General.FieldType.FirstOrLastName);
            this.txtPhone2.Location = new System.Drawing.Point(633, 24);
            this.errorProvider.SetMaxSize(this.txtPhone2, 0);
            this.errorProvider.SetMinSize(this.txtPhone2, 0);
            this.txtPhone2.Name = "txtPhone2";
            this.txtPhone2.Size = new System.Drawing.Size(100, 20);
            this.txtPhone2.TabIndex = 6;
            this.txtPhone2.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblSSN2
            // 
            this.lblSSN2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblSSN2.Location = new System.Drawing.Point(378, 8);
            this.lblSSN2.Name = "lblSSN2";
            this.lblSSN2.Size = new System.Drawing.Size(112, 16);
            this.lblSSN2.TabIndex = 7;
            this.lblSSN2.Text = "SSN";
            // 
            // lblLastName2
            // 
            this.lblLastName2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblLastName2.Location = new System.Drawing.Point(76, 8);
            this.lblLastName2.Name = "lblLastName2";
            this.lblLastName2.Size = new System.Drawing.Size(150, 16);
            this.lblLastName2.TabIndex = 5;
            this.lblLastName2.Text = "Lastname";
            // 
            // txtLastName2
            // 
            this.errorProvider.SetAllowEmpty(this.txtLastName2, true);
            this.txtLastName2.Anchor = ((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left));
            this.errorProvider.SetFieldType(this.txtLastName2, OPUS.UI.General.FieldType.FirstOrLastName);
            this.txtLastName2.Location = new System.Drawing.Point(76, 24);
            this.errorProvider.SetMaxSize(this.txtLastName2, 0);
            this.errorProvider.SetMinSize(this.txtLastName2, 0);
            this.txtLastName2.Name = "txtLastName2";
            this.txtLastName2.Size = new System.Drawing.Size(150, 20);
            this.txtLastName2.TabIndex = 3;
            this.txtLastName2.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblFirstName2
            // 
            this.lblFirstName2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblFirstName2.Location = new System.Drawing.Point(227, 8);
            this.lblFirstName2.Name = "lblFirstName2";
            this.lblFirstName2.Size = new System.Drawing.Size(150, 16);
            this.lblFirstName2.TabIndex = 3;
            this.lblFirstName2.Text = "Firstname";
            // 
            // txtFirstName2
            // 
            this.errorProvider.SetAllowEmpty(this.txtFirstName2, true);
            this.txtFirstName2.Anchor = ((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left));
            this.errorProvider.SetFieldType(this.txtFirstName2, OPUS.UI.General.FieldType.FirstOrLastName);
            this.txtFirstName2.Location = new System.Drawing.Point(227, 24);
            this.errorProvider.SetMaxSize(this.txtFirstName2, 0);
            this.errorProvider.SetMinSize(this.txtFirstName2, 0);
            this.txtFirstName2.Name = "txtFirstName2";
            this.txtFirstName2.Size = new System.Drawing.Size(150, 20);
            this.txtFirstName2.TabIndex = 4;
            this.txtFirstName2.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblCustNo2
            // 
            this.lblCustNo2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblCustNo2.Location = new System.Drawing.Point(0, 8);
            this.lblCustNo2.Name = "lblCustNo2";
            this.lblCustNo2.Size = new System.Drawing.Size(75, 16);
            this.lblCustNo2.TabIndex = 1;
            this.lblCustNo2.Text = "Patient no";
            // 
            // txtCustNo2
            // 
            this.errorProvider.SetAllowEmpty(this.txtCustNo2, true);
            this.txtCustNo2.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.errorProvider.SetFieldType(this.txtCustNo2, OPUS.UI.General.FieldType.FirstOrLastName);
            this.txtCustNo2.Location = new System.Drawing.Point(0, 24);
            this.errorProvider.SetMaxSize(this.txtCustNo2, 0);
            this.errorProvider.SetMinSize(this.txtCustNo2, 0);
            this.txtCustNo2.Name = "txtCustNo2";
            this.txtCustNo2.Size = new System.Drawing.Size(75, 20);
            this.txtCustNo2.TabIndex = 2;
            this.txtCustNo2.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // opusSSN2
            // 
            this.opusSSN2.DataMember = null;
            this.opusSSN2.DataSource = null;
            this.opusSSN2.FontBold = false;
            this.opusSSN2.FormatCulture = SSNFormatCulture.GetFromBuild;
            this.opusSSN2.Location = new System.Drawing.Point(378, 24);
            this.opusSSN2.Name = "opusSSN2";
            this.opusSSN2.Size = new System.Drawing.Size(108, 20);
            this.opusSSN2.SSNControl = SSNControlType.SSN;
            this.opusSSN2.TabIndex = 1;
            // 
            // txtCompanyName
            // 
            this.errorProvider.SetAllowEmpty(this.txtCompanyName, true);
            this.txtCompanyName.Anchor = ((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left));
            this.errorProvider.SetFieldType(this.txtCompanyName, OPUS.UI.General.FieldType.FirstOrLastName);
            this.txtCompanyName.Location = new System.Drawing.Point(76, 24);
            this.errorProvider.SetMaxSize(this.txtCompanyName, 0);
            this.errorProvider.SetMinSize(this.txtCompanyName, 0);
            this.txtCompanyName.Name = "txtCompanyName";
            this.txtCompanyName.Size = new System.Drawing.Size(150, 20);
            this.txtCompanyName.TabIndex = 15;
            this.txtCompanyName.Visible = false;
            this.txtCompanyName.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblCompanyName
            // 
            this.lblCompanyName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblCompanyName.Location = new System.Drawing.Point(76, 8);
            this.lblCompanyName.Name = "lblCompanyName";
            this.lblCompanyName.Size = new System.Drawing.Size(150, 16);
            this.lblCompanyName.TabIndex = 16;
            this.lblCompanyName.Text = "Companyname";
            this.lblCompanyName.Visible = false;
            // 
            // cmdDuplContinue
            // 
            this.cmdDuplContinue.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdDuplContinue.BackColor = System.Drawing.Color.Transparent;
            this.cmdDuplContinue.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdDuplContinue, OPUS.Main.Entity.None);
            this.cmdDuplContinue.HasAccess = true;
            this.cmdDuplContinue.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdDuplContinue.Location = new System.Drawing.Point(504, 572);
            this.cmdDuplContinue.Name = "cmdDuplContinue";
            this.permissionProvider.SetPermission(this.cmdDuplContinue, OPUS.Main.Permission.None);
            this.cmdDuplContinue.Size = new System.Drawing.Size(76, 24);
            this.cmdDuplContinue.TabIndex = 152;
            this.cmdDuplContinue.Text = "Continue";
            this.cmdDuplContinue.UseVisualStyleBackColor = false;
            this.cmdDuplContinue.Visible = false;
            this.cmdDuplContinue.Click += new System.EventHandler(this.cmdDuplContinue_Click);
            // 
            // cmdDuplChoose
            // 
            this.cmdDuplChoose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdDuplChoose.BackColor = System.Drawing.Color.Transparent;
            this.cmdDuplChoose.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdDuplChoose, OPUS.Main.Entity.None);
            this.cmdDuplChoose.HasAccess = true;
            this.cmdDuplChoose.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdDuplChoose.Location = new System.Drawing.Point(592, 572);
            this.cmdDuplChoose.Name = "cmdDuplChoose";
            this.permissionProvider.SetPermission(this.cmdDuplChoose, OPUS.Main.Permission.None);
            this.cmdDuplChoose.Size = new System.Drawing.Size(105, 24);
            this.cmdDuplChoose.TabIndex = 151;
            this.cmdDuplChoose.Text = "Choose";
            this.cmdDuplChoose.UseVisualStyleBackColor = false;
            this.cmdDuplChoose.Visible = false;
            this.cmdDuplChoose.Click += new System.EventHandler(this.cmdDuplChoose_Click);
            // 
            // cmdDuplCancel
            // 
            this.cmdDuplCancel.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdDuplCancel.BackColor = System.Drawing.Color.Transparent;
            this.cmdDuplCancel.DockingControl = null;
            this.permissionProvider.SetEntity(this.cmdDuplCancel, OPUS.Main.Entity.None);
            this.cmdDuplCancel.HasAccess = true;
            this.cmdDuplCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdDuplCancel.Location = new System.Drawing.Point(706, 572);
            this.cmdDuplCancel.Name = "cmdDuplCancel";
            this.permissionProvider.SetPermission(this.cmdDuplCancel, OPUS.Main.Permission.None);
            this.cmdDuplCancel.Size = new System.Drawing.Size(76, 24);
            this.cmdDuplCancel.TabIndex = 150;
            this.cmdDuplCancel.Text = "Cancel";
            this.cmdDuplCancel.UseVisualStyleBackColor = false;
            this.cmdDuplCancel.Visible = false;
            this.cmdDuplCancel.Click += new System.EventHandler(this.cmdDuplCancel_Click);
            // 
            // frmSearchNatReg
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(792, 606);
            this.Controls.Add(this.cmdTool);
            this.Controls.Add(this.cmdReset);
            this.Controls.Add(this.cmdChoose);
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.grpSearchAdvanced);
            this.Controls.Add(this.cmdDuplContinue);
            this.Controls.Add(this.cmdDuplChoose);
            this.Controls.Add(this.cmdDuplCancel);
            this.Controls.Add(this.gridSearch);
            this.Controls.Add(this.panelSearch);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "frmSearchNatReg";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Search National Registry";
            this.Activated += new System.EventHandler(this.frmSearchNatReg_Activated);
            this.Load += new System.EventHandler(this.frmSearchNatReg_Load);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpSearchAdvanced.ResumeLayout(false);
            this.grpSearchAdvanced.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridSearch)).EndInit();
            this.panelSearch.ResumeLayout(false);
            this.panelSearch.PerformLayout();
            this.ResumeLayout(false);

        }
        #endregion
        #endregion
    }
}
