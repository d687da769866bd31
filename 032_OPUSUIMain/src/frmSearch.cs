/*
 * Collects search criteria for patients and other actor types and shows the results in a grid,
 * while the search itself is left to a host that subscribes to the public events. Load calls
 * Initialize, which forces the quick one-row panel, lays out the fields for SearchActor and sets
 * button visibility from permissions; the host therefore sets SearchActor and searchType before
 * the form loads. Every criteria edit raises SearchCriteria_Changed and refreshes the Edit
 * buttons. The host hands each result DataSet back through one of the DisplayResult methods, which
 * rebuild the grid columns and record each column's position in _colType for the cell formatting,
 * tooltip and access checks. A settings group read in the constructor picks the focused field, the
 * SSN century mode and the default of the deactivated checkboxes.
 */
using System;
using System.ComponentModel;
using System.Configuration;
using System.Data;
using System.Drawing;
using System.Linq;
using System.Windows.Forms;
using System.IO;

using OPUS.UI.General;
using OPUS.Data.Main;
using OPUS.BusinessLogic;
using OPUS.Main;

namespace OPUS.UI.Main
{
    /// <summary>
    /// Derives from frmBase, which supplies errorProvider, permissionProvider and HandleError used
    /// throughout. Outside layout and display, all work is passed out through the events declared
    /// below.
    /// </summary>
    public class frmSearch : OPUS.UI.General.frmBase
    {
        /// <summary>
        /// Holds the grid column index of each logical column for the current layout. Each
        /// DisplayResult method replaces it with a fresh instance, so any field that a layout does
        /// not assign stays 0, the same index as CustID.
        /// </summary>
        protected internal struct ColumnType
        {
            /// <summary>
            /// Declared as short because DisplayResultPatient and DisplayResultPerson assign them
            /// from a short counter with i++. The order of those assignments has to match the order
            /// in which the grid columns are created.
            /// </summary>
            public short CustID, EmployeeNo,  CustNo, Title, LastName, FirstName, BirthDate, DisplayedPersonalNo,
            SSN, PreLastName, PhoneWork, PhoneHome, PhoneFax, PhoneMobile, PostalCode, Address1, Address2,
            City, CompanyName, DisplayedEmployeeName, Protected, BoxNo,
            RespBusinessID, Locked,
            HasDNumber, HasHNumber, HasFHNumber, HasSamordNumber,
            Email,BusinessDisplayedName,SchoolName,
            RegStatus, DateStatus, AddressProtection;
        }

        #region Controls

        internal OPUS.UI.General.OpusButton cmdClose;
        internal OPUS.UI.General.OpusButton cmdChoose;
        internal OPUS.UI.General.OpusButton cmdReset;
        internal OPUS.UI.General.OpusButton cmdNew;
        internal OPUS.UI.General.OpusButton cmdEdit;
        /// <summary>
        /// Its selected item must be a CboItemOpus, because SetPermissionCboSearchCustomer casts it
        /// and switches on its ID.
        /// </summary>
        internal OPUS.UI.General.OpusComboBox cboSearchCustomer;
        private OPUS.UI.General.OpusLabel lblCustNo;
        internal OPUS.UI.General.OpusTextBox txtCustNo;
        internal OPUS.UI.General.OpusTextBox txtLastName;
        private OPUS.UI.General.OpusLabel lblLastName;
        internal OPUS.UI.General.OpusTextBox txtFirstName;
        private OPUS.UI.General.OpusLabel lblFirstName;
        internal OPUS.UI.General.OpusTextBox txtPostalCode;
        private OPUS.UI.General.OpusLabel lblPostalCode;
        internal OPUS.UI.General.OpusTextBox txtPhone;
        private OPUS.UI.General.OpusLabel lblPhone;
        private OPUS.UI.General.OpusLabel lblSSN;
        internal OPUS.UI.General.OpusTextBox txtAddress;
        private OPUS.UI.General.OpusLabel lblAddress;
        /// <summary>
        /// Include-deactivated box of the advanced group. setChkDeactives keeps it in step with
        /// chkDeactives2, using the same setting.
        /// </summary>
        internal OPUS.UI.General.OpusCheckBox chkDeactives;
        internal OPUS.UI.General.OpusButton cmdEditAll;
        internal OPUS.UI.General.OpusDataGridView gridSearch;
        internal OPUS.UI.General.OpusButton cmdTool;
        internal OPUS.UI.General.OpusGroupBox grpSearchAdvanced;
        /// <summary>
        /// Controls ending in 2 sit in panelSearch, the one-row quick layout. Their counterparts
        /// without the suffix sit in grpSearchAdvanced.
        /// </summary>
        internal OPUS.UI.General.OpusTextBox txtCustNo2;
        private OPUS.UI.General.OpusLabel lblCustNo2;
        private OPUS.UI.General.OpusLabel lblFirstName2;
        internal OPUS.UI.General.OpusTextBox txtFirstName2;
        private OPUS.UI.General.OpusLabel lblLastName2;
        internal OPUS.UI.General.OpusTextBox txtLastName2;
        private OPUS.UI.General.OpusLabel lblSSN2;
        private OPUS.UI.General.OpusLabel lblPhone2;
        internal OPUS.UI.General.OpusTextBox txtPhone2;
        private OPUS.UI.General.OpusLabel lblAddress2;
        internal OPUS.UI.General.OpusTextBox txtAddress2;
        private OPUS.UI.General.OpusLabel lblPostalCode2;
        internal OPUS.UI.General.OpusTextBox txtPostalCode2;
        internal OPUS.UI.General.OpusPanel panelSearch;
        internal OPUS.UI.General.OpusCheckBox chkDeactives2;
        private OPUS.UI.General.OpusLabel lblPreLastName2;
        internal OPUS.UI.General.OpusTextBox txtPreLastName2;
        private OPUS.UI.General.OpusLabel lblPreLastName;
        internal OPUS.UI.General.OpusTextBox txtPreLastName;
        /// <summary>
        /// opusSSN2 is the quick-panel SSN field. DisplayResultPatient and RegisterPatientDialogue
        /// read its century, year, month, day and number boxes.
        /// </summary>
        internal OpusSSN opusSSN2;
        internal OpusSSN opusSSN;
        internal OPUS.UI.General.OpusLabel lblCompanyName;
        internal OPUS.UI.General.OpusTextBox txtCompanyName;
        internal OPUS.UI.General.OpusButton cmdDuplContinue;
        internal OPUS.UI.General.OpusButton cmdDuplChoose;
        internal OPUS.UI.General.OpusButton cmdDuplCancel;
        private OPUS.UI.General.OpusLabel lblProvider;
        private OPUS.UI.General.OpusLabel lblBusiness;
        /// <summary>
        /// Selecting a business is passed on through cboProvider_IndexChanged rather than
        /// SearchCriteria_Changed.
        /// </summary>
        internal OPUS.UI.General.OpusComboBox cboBusiness;
        internal OPUS.UI.General.OpusCheckBox chkShowActive;
        internal OPUS.UI.General.OpusComboBox cboProvider;
        internal OPUS.UI.General.OpusGroupBox grpRegistratedWith;
        private System.ComponentModel.IContainer components;
        private OPUS.UI.General.OpusLabel lblTitle2;
        internal OPUS.UI.General.OpusTextBox txtTitle2;
        internal OPUS.UI.General.OpusButton cmdMaster;
        private OPUS.UI.General.OpusLabel lblBoxNo;
        internal OPUS.UI.General.OpusTextBox txtBoxNo;
        public OPUS.UI.General.OpusLabel txtDuplicate;
        public OPUS.UI.General.OpusGroupBox grpShow;
        internal OPUS.UI.General.OpusButton cmdPopulationRegister;
        /// <summary>
        /// Visible in every quick layout and hidden in the advanced one. Its CheckedChanged is
        /// SearchCriteriaChanged, so ticking it counts as a criteria change.
        /// </summary>
        internal OPUS.UI.General.OpusCheckBox chkGuardian;
        internal OPUS.UI.General.OpusButton cmdSearchPRIVILIX;
        /// <summary>
        /// Shown only when the user has the address-protected search permission (see Initialize).
        /// Unlike the other checkboxes it has no CheckedChanged handler, so toggling it raises no
        /// SearchCriteria_Changed.
        /// </summary>
        internal OPUS.UI.General.OpusCheckBox chkAddressProtection;
        /// <summary>
        /// Only the quick patient layout makes it visible. Initialize then hides it again when the
        /// user lacks the merge-patient read permission.
        /// </summary>
        internal OPUS.UI.General.OpusCheckBox chkMerged;

        #endregion

        /// <summary>
        /// Pixel gap between neighbouring fields when IniTechnician, IniFirm and IniPerson compute
        /// their layouts.
        /// </summary>
        const int _space = 1;
        /// <summary>
        /// Index map of the grid currently shown. gridSearch_CellFormatting, the tooltip handler
        /// and hasUserAccessToPatient all read it, so it must match the columns built by the last
        /// DisplayResult call.
        /// </summary>
        private ColumnType _colType;
        /// <summary>
        /// Chooses the advanced group over the quick panel in IniPatient and SetCursorPatient.
        /// SetMode resets it to false on every Initialize.
        /// </summary>
        private bool _advancedView;
        /// <summary>
        /// The kind of actor being searched. It picks the layout, the caption, the cursor rule and
        /// the Select text, and only Patient rows get the coloured cell formatting.
        /// </summary>
        private OPUS.Data.Main.ActorType _searchActor;
        /// <summary>
        /// Read once when the form is created. Norway enables the PRIVILIX button and the special
        /// handling of SSN month and day.
        /// </summary>
        private OPUS.Main.OpusCountry _opusCountry = Global.OpusGlobal.Instance().App.Country;
        /// <summary>
        /// Global singleton fetched in the constructor after SetPermissions has run. It is used for
        /// settings, permissions and the register call.
        /// </summary>
        private OPUS.Global.OpusGlobal _objGlobal;
        /// <summary>
        /// Public so the host can set it before Load. When it is Normal, the patient and person
        /// grids get a CompanyName column and the quick patient panel also shows the company name
        /// box.
        /// </summary>
        public OPUS.Global.SearchType searchType;
        /// <summary>
        /// When true, SetCursorPatient puts the caret straight into the quick-panel SSN text and
        /// skips every setting-based focus rule.
        /// </summary>
        private bool _ssnSearchMode;
        /// <summary>
        /// Settings group read once in the constructor. Index 1 picks the field that gets focus,
        /// index 3 the SSN century mode and index 4 the default of the deactivated checkboxes.
        /// </summary>
        private OPUS.General.GroupSetting _grpSetting;
        private bool _privilixSearch;
        /// <summary>
        /// True only while frmSearch_Activated runs SetCursor. Reactivating the form then moves
        /// focus without refilling the century or resetting the deactivated checkboxes.
        /// </summary>
        private bool _activating;
        
        /// <summary>
        /// Raised on every text, checkbox or combo change that counts as a criterion. The host must
        /// subscribe to each event below that a used control raises, because the handlers call them
        /// without a null check.
        /// </summary>
        public event EventHandler SearchCriteria_Changed;
        /// <summary>
        /// Raised from SSN_Changed right after the criteria change.
        /// </summary>
        public event EventHandler TabIfMaxLength;
        public event EventHandler CloseButton_Click;
        public event EventHandler ChooseButton_Click;
        /// <summary>
        /// Raised by Reset before SearchCriteria_Changed, so the host clears the fields first and
        /// then sees the emptied criteria.
        /// </summary>
        public event EventHandler ResetData;
        public event EventHandler NewButton_Click;
        public event EventHandler EditButton_Click;
        public event EventHandler EditAllButton_Click;
        public event EventHandler ChangeCustomerSearch;
        public event EventHandler DisplaySettings;
        public event EventHandler Search_DoubleClick;
        public event EventHandler DuplCancel_Click;
        public event EventHandler DuplChoose_Click;
        public event EventHandler DuplContinue_Click;
        public event EventHandler cboProvider_IndexChanged;
        /// <summary>
        /// A public delegate field rather than an event, so the host assigns it directly.
        /// chkShowActive_CheckedChanged calls it after raising the criteria change.
        /// </summary>
        public EventHandler chkShowActive_CheckChanged;
        public event EventHandler SearchPRIVILIX_Click;

        #region Constructor and Destructor

        /// <summary>
        /// Builds the controls, applies the translated texts and the initial permission states,
        /// then reads the global instance and settings group 2000 and restyles the grid.
        /// </summary>
        public frmSearch()
        {
            InitializeComponent();          
            Translate();
            SetPermissions();

            // Translate and SetPermissions above only touch controls and permissionProvider, so
            // they can run before _objGlobal and _grpSetting are set. Anything added to them that
            // needs these fields has to move below these two lines.
            _objGlobal = Global.OpusGlobal.Instance();
            _grpSetting = _objGlobal.Setting.GetSettingGroup(2000);

            // These override the designer style. The designer sets CellBorderStyle to None; this
            // turns on single light-grey borders and gives selected rows a fixed pale fill with
            // dark blue text.
            gridSearch.DefaultCellStyle.SelectionBackColor = Color.FromArgb(206, 206, 222);
            gridSearch.DefaultCellStyle.SelectionForeColor = Color.DarkBlue;
            gridSearch.ColumnHeadersDefaultCellStyle.BackColor = Color.FromArgb(231, 231, 255);
            gridSearch.ColumnHeadersDefaultCellStyle.ForeColor = Color.Black;
            gridSearch.CellBorderStyle = DataGridViewCellBorderStyle.Single;
            gridSearch.GridColor = Color.LightGray;
            gridSearch.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.DisableResizing;

            // Enter anywhere on the form clicks Select and Escape clicks Close. The grid catches
            // Enter itself in gridSearch_KeyDown and sends it to the same button.
            this.AcceptButton = cmdChoose;
            this.CancelButton = cmdClose;
        }

    #endregion

        #region Windows Form Designer generated code

        /// <summary>
        /// Designer layout. Every criteria text box, plus the guardian, merged and deactivated
        /// checkboxes, is wired to SearchCriteriaChanged. The advanced group, the company-name
        /// fields, the duplicate buttons and most extra buttons start hidden; Initialize or the
        /// host shows them.
        /// </summary>
        private void InitializeComponent()
        {
            this.components = new System.ComponentModel.Container();
            System.Windows.Forms.DataGridViewCellStyle rowsCellStyle = new System.Windows.Forms.DataGridViewCellStyle();
            System.ComponentModel.ComponentResourceManager resources = new System.ComponentModel.ComponentResourceManager(typeof(frmSearch));
            this.cmdChoose = new OPUS.UI.General.OpusButton();
            this.cmdClose = new OPUS.UI.General.OpusButton();
            this.cmdReset = new OPUS.UI.General.OpusButton();
            this.cboSearchCustomer = new OPUS.UI.General.OpusComboBox();
            this.cmdNew = new OPUS.UI.General.OpusButton();
            this.cmdEdit = new OPUS.UI.General.OpusButton();
            this.grpSearchAdvanced = new OPUS.UI.General.OpusGroupBox();
            this.opusSSN = new OpusSSN();
            this.txtPreLastName = new OPUS.UI.General.OpusTextBox();
            this.lblPreLastName = new OPUS.UI.General.OpusLabel();
            this.chkDeactives = new OPUS.UI.General.OpusCheckBox();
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
            this.cmdEditAll = new OPUS.UI.General.OpusButton();
            this.gridSearch = new OPUS.UI.General.OpusDataGridView();
            this.cmdTool = new OPUS.UI.General.OpusButton();
            this.panelSearch = new OPUS.UI.General.OpusPanel();
            this.lblBoxNo = new OPUS.UI.General.OpusLabel();
            this.txtBoxNo = new OPUS.UI.General.OpusTextBox();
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
            this.lblTitle2 = new OPUS.UI.General.OpusLabel();
            this.txtTitle2 = new OPUS.UI.General.OpusTextBox();
            this.chkDeactives2 = new OPUS.UI.General.OpusCheckBox();
            this.cmdDuplContinue = new OPUS.UI.General.OpusButton();
            this.cmdDuplChoose = new OPUS.UI.General.OpusButton();
            this.cmdDuplCancel = new OPUS.UI.General.OpusButton();
            this.grpRegistratedWith = new OPUS.UI.General.OpusGroupBox();
            this.cboBusiness = new OPUS.UI.General.OpusComboBox();
            this.cboProvider = new OPUS.UI.General.OpusComboBox();
            this.lblProvider = new OPUS.UI.General.OpusLabel();
            this.lblBusiness = new OPUS.UI.General.OpusLabel();
            this.chkShowActive = new OPUS.UI.General.OpusCheckBox();
            this.grpShow = new OPUS.UI.General.OpusGroupBox();
            this.txtDuplicate = new OPUS.UI.General.OpusLabel();
            this.cmdMaster = new OPUS.UI.General.OpusButton();
            this.cmdPopulationRegister = new OPUS.UI.General.OpusButton();
            this.chkGuardian = new OPUS.UI.General.OpusCheckBox();
            this.cmdSearchPRIVILIX = new OPUS.UI.General.OpusButton();
            this.chkAddressProtection = new OPUS.UI.General.OpusCheckBox();
            this.chkMerged = new OPUS.UI.General.OpusCheckBox();
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).BeginInit();
            this.grpSearchAdvanced.SuspendLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridSearch)).BeginInit();
            this.panelSearch.SuspendLayout();
            this.grpRegistratedWith.SuspendLayout();
            this.grpShow.SuspendLayout();
            this.SuspendLayout();
            // 
            // cmdChoose
            // 
            this.cmdChoose.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdChoose.BackColor = System.Drawing.Color.Transparent;
            this.cmdChoose.DockingControl = null;
            this.cmdChoose.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdChoose.Location = new System.Drawing.Point(814, 517);
            this.cmdChoose.Name = "cmdChoose";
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
            this.cmdClose.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdClose.Location = new System.Drawing.Point(922, 517);
            this.cmdClose.Name = "cmdClose";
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
            this.cmdReset.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdReset.Location = new System.Drawing.Point(735, 517);
            this.cmdReset.Name = "cmdReset";
            this.cmdReset.Size = new System.Drawing.Size(76, 24);
            this.cmdReset.TabIndex = 139;
            this.cmdReset.Text = "Reset";
            this.cmdReset.UseVisualStyleBackColor = false;
            this.cmdReset.Click += new System.EventHandler(this.cmdReset_Click);
            // 
            // cboSearchCustomer
            // 
            this.errorProvider.SetAllowEmpty(this.cboSearchCustomer, true);
            this.cboSearchCustomer.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboSearchCustomer, OPUS.UI.General.FieldType.Text);
            this.cboSearchCustomer.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cboSearchCustomer.IntegralHeight = false;
            this.cboSearchCustomer.Location = new System.Drawing.Point(8, 31);
            this.errorProvider.SetMaxSize(this.cboSearchCustomer, 0);
            this.errorProvider.SetMinSize(this.cboSearchCustomer, 0);
            this.cboSearchCustomer.Name = "cboSearchCustomer";
            this.cboSearchCustomer.Size = new System.Drawing.Size(278, 21);
            this.cboSearchCustomer.TabIndex = 140;
            this.cboSearchCustomer.SelectedIndexChanged += new System.EventHandler(this.cboSearchCustomer_SelectedIndexChanged);
            // 
            // cmdNew
            // 
            this.cmdNew.BackColor = System.Drawing.Color.Transparent;
            this.cmdNew.DockingControl = null;
            this.cmdNew.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdNew.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdNew.Location = new System.Drawing.Point(292, 30);
            this.cmdNew.Name = "cmdNew";
            this.cmdNew.Size = new System.Drawing.Size(76, 24);
            this.cmdNew.TabIndex = 142;
            this.cmdNew.Text = "New";
            this.cmdNew.UseVisualStyleBackColor = false;
            this.cmdNew.Click += new System.EventHandler(this.cmdNew_Click);
            // 
            // cmdEdit
            // 
            this.cmdEdit.BackColor = System.Drawing.Color.Transparent;
            this.cmdEdit.DockingControl = null;
            this.cmdEdit.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdEdit.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdEdit.Location = new System.Drawing.Point(394, 8);
            this.cmdEdit.Name = "cmdEdit";
            this.cmdEdit.Size = new System.Drawing.Size(76, 24);
            this.cmdEdit.TabIndex = 141;
            this.cmdEdit.Text = "Edit";
            this.cmdEdit.UseVisualStyleBackColor = false;
            this.cmdEdit.Visible = false;
            this.cmdEdit.Click += new System.EventHandler(this.cmdEdit_Click);
            // 
            // grpSearchAdvanced
            // 
            this.grpSearchAdvanced.Controls.Add(this.opusSSN);
            this.grpSearchAdvanced.Controls.Add(this.txtPreLastName);
            this.grpSearchAdvanced.Controls.Add(this.lblPreLastName);
            this.grpSearchAdvanced.Controls.Add(this.chkDeactives);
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
            this.grpSearchAdvanced.Location = new System.Drawing.Point(8, 64);
            this.grpSearchAdvanced.Name = "grpSearchAdvanced";
            this.grpSearchAdvanced.Size = new System.Drawing.Size(976, 112);
            this.grpSearchAdvanced.TabIndex = 143;
            this.grpSearchAdvanced.TabStop = false;
            this.grpSearchAdvanced.Text = "Search criteria";
            this.grpSearchAdvanced.Visible = false;
            // 
            // opusSSN
            // 
            this.opusSSN.DataMember = null;
            this.opusSSN.DataSource = null;
            this.opusSSN.DNumberChecked = false;
            this.opusSSN.FHNumberChecked = false;
            this.opusSSN.FontBold = false;
            this.opusSSN.FormatCulture = SSNFormatCulture.GetFromBuild;
            this.opusSSN.HNumberChecked = false;
            this.opusSSN.Location = new System.Drawing.Point(120, 87);
            this.opusSSN.Name = "opusSSN";
            this.opusSSN.SamordNumberChecked = false;
            this.opusSSN.Size = new System.Drawing.Size(118, 20);
            this.opusSSN.SSNControl = SSNControlType.SSN;
            this.opusSSN.TabIndex = 15;
            // 
            // txtPreLastName
            // 
            this.errorProvider.SetAllowEmpty(this.txtPreLastName, true);
            this.errorProvider.SetFieldType(this.txtPreLastName, OPUS.UI.General.FieldType.Text);
            this.txtPreLastName.Location = new System.Drawing.Point(448, 18);
            this.txtPreLastName.MaxLength = 50;
            this.errorProvider.SetMaxSize(this.txtPreLastName, 0);
            this.errorProvider.SetMinSize(this.txtPreLastName, 0);
            this.txtPreLastName.Name = "txtPreLastName";
            this.txtPreLastName.Size = new System.Drawing.Size(200, 20);
            this.txtPreLastName.TabIndex = 13;
            this.txtPreLastName.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblPreLastName
            // 
            this.lblPreLastName.BorderColor = System.Drawing.Color.Black;
            this.lblPreLastName.BorderWidth = 1;
            this.lblPreLastName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblPreLastName.Location = new System.Drawing.Point(336, 18);
            this.lblPreLastName.Name = "lblPreLastName";
            this.lblPreLastName.Size = new System.Drawing.Size(104, 16);
            this.lblPreLastName.TabIndex = 14;
            this.lblPreLastName.Text = "Previous lastname";
            // 
            // chkDeactives
            // 
            this.chkDeactives.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.chkDeactives.Checked = true;
            this.chkDeactives.CheckState = System.Windows.Forms.CheckState.Checked;
            this.chkDeactives.DockingControl = null;
            this.chkDeactives.Location = new System.Drawing.Point(712, 40);
            this.chkDeactives.Name = "chkDeactives";
            this.chkDeactives.Size = new System.Drawing.Size(184, 16);
            this.chkDeactives.TabIndex = 7;
            this.chkDeactives.Text = "Include deactivated/deceased";
            this.chkDeactives.CheckedChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // txtAddress
            // 
            this.errorProvider.SetAllowEmpty(this.txtAddress, true);
            this.errorProvider.SetFieldType(this.txtAddress, OPUS.UI.General.FieldType.Text);
            this.txtAddress.Location = new System.Drawing.Point(448, 40);
            this.errorProvider.SetMaxSize(this.txtAddress, 0);
            this.errorProvider.SetMinSize(this.txtAddress, 0);
            this.txtAddress.Name = "txtAddress";
            this.txtAddress.Size = new System.Drawing.Size(200, 20);
            this.txtAddress.TabIndex = 4;
            this.txtAddress.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblAddress
            // 
            this.lblAddress.BorderColor = System.Drawing.Color.Black;
            this.lblAddress.BorderWidth = 1;
            this.lblAddress.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblAddress.Location = new System.Drawing.Point(336, 40);
            this.lblAddress.Name = "lblAddress";
            this.lblAddress.Size = new System.Drawing.Size(104, 16);
            this.lblAddress.TabIndex = 12;
            this.lblAddress.Text = "Address";
            // 
            // txtPostalCode
            // 
            this.errorProvider.SetAllowEmpty(this.txtPostalCode, true);
            this.errorProvider.SetFieldType(this.txtPostalCode, OPUS.UI.General.FieldType.Text);
            this.txtPostalCode.Location = new System.Drawing.Point(448, 64);
            this.txtPostalCode.MaxLength = 10;
            this.errorProvider.SetMaxSize(this.txtPostalCode, 0);
            this.errorProvider.SetMinSize(this.txtPostalCode, 0);
            this.txtPostalCode.Name = "txtPostalCode";
            this.txtPostalCode.Size = new System.Drawing.Size(200, 20);
            this.txtPostalCode.TabIndex = 5;
            this.txtPostalCode.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblPostalCode
            // 
            this.lblPostalCode.BorderColor = System.Drawing.Color.Black;
            this.lblPostalCode.BorderWidth = 1;
            this.lblPostalCode.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblPostalCode.Location = new System.Drawing.Point(336, 64);
            this.lblPostalCode.Name = "lblPostalCode";
            this.lblPostalCode.Size = new System.Drawing.Size(104, 16);
            this.lblPostalCode.TabIndex = 10;
            this.lblPostalCode.Text = "Postalcode";
            // 
            // txtPhone
            // 
            this.errorProvider.SetAllowEmpty(this.txtPhone, true);
            this.errorProvider.SetFieldType(this.txtPhone, OPUS.UI.General.FieldType.Text);
            this.txtPhone.Location = new System.Drawing.Point(448, 88);
            this.txtPhone.MaxLength = 30;
            this.errorProvider.SetMaxSize(this.txtPhone, 0);
            this.errorProvider.SetMinSize(this.txtPhone, 0);
            this.txtPhone.Name = "txtPhone";
            this.txtPhone.Size = new System.Drawing.Size(200, 20);
            this.txtPhone.TabIndex = 6;
            this.txtPhone.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblPhone
            // 
            this.lblPhone.BorderColor = System.Drawing.Color.Black;
            this.lblPhone.BorderWidth = 1;
            this.lblPhone.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblPhone.Location = new System.Drawing.Point(336, 88);
            this.lblPhone.Name = "lblPhone";
            this.lblPhone.Size = new System.Drawing.Size(104, 16);
            this.lblPhone.TabIndex = 8;
            this.lblPhone.Text = "Phone";
            // 
            // lblSSN
            // 
            this.lblSSN.BorderColor = System.Drawing.Color.Black;
            this.lblSSN.BorderWidth = 1;
            this.lblSSN.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblSSN.Location = new System.Drawing.Point(8, 87);
            this.lblSSN.Name = "lblSSN";
            this.lblSSN.Size = new System.Drawing.Size(104, 16);
            this.lblSSN.TabIndex = 6;
            this.lblSSN.Text = "SSN";
            // 
            // txtFirstName
            // 
            this.errorProvider.SetAllowEmpty(this.txtFirstName, true);
            this.errorProvider.SetFieldType(this.txtFirstName, OPUS.UI.General.FieldType.Text);
            this.txtFirstName.Location = new System.Drawing.Point(120, 64);
            this.txtFirstName.MaxLength = 50;
            this.errorProvider.SetMaxSize(this.txtFirstName, 0);
            this.errorProvider.SetMinSize(this.txtFirstName, 0);
            this.txtFirstName.Name = "txtFirstName";
            this.txtFirstName.Size = new System.Drawing.Size(200, 20);
            this.txtFirstName.TabIndex = 2;
            this.txtFirstName.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblFirstName
            // 
            this.lblFirstName.BorderColor = System.Drawing.Color.Black;
            this.lblFirstName.BorderWidth = 1;
            this.lblFirstName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblFirstName.Location = new System.Drawing.Point(8, 64);
            this.lblFirstName.Name = "lblFirstName";
            this.lblFirstName.Size = new System.Drawing.Size(104, 16);
            this.lblFirstName.TabIndex = 4;
            this.lblFirstName.Text = "Firstname";
            // 
            // txtLastName
            // 
            this.errorProvider.SetAllowEmpty(this.txtLastName, true);
            this.errorProvider.SetFieldType(this.txtLastName, OPUS.UI.General.FieldType.Text);
            this.txtLastName.Location = new System.Drawing.Point(120, 41);
            this.txtLastName.MaxLength = 50;
            this.errorProvider.SetMaxSize(this.txtLastName, 0);
            this.errorProvider.SetMinSize(this.txtLastName, 0);
            this.txtLastName.Name = "txtLastName";
            this.txtLastName.Size = new System.Drawing.Size(200, 20);
            this.txtLastName.TabIndex = 1;
            this.txtLastName.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblLastName
            // 
            this.lblLastName.BorderColor = System.Drawing.Color.Black;
            this.lblLastName.BorderWidth = 1;
            this.lblLastName.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblLastName.Location = new System.Drawing.Point(8, 41);
            this.lblLastName.Name = "lblLastName";
            this.lblLastName.Size = new System.Drawing.Size(104, 16);
            this.lblLastName.TabIndex = 2;
            this.lblLastName.Text = "Lastname";
            // 
            // txtCustNo
            // 
            this.errorProvider.SetAllowEmpty(this.txtCustNo, true);
            this.errorProvider.SetFieldType(this.txtCustNo, OPUS.UI.General.FieldType.Text);
            this.txtCustNo.Location = new System.Drawing.Point(120, 18);
            this.txtCustNo.MaxLength = 10;
            this.errorProvider.SetMaxSize(this.txtCustNo, 0);
            this.errorProvider.SetMinSize(this.txtCustNo, 0);
            this.txtCustNo.Name = "txtCustNo";
            this.txtCustNo.Size = new System.Drawing.Size(200, 20);
            this.txtCustNo.TabIndex = 0;
            this.txtCustNo.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblCustNo
            // 
            this.lblCustNo.BorderColor = System.Drawing.Color.Black;
            this.lblCustNo.BorderWidth = 1;
            this.lblCustNo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblCustNo.Location = new System.Drawing.Point(8, 18);
            this.lblCustNo.Name = "lblCustNo";
            this.lblCustNo.Size = new System.Drawing.Size(104, 16);
            this.lblCustNo.TabIndex = 0;
            this.lblCustNo.Text = "Patient number";
            // 
            // cmdEditAll
            // 
            this.cmdEditAll.BackColor = System.Drawing.Color.Transparent;
            this.cmdEditAll.DockingControl = null;
            this.cmdEditAll.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cmdEditAll.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdEditAll.Location = new System.Drawing.Point(394, 30);
            this.cmdEditAll.Name = "cmdEditAll";
            this.cmdEditAll.Size = new System.Drawing.Size(76, 24);
            this.cmdEditAll.TabIndex = 144;
            this.cmdEditAll.Text = "Edit list";
            this.cmdEditAll.UseVisualStyleBackColor = false;
            this.cmdEditAll.Visible = false;
            this.cmdEditAll.Click += new System.EventHandler(this.cmdEditAll_Click);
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
            this.gridSearch.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.DisplayedCellsExceptHeaders;
            this.gridSearch.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None;
            this.gridSearch.ColumnHeadersHeight = 20;
            this.gridSearch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing;
            this.gridSearch.ColumnHeadersVisible = false;
            this.gridSearch.EnableHeadersVisualStyles = false;
            this.gridSearch.Location = new System.Drawing.Point(8, 104);
            this.gridSearch.MultiSelect = false;
            this.gridSearch.Name = "gridSearch";
            this.gridSearch.ReadOnly = true;
            this.gridSearch.RowHeadersVisible = false;
            rowsCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.BottomLeft;
            rowsCellStyle.Font = new System.Drawing.Font("Microsoft Sans Serif", 8F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.gridSearch.RowsDefaultCellStyle = rowsCellStyle;
            this.gridSearch.RowTemplate.Height = 16;
            this.gridSearch.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect;
            this.gridSearch.Size = new System.Drawing.Size(992, 407);
            this.gridSearch.TabIndex = 145;
            this.gridSearch.TabStop = false;
            this.gridSearch.CellFormatting += new System.Windows.Forms.DataGridViewCellFormattingEventHandler(this.gridSearch_CellFormatting);
            this.gridSearch.CellToolTipTextNeeded += new System.Windows.Forms.DataGridViewCellToolTipTextNeededEventHandler(this.gridSearch_CellToolTipTextNeeded);
            this.gridSearch.Click += new System.EventHandler(this.gridSearch_Click);
            this.gridSearch.DoubleClick += new System.EventHandler(this.gridSearch_DoubleClick);
            this.gridSearch.KeyDown += new System.Windows.Forms.KeyEventHandler(this.gridSearch_KeyDown);
            this.gridSearch.PreviewKeyDown += new System.Windows.Forms.PreviewKeyDownEventHandler(this.gridSearch_PreviewKeyDown);
            // 
            // cmdTool
            // 
            this.cmdTool.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.cmdTool.BackColor = System.Drawing.Color.Transparent;
            this.cmdTool.DockingControl = null;
            this.cmdTool.Image = ((System.Drawing.Image)(resources.GetObject("cmdTool.Image")));
            this.cmdTool.Location = new System.Drawing.Point(7, 515);
            this.cmdTool.Name = "cmdTool";
            this.cmdTool.Size = new System.Drawing.Size(30, 30);
            this.cmdTool.TabIndex = 146;
            this.cmdTool.UseVisualStyleBackColor = false;
            this.cmdTool.Click += new System.EventHandler(this.cmdTool_Click);
            // 
            // panelSearch
            // 
            this.panelSearch.BackColor = System.Drawing.Color.Transparent;
            this.panelSearch.Controls.Add(this.lblBoxNo);
            this.panelSearch.Controls.Add(this.txtBoxNo);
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
            this.panelSearch.Controls.Add(this.lblTitle2);
            this.panelSearch.Controls.Add(this.txtTitle2);
            this.panelSearch.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.panelSearch.Location = new System.Drawing.Point(8, 59);
            this.panelSearch.Name = "panelSearch";
            this.panelSearch.Size = new System.Drawing.Size(992, 45);
            this.panelSearch.TabIndex = 148;
            // 
            // lblBoxNo
            // 
            this.lblBoxNo.BorderColor = System.Drawing.Color.Black;
            this.lblBoxNo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblBoxNo.BorderWidth = 1;
            this.lblBoxNo.Location = new System.Drawing.Point(932, 8);
            this.lblBoxNo.Name = "lblBoxNo";
            this.lblBoxNo.Size = new System.Drawing.Size(60, 16);
            this.lblBoxNo.TabIndex = 20;
            this.lblBoxNo.Text = "Box no";
            // 
            // txtBoxNo
            // 
            this.errorProvider.SetAllowEmpty(this.txtBoxNo, true);
            this.txtBoxNo.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.errorProvider.SetFieldType(this.txtBoxNo, OPUS.UI.General.FieldType.Text);
            this.txtBoxNo.Location = new System.Drawing.Point(932, 24);
            this.txtBoxNo.MaxLength = 10;
            this.errorProvider.SetMaxSize(this.txtBoxNo, 0);
            this.errorProvider.SetMinSize(this.txtBoxNo, 0);
            this.txtBoxNo.Name = "txtBoxNo";
            this.txtBoxNo.Size = new System.Drawing.Size(60, 20);
            this.txtBoxNo.TabIndex = 19;
            this.txtBoxNo.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblPreLastName2
            // 
            this.lblPreLastName2.BorderColor = System.Drawing.Color.Black;
            this.lblPreLastName2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblPreLastName2.BorderWidth = 1;
            this.lblPreLastName2.Location = new System.Drawing.Point(491, 8);
            this.lblPreLastName2.Name = "lblPreLastName2";
            this.lblPreLastName2.Size = new System.Drawing.Size(118, 16);
            this.lblPreLastName2.TabIndex = 0;
            this.lblPreLastName2.Text = "Previous lastname";
            // 
            // txtPreLastName2
            // 
            this.errorProvider.SetAllowEmpty(this.txtPreLastName2, true);
            this.txtPreLastName2.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.errorProvider.SetFieldType(this.txtPreLastName2, OPUS.UI.General.FieldType.Text);
            this.txtPreLastName2.Location = new System.Drawing.Point(491, 24);
            this.txtPreLastName2.MaxLength = 50;
            this.errorProvider.SetMaxSize(this.txtPreLastName2, 0);
            this.errorProvider.SetMinSize(this.txtPreLastName2, 0);
            this.txtPreLastName2.Name = "txtPreLastName2";
            this.txtPreLastName2.Size = new System.Drawing.Size(118, 20);
            this.txtPreLastName2.TabIndex = 5;
            this.txtPreLastName2.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblPostalCode2
            // 
            this.lblPostalCode2.BorderColor = System.Drawing.Color.Black;
            this.lblPostalCode2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblPostalCode2.BorderWidth = 1;
            this.lblPostalCode2.Location = new System.Drawing.Point(857, 8);
            this.lblPostalCode2.Name = "lblPostalCode2";
            this.lblPostalCode2.Size = new System.Drawing.Size(74, 16);
            this.lblPostalCode2.TabIndex = 14;
            this.lblPostalCode2.Text = "Postalcode";
            // 
            // txtPostalCode2
            // 
            this.errorProvider.SetAllowEmpty(this.txtPostalCode2, true);
            this.txtPostalCode2.Anchor = ((System.Windows.Forms.AnchorStyles)(((System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Left) 
            | System.Windows.Forms.AnchorStyles.Right)));
            this.errorProvider.SetFieldType(this.txtPostalCode2, OPUS.UI.General.FieldType.Text);
            this.txtPostalCode2.Location = new System.Drawing.Point(857, 24);
            this.txtPostalCode2.MaxLength = 10;
            this.errorProvider.SetMaxSize(this.txtPostalCode2, 0);
            this.errorProvider.SetMinSize(this.txtPostalCode2, 0);
            this.txtPostalCode2.Name = "txtPostalCode2";
            this.txtPostalCode2.Size = new System.Drawing.Size(74, 20);
            this.txtPostalCode2.TabIndex = 13;
            this.txtPostalCode2.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblAddress2
            // 
            this.lblAddress2.BorderColor = System.Drawing.Color.Black;
            this.lblAddress2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblAddress2.BorderWidth = 1;
            this.lblAddress2.Location = new System.Drawing.Point(711, 8);
            this.lblAddress2.Name = "lblAddress2";
            this.lblAddress2.Size = new System.Drawing.Size(145, 16);
            this.lblAddress2.TabIndex = 12;
            this.lblAddress2.Text = "Address";
            // 
            // txtAddress2
            // 
            this.errorProvider.SetAllowEmpty(this.txtAddress2, true);
            this.txtAddress2.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.errorProvider.SetFieldType(this.txtAddress2, OPUS.UI.General.FieldType.Text);
            this.txtAddress2.Location = new System.Drawing.Point(711, 24);
            this.txtAddress2.MaxLength = 50;
            this.errorProvider.SetMaxSize(this.txtAddress2, 0);
            this.errorProvider.SetMinSize(this.txtAddress2, 0);
            this.txtAddress2.Name = "txtAddress2";
            this.txtAddress2.Size = new System.Drawing.Size(145, 20);
            this.txtAddress2.TabIndex = 11;
            this.txtAddress2.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblPhone2
            // 
            this.lblPhone2.BorderColor = System.Drawing.Color.Black;
            this.lblPhone2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblPhone2.BorderWidth = 1;
            this.lblPhone2.Location = new System.Drawing.Point(610, 8);
            this.lblPhone2.Name = "lblPhone2";
            this.lblPhone2.Size = new System.Drawing.Size(100, 16);
            this.lblPhone2.TabIndex = 10;
            this.lblPhone2.Text = "Phone";
            // 
            // txtPhone2
            // 
            this.errorProvider.SetAllowEmpty(this.txtPhone2, true);
            this.txtPhone2.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.errorProvider.SetFieldType(this.txtPhone2, OPUS.UI.General.FieldType.Text);
            this.txtPhone2.Location = new System.Drawing.Point(610, 24);
            this.txtPhone2.MaxLength = 30;
            this.errorProvider.SetMaxSize(this.txtPhone2, 0);
            this.errorProvider.SetMinSize(this.txtPhone2, 0);
            this.txtPhone2.Name = "txtPhone2";
            this.txtPhone2.Size = new System.Drawing.Size(100, 20);
            this.txtPhone2.TabIndex = 6;
            this.txtPhone2.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblSSN2
            // 
            this.lblSSN2.BorderColor = System.Drawing.Color.Black;
            this.lblSSN2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblSSN2.BorderWidth = 1;
            this.lblSSN2.Location = new System.Drawing.Point(378, 8);
            this.lblSSN2.Name = "lblSSN2";
            this.lblSSN2.Size = new System.Drawing.Size(112, 16);
            this.lblSSN2.TabIndex = 7;
            this.lblSSN2.Text = "SSN";
            // 
            // lblLastName2
            // 
            this.lblLastName2.BorderColor = System.Drawing.Color.Black;
            this.lblLastName2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblLastName2.BorderWidth = 1;
            this.lblLastName2.Location = new System.Drawing.Point(76, 8);
            this.lblLastName2.Name = "lblLastName2";
            this.lblLastName2.Size = new System.Drawing.Size(150, 16);
            this.lblLastName2.TabIndex = 5;
            this.lblLastName2.Text = "Lastname";
            // 
            // txtLastName2
            // 
            this.errorProvider.SetAllowEmpty(this.txtLastName2, true);
            this.txtLastName2.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.errorProvider.SetFieldType(this.txtLastName2, OPUS.UI.General.FieldType.Text);
            this.txtLastName2.Location = new System.Drawing.Point(76, 24);
            this.txtLastName2.MaxLength = 50;
            this.errorProvider.SetMaxSize(this.txtLastName2, 0);
            this.errorProvider.SetMinSize(this.txtLastName2, 0);
            this.txtLastName2.Name = "txtLastName2";
            this.txtLastName2.Size = new System.Drawing.Size(150, 20);
            this.txtLastName2.TabIndex = 3;
            this.txtLastName2.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblFirstName2
            // 
            this.lblFirstName2.BorderColor = System.Drawing.Color.Black;
            this.lblFirstName2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblFirstName2.BorderWidth = 1;
            this.lblFirstName2.Location = new System.Drawing.Point(227, 8);
            this.lblFirstName2.Name = "lblFirstName2";
            this.lblFirstName2.Size = new System.Drawing.Size(150, 16);
            this.lblFirstName2.TabIndex = 3;
            this.lblFirstName2.Text = "Firstname";
            // 
            // txtFirstName2
            // 
            this.errorProvider.SetAllowEmpty(this.txtFirstName2, true);
            this.txtFirstName2.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.errorProvider.SetFieldType(this.txtFirstName2, OPUS.UI.General.FieldType.Text);
            this.txtFirstName2.Location = new System.Drawing.Point(227, 24);
            this.txtFirstName2.MaxLength = 50;
            this.errorProvider.SetMaxSize(this.txtFirstName2, 0);
            this.errorProvider.SetMinSize(this.txtFirstName2, 0);
            this.txtFirstName2.Name = "txtFirstName2";
            this.txtFirstName2.Size = new System.Drawing.Size(150, 20);
            this.txtFirstName2.TabIndex = 4;
            this.txtFirstName2.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // lblCustNo2
            // 
            this.lblCustNo2.BorderColor = System.Drawing.Color.Black;
            this.lblCustNo2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblCustNo2.BorderWidth = 1;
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
            this.errorProvider.SetFieldType(this.txtCustNo2, OPUS.UI.General.FieldType.Text);
            this.txtCustNo2.Location = new System.Drawing.Point(0, 24);
            this.txtCustNo2.MaxLength = 10;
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
            this.opusSSN2.DNumberChecked = false;
            this.opusSSN2.FHNumberChecked = false;
            this.opusSSN2.FontBold = false;
            this.opusSSN2.FormatCulture = SSNFormatCulture.GetFromBuild;
            this.opusSSN2.HNumberChecked = false;
            this.opusSSN2.Location = new System.Drawing.Point(377, 24);
            this.opusSSN2.Name = "opusSSN2";
            this.opusSSN2.SamordNumberChecked = false;
            this.opusSSN2.Size = new System.Drawing.Size(118, 20);
            this.opusSSN2.SSNControl = SSNControlType.SSN;
            this.opusSSN2.TabIndex = 1;
            // 
            // txtCompanyName
            // 
            this.errorProvider.SetAllowEmpty(this.txtCompanyName, true);
            this.txtCompanyName.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.errorProvider.SetFieldType(this.txtCompanyName, OPUS.UI.General.FieldType.Text);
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
            this.lblCompanyName.BorderColor = System.Drawing.Color.Black;
            this.lblCompanyName.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblCompanyName.BorderWidth = 1;
            this.lblCompanyName.Location = new System.Drawing.Point(76, 8);
            this.lblCompanyName.Name = "lblCompanyName";
            this.lblCompanyName.Size = new System.Drawing.Size(150, 16);
            this.lblCompanyName.TabIndex = 16;
            this.lblCompanyName.Text = "Companyname";
            this.lblCompanyName.Visible = false;
            // 
            // lblTitle2
            // 
            this.lblTitle2.BorderColor = System.Drawing.Color.Black;
            this.lblTitle2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D;
            this.lblTitle2.BorderWidth = 1;
            this.lblTitle2.Location = new System.Drawing.Point(76, 8);
            this.lblTitle2.Name = "lblTitle2";
            this.lblTitle2.Size = new System.Drawing.Size(150, 16);
            this.lblTitle2.TabIndex = 18;
            this.lblTitle2.Text = "Title";
            // 
            // txtTitle2
            // 
            this.errorProvider.SetAllowEmpty(this.txtTitle2, true);
            this.txtTitle2.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.errorProvider.SetFieldType(this.txtTitle2, OPUS.UI.General.FieldType.Text);
            this.txtTitle2.Location = new System.Drawing.Point(76, 24);
            this.txtTitle2.MaxLength = 50;
            this.errorProvider.SetMaxSize(this.txtTitle2, 0);
            this.errorProvider.SetMinSize(this.txtTitle2, 0);
            this.txtTitle2.Name = "txtTitle2";
            this.txtTitle2.Size = new System.Drawing.Size(150, 20);
            this.txtTitle2.TabIndex = 17;
            this.txtTitle2.TextChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // chkDeactives2
            // 
            this.chkDeactives2.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.chkDeactives2.DockingControl = null;
            this.chkDeactives2.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.chkDeactives2.Location = new System.Drawing.Point(48, 524);
            this.chkDeactives2.Name = "chkDeactives2";
            this.chkDeactives2.Size = new System.Drawing.Size(200, 16);
            this.chkDeactives2.TabIndex = 149;
            this.chkDeactives2.Text = "Include deactivated/deceased";
            this.chkDeactives2.CheckedChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // cmdDuplContinue
            // 
            this.cmdDuplContinue.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdDuplContinue.BackColor = System.Drawing.Color.Transparent;
            this.cmdDuplContinue.DockingControl = null;
            this.cmdDuplContinue.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdDuplContinue.Location = new System.Drawing.Point(735, 516);
            this.cmdDuplContinue.Name = "cmdDuplContinue";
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
            this.cmdDuplChoose.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdDuplChoose.Location = new System.Drawing.Point(814, 516);
            this.cmdDuplChoose.Name = "cmdDuplChoose";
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
            this.cmdDuplCancel.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdDuplCancel.Location = new System.Drawing.Point(922, 516);
            this.cmdDuplCancel.Name = "cmdDuplCancel";
            this.cmdDuplCancel.Size = new System.Drawing.Size(76, 24);
            this.cmdDuplCancel.TabIndex = 150;
            this.cmdDuplCancel.Text = "Cancel";
            this.cmdDuplCancel.UseVisualStyleBackColor = false;
            this.cmdDuplCancel.Visible = false;
            this.cmdDuplCancel.Click += new System.EventHandler(this.cmdDuplCancel_Click);
            // 
            // grpRegistratedWith
            // 
            this.grpRegistratedWith.Controls.Add(this.cboBusiness);
            this.grpRegistratedWith.Controls.Add(this.cboProvider);
            this.grpRegistratedWith.Controls.Add(this.lblProvider);
            this.grpRegistratedWith.Controls.Add(this.lblBusiness);
            this.grpRegistratedWith.Controls.Add(this.chkShowActive);
            this.grpRegistratedWith.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.grpRegistratedWith.ForeColor = System.Drawing.SystemColors.ControlText;
            this.grpRegistratedWith.Location = new System.Drawing.Point(391, 3);
            this.grpRegistratedWith.Name = "grpRegistratedWith";
            this.grpRegistratedWith.Size = new System.Drawing.Size(609, 57);
            this.grpRegistratedWith.TabIndex = 153;
            this.grpRegistratedWith.TabStop = false;
            this.grpRegistratedWith.Text = "Registrated with";
            this.grpRegistratedWith.Visible = false;
            // 
            // cboBusiness
            // 
            this.errorProvider.SetAllowEmpty(this.cboBusiness, true);
            this.cboBusiness.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboBusiness, OPUS.UI.General.FieldType.Text);
            this.cboBusiness.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cboBusiness.FormattingEnabled = true;
            this.cboBusiness.IntegralHeight = false;
            this.cboBusiness.Location = new System.Drawing.Point(9, 31);
            this.errorProvider.SetMaxSize(this.cboBusiness, 0);
            this.errorProvider.SetMinSize(this.cboBusiness, 0);
            this.cboBusiness.Name = "cboBusiness";
            this.cboBusiness.Size = new System.Drawing.Size(292, 21);
            this.cboBusiness.TabIndex = 0;
            this.cboBusiness.SelectedIndexChanged += new System.EventHandler(this.cboBusiness_SelectedIndexChanged);
            // 
            // cboProvider
            // 
            this.errorProvider.SetAllowEmpty(this.cboProvider, true);
            this.cboProvider.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList;
            this.errorProvider.SetFieldType(this.cboProvider, OPUS.UI.General.FieldType.Text);
            this.cboProvider.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.cboProvider.FormattingEnabled = true;
            this.cboProvider.IntegralHeight = false;
            this.cboProvider.Location = new System.Drawing.Point(306, 31);
            this.errorProvider.SetMaxSize(this.cboProvider, 0);
            this.errorProvider.SetMinSize(this.cboProvider, 0);
            this.cboProvider.Name = "cboProvider";
            this.cboProvider.Size = new System.Drawing.Size(297, 21);
            this.cboProvider.TabIndex = 1;
            this.cboProvider.SelectedIndexChanged += new System.EventHandler(this.cboProvider_SelectedIndexChanged);
            // 
            // lblProvider
            // 
            this.lblProvider.BorderColor = System.Drawing.Color.Black;
            this.lblProvider.BorderWidth = 1;
            this.lblProvider.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblProvider.Location = new System.Drawing.Point(305, 15);
            this.lblProvider.Name = "lblProvider";
            this.lblProvider.Size = new System.Drawing.Size(95, 16);
            this.lblProvider.TabIndex = 4;
            this.lblProvider.Text = "Provider";
            // 
            // lblBusiness
            // 
            this.lblBusiness.BorderColor = System.Drawing.Color.Black;
            this.lblBusiness.BorderWidth = 1;
            this.lblBusiness.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblBusiness.Location = new System.Drawing.Point(8, 15);
            this.lblBusiness.Name = "lblBusiness";
            this.lblBusiness.Size = new System.Drawing.Size(142, 16);
            this.lblBusiness.TabIndex = 3;
            this.lblBusiness.Text = "Business";
            // 
            // chkShowActive
            // 
            this.chkShowActive.DockingControl = null;
            this.chkShowActive.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.chkShowActive.Location = new System.Drawing.Point(409, 13);
            this.chkShowActive.Name = "chkShowActive";
            this.chkShowActive.Size = new System.Drawing.Size(133, 18);
            this.chkShowActive.TabIndex = 2;
            this.chkShowActive.Text = "Only show active";
            this.chkShowActive.UseVisualStyleBackColor = true;
            this.chkShowActive.CheckedChanged += new System.EventHandler(this.chkShowActive_CheckedChanged);
            // 
            // grpShow
            // 
            this.grpShow.Controls.Add(this.cboSearchCustomer);
            this.grpShow.Controls.Add(this.cmdNew);
            this.grpShow.Controls.Add(this.cmdEdit);
            this.grpShow.Controls.Add(this.cmdEditAll);
            this.grpShow.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.grpShow.ForeColor = System.Drawing.SystemColors.ControlText;
            this.grpShow.Location = new System.Drawing.Point(8, 3);
            this.grpShow.Name = "grpShow";
            this.grpShow.Size = new System.Drawing.Size(377, 57);
            this.grpShow.TabIndex = 154;
            this.grpShow.TabStop = false;
            this.grpShow.Text = "Show";
            // 
            // txtDuplicate
            // 
            this.txtDuplicate.AutoSize = true;
            this.txtDuplicate.BorderColor = System.Drawing.Color.Black;
            this.txtDuplicate.BorderWidth = 1;
            this.txtDuplicate.Location = new System.Drawing.Point(8, 3);
            this.txtDuplicate.Name = "txtDuplicate";
            this.txtDuplicate.Size = new System.Drawing.Size(63, 13);
            this.txtDuplicate.TabIndex = 145;
            this.txtDuplicate.Text = "txtDuplicate";
            this.txtDuplicate.Visible = false;
            // 
            // cmdMaster
            // 
            this.cmdMaster.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdMaster.BackColor = System.Drawing.Color.Transparent;
            this.cmdMaster.DockingControl = null;
            this.cmdMaster.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdMaster.Location = new System.Drawing.Point(656, 517);
            this.cmdMaster.Name = "cmdMaster";
            this.cmdMaster.Size = new System.Drawing.Size(76, 24);
            this.cmdMaster.TabIndex = 155;
            this.cmdMaster.Text = "Master";
            this.cmdMaster.UseVisualStyleBackColor = false;
            this.cmdMaster.Visible = false;
            this.cmdMaster.Click += new System.EventHandler(this.cmdMaster_Click);
            // 
            // cmdPopulationRegister
            // 
            this.cmdPopulationRegister.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdPopulationRegister.BackColor = System.Drawing.Color.Transparent;
            this.cmdPopulationRegister.DockingControl = null;
            this.cmdPopulationRegister.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdPopulationRegister.Location = new System.Drawing.Point(532, 517);
            this.cmdPopulationRegister.Name = "cmdPopulationRegister";
            this.cmdPopulationRegister.Size = new System.Drawing.Size(121, 24);
            this.cmdPopulationRegister.TabIndex = 156;
            this.cmdPopulationRegister.Text = "Population register";
            this.cmdPopulationRegister.UseVisualStyleBackColor = false;
            this.cmdPopulationRegister.Visible = false;
            this.cmdPopulationRegister.Click += new System.EventHandler(this.cmdPopulationRegister_Click);
            // 
            // chkGuardian
            // 
            this.chkGuardian.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.chkGuardian.DockingControl = null;
            this.chkGuardian.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.chkGuardian.Location = new System.Drawing.Point(254, 524);
            this.chkGuardian.Name = "chkGuardian";
            this.chkGuardian.Size = new System.Drawing.Size(131, 16);
            this.chkGuardian.TabIndex = 157;
            this.chkGuardian.Text = "Search guardian";
            this.chkGuardian.CheckedChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // cmdSearchPRIVILIX
            // 
            this.cmdSearchPRIVILIX.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right)));
            this.cmdSearchPRIVILIX.BackColor = System.Drawing.Color.Transparent;
            this.cmdSearchPRIVILIX.DockingControl = null;
            this.cmdSearchPRIVILIX.ImeMode = System.Windows.Forms.ImeMode.NoControl;
            this.cmdSearchPRIVILIX.Location = new System.Drawing.Point(405, 517);
            this.cmdSearchPRIVILIX.Name = "cmdSearchPRIVILIX";
            this.cmdSearchPRIVILIX.Size = new System.Drawing.Size(121, 24);
            this.cmdSearchPRIVILIX.TabIndex = 158;
            this.cmdSearchPRIVILIX.Text = "Search i PRIVILIX";
            this.cmdSearchPRIVILIX.UseVisualStyleBackColor = false;
            this.cmdSearchPRIVILIX.Visible = false;
            this.cmdSearchPRIVILIX.Click += new System.EventHandler(this.cmdSearchPRIVILIX_Click);
            // 
            // chkAddressProtection
            // 
            this.chkAddressProtection.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.chkAddressProtection.DockingControl = null;
            this.chkAddressProtection.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.chkAddressProtection.Location = new System.Drawing.Point(391, 524);
            this.chkAddressProtection.Name = "chkAddressProtection";
            this.chkAddressProtection.Size = new System.Drawing.Size(125, 16);
            this.chkAddressProtection.TabIndex = 159;
            this.chkAddressProtection.Text = "Address block";
            this.chkAddressProtection.Visible = false;
            // 
            // chkMerged
            // 
            this.chkMerged.Anchor = ((System.Windows.Forms.AnchorStyles)((System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left)));
            this.chkMerged.DockingControl = null;
            this.chkMerged.Font = new System.Drawing.Font("Tahoma", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.chkMerged.Location = new System.Drawing.Point(48, 543);
            this.chkMerged.Name = "chkMerged";
            this.chkMerged.Size = new System.Drawing.Size(200, 17);
            this.chkMerged.TabIndex = 160;
            this.chkMerged.Text = "Merged";
            this.chkMerged.CheckedChanged += new System.EventHandler(this.SearchCriteriaChanged);
            // 
            // frmSearch
            // 
            this.AutoScaleBaseSize = new System.Drawing.Size(5, 13);
            this.ClientSize = new System.Drawing.Size(1008, 561);
            this.Controls.Add(this.chkMerged);
            this.Controls.Add(this.cmdSearchPRIVILIX);
            this.Controls.Add(this.chkAddressProtection);
            this.Controls.Add(this.chkGuardian);
            this.Controls.Add(this.cmdPopulationRegister);
            this.Controls.Add(this.cmdMaster);
            this.Controls.Add(this.grpShow);
            this.Controls.Add(this.grpRegistratedWith);
            this.Controls.Add(this.chkDeactives2);
            this.Controls.Add(this.cmdTool);
            this.Controls.Add(this.cmdReset);
            this.Controls.Add(this.cmdChoose);
            this.Controls.Add(this.cmdClose);
            this.Controls.Add(this.panelSearch);
            this.Controls.Add(this.gridSearch);
            this.Controls.Add(this.cmdDuplContinue);
            this.Controls.Add(this.cmdDuplChoose);
            this.Controls.Add(this.cmdDuplCancel);
            this.Controls.Add(this.grpSearchAdvanced);
            this.Controls.Add(this.txtDuplicate);
            this.Icon = ((System.Drawing.Icon)(resources.GetObject("$this.Icon")));
            this.Name = "frmSearch";
            this.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent;
            this.Text = "Search";
            this.Activated += new System.EventHandler(this.frmSearch_Activated);
            this.Load += new System.EventHandler(this.frmSearch_Load);
            this.KeyDown += new System.Windows.Forms.KeyEventHandler(this.frmSearch_KeyDown);
            ((System.ComponentModel.ISupportInitialize)(this.errorProvider)).EndInit();
            this.grpSearchAdvanced.ResumeLayout(false);
            this.grpSearchAdvanced.PerformLayout();
            ((System.ComponentModel.ISupportInitialize)(this.gridSearch)).EndInit();
            this.panelSearch.ResumeLayout(false);
            this.panelSearch.PerformLayout();
            this.grpRegistratedWith.ResumeLayout(false);
            this.grpShow.ResumeLayout(false);
            this.ResumeLayout(false);
            this.PerformLayout();
        }

        #endregion

        /// <summary>
        /// Initialize runs on Load, so SearchActor and searchType must be set by the host before
        /// the form is shown.
        /// </summary>
        private void frmSearch_Load(object sender, System.EventArgs e)
        {
            Initialize();
        }

        #region Properties

        /// <summary>
        /// Setting this before Load does not change the layout, because Initialize calls SetMode,
        /// which sets it back to false.
        /// </summary>
        protected internal bool AdvancedView
        {
            get { return _advancedView; }
            set { _advancedView = value; }
        }

        /// <summary>
        /// Read by Initialize, SetCursor, SetButtonText and the formatting handler. Change it only
        /// before calling Initialize again, so the shown fields keep matching the actor.
        /// </summary>
        protected internal OPUS.Data.Main.ActorType SearchActor
        {
            get { return _searchActor; }
            set { _searchActor = value; }
        }

        protected internal bool SsnSearchMode
        {
            get { return _ssnSearchMode; }
            set { _ssnSearchMode = value; }
        }

        /// <summary>
        /// Marks the current result as coming from PRIVILIX. This turns off the red protected colour and
        /// changes the message shown when nothing is found.
        /// </summary>
        protected internal bool PRIVILIXSearch
        {
            get { return _privilixSearch; }
            set { _privilixSearch = value; }
        }

        #endregion Properties

        #region eventsHandlers

        /// <summary>
        /// Only raises CloseButton_Click. The button's DialogResult of Cancel is what closes the
        /// form when it is shown modally.
        /// </summary>
        private void cmdClose_Click(System.Object sender, System.EventArgs e)
        {
            CloseButton_Click(sender, e);
        }

        /// <summary>
        /// The performance feature starts before the host handles the choice and ends after the
        /// button states are refreshed, so the logged span covers the host's work.
        /// </summary>
        private void cmdChoose_Click(System.Object sender, System.EventArgs e)
        {
            PerformanceLogger.Instance.FeatureStarted("SelectPatient", "cmdChoose_Click");
            ChooseButton_Click(sender, e);
            SetEnabled();
            PerformanceLogger.Instance.FeatureEnded("cmdChoose_Click");
        }


        /// <summary>
        /// SearchCriteriaChanged is called directly, with the Reset button as sender, so the Edit
        /// buttons are recomputed for the cleared grid state.
        /// </summary>
        private void cmdReset_Click(System.Object sender, System.EventArgs e)
        {            
            ResetData(sender, e);
            SearchCriteriaChanged(sender, e);
         }

        private void cmdNew_Click(object sender, EventArgs e)
        {
            NewButton_Click(sender, e);
        }

        private void cmdEdit_Click(object sender, EventArgs e)
        {
            EditButton_Click(sender, e);
        }

        private void cmdEditAll_Click(object sender, EventArgs e)
        {
            EditAllButton_Click(sender, e);
        }

        /// <summary>
        /// Order matters here. The criteria change is raised first, then the host switches the
        /// search kind, and only then is cmdNew given the permission that fits the new selection.
        /// </summary>
        private void cboSearchCustomer_SelectedIndexChanged(System.Object sender, System.EventArgs e)
        {           
            SearchCriteriaChanged(sender, e);
            ChangeCustomerSearch(sender, e);
            SetPermissionCboSearchCustomer();
        }

        /// <summary>
        /// A click may change the selected row, so the enabled state of Edit is recomputed.
        /// </summary>
        private void gridSearch_Click(object sender, EventArgs e)
        {
            SetEnabled();
        }

        /// <summary>
        /// Double-click is passed to the host. Enter on the grid goes through the Select button
        /// instead (gridSearch_KeyDown).
        /// </summary>
        private void gridSearch_DoubleClick(object sender, EventArgs e)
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

        /// <summary>
        /// Raises the criteria change first and TabIfMaxLength second, so the host sees the new SSN
        /// before focus may move on.
        /// </summary>
        private void SSN_Changed(object sender, EventArgs e)
        {
            SearchCriteriaChanged(sender, e);
            TabIfMaxLength(sender, e);
        }

        /// <summary>
        /// Shared handler for all criteria controls. The host reacts to the change before
        /// SetEnabled reads the grid again.
        /// </summary>
        private void SearchCriteriaChanged(object sender, System.EventArgs e)
        {
            SearchCriteria_Changed(sender, e);
            SetEnabled();
        }
        #endregion

        /// <summary>
        /// Edit needs a selected row; Edit list needs at least one row and one column. After an
        /// empty result, for example, both stay disabled.
        /// </summary>
        private void SetEnabled()
        {
            if (gridSearch.SelectedRows.Count > 0)
                permissionProvider.SetState(cmdEdit, true);
            else
                permissionProvider.SetState(cmdEdit, false);

            if (gridSearch.RowCount != 0 && gridSearch.Columns.Count != 0)
                permissionProvider.SetState(cmdEditAll, true);
            else
                permissionProvider.SetState(cmdEditAll, false);
            
            // The states set above are passed to permissionProvider and applied together in one
            // call.
            permissionProvider.ApplyPermissions();
        }

        /// <summary>
        /// Points cmdNew at the entity and permission that fit the chosen search kind. Customer
        /// number uses patient registration with Register, Unknown uses person with Create, and
        /// anything else uses vendor with Read.
        /// </summary>
        private void SetPermissionCboSearchCustomer()
        {
            // A null selection or an item that is not a CboItemOpus throws here, so call this only
            // after the combo has a selected item.
            int selectedCustomerType = ((CboItemOpus)cboSearchCustomer.SelectedItem).ID;
            bool searchByCustomerNumber = false;

            switch (selectedCustomerType)
            {
                case (int)FrmSearchComboItem.CustomerNumber:                    
                    SetPatientRegistrationPermission();
                    searchByCustomerNumber = true;
                    break;
                case (int)FrmSearchComboItem.Unknown:                    
                    SetHomePermission();
                    break;
                default:                    
                    SetPermissionOnCmdNew();
                    break;
            }

            // In Norway the PRIVILIX button is shown only for a customer-number search. In other
            // countries its visibility is left as it is.
            if(_opusCountry == OPUS.Main.OpusCountry.Norway)
                cmdSearchPRIVILIX.Visible = searchByCustomerNumber;
            
            // The three cmdNew setters below leave applying to the caller, so this single
            // ApplyPermissions makes the switch result take effect.
            permissionProvider.ApplyPermissions();
        }

        private void SetHomePermission()
        {
            permissionProvider.SetEntity(cmdNew, Entity.Uiperson);
            permissionProvider.SetPermission(cmdNew, Permission.Create);
            permissionProvider.SetState(cmdNew, true);
        }

        private void SetPatientRegistrationPermission()
        {
            permissionProvider.SetEntity(cmdNew, Entity.UiPatientRegistration);
            permissionProvider.SetPermission(cmdNew, Permission.Register);
            permissionProvider.SetState(cmdNew, true);
        }

        /// <summary>
        /// Also the fallback branch of SetPermissionCboSearchCustomer. Like the two methods above
        /// it, it does not apply permissions itself.
        /// </summary>
        internal void SetPermissionOnCmdNew()
        {
            permissionProvider.SetEntity(cmdNew, Entity.UiVendor);
            permissionProvider.SetPermission(cmdNew, Permission.Read);
            permissionProvider.SetState(cmdNew, true);
        }

        /// <summary>
        /// Initial rules. New uses patient registration with Create. Edit and Edit list use Update
        /// but stay disabled until SetEnabled finds rows. Population register and PRIVILIX search
        /// need Read. Initialize later sets the visibility of some of these buttons straight from
        /// permissions.
        /// </summary>
        private void SetPermissions()
        {
            //cmdNew if search for customernumbber
            permissionProvider.SetEntity(cmdNew, Entity.UiPatientRegistration);
            permissionProvider.SetPermission(cmdNew, Permission.Create);
            permissionProvider.SetState(cmdNew, true);

            permissionProvider.SetEntity(cmdEdit, Entity.UiPatientRegistration);
            permissionProvider.SetPermission(cmdEdit, Permission.Update);
            permissionProvider.SetState(cmdEdit, false);

            //EditList
            permissionProvider.SetEntity(cmdEditAll, Entity.UiPatientRegistration);
            permissionProvider.SetPermission(cmdEditAll, Permission.Update);
            permissionProvider.SetState(cmdEditAll, false);

            permissionProvider.SetEntity(cmdPopulationRegister, Entity.UiSocialPatient);
            permissionProvider.SetPermission(cmdPopulationRegister, Permission.Read);
            permissionProvider.SetState(cmdPopulationRegister, true);

            permissionProvider.SetEntity(cmdSearchPRIVILIX, Entity.UiSearchGlobalPasient);
            permissionProvider.SetPermission(cmdSearchPRIVILIX, Permission.Read);
            permissionProvider.SetState(cmdSearchPRIVILIX, true);

        }



        /// <summary>
        /// Replaces designer texts with resource strings. Both address labels join the address and
        /// e-mail texts with a slash, and Close gets the Cancel text. Any exception is swallowed:
        /// texts assigned before the failing line stay, and later ones keep their designer value.
        /// </summary>
        public override void Translate()
        {
            try
            {
                this.Text = OPUS.UI.Main.Properties.Resources.frmSearch_Text;
                cmdChoose.Text = OPUS.UI.General.Properties.Resources.cmdChoose_Text;
                cmdClose.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
                cmdReset.Text = OPUS.UI.General.Properties.Resources.cmdReset_Text;                
                cmdNew.Text = OPUS.UI.General.Properties.Resources.cmdNew_Text;
                cmdEdit.Text = OPUS.UI.General.Properties.Resources.cmdEdit_Text;
                cmdDuplCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
                cmdDuplChoose.Text = OPUS.UI.General.Properties.Resources.cmdChoose_Text;
                cmdDuplCancel.Text = OPUS.UI.General.Properties.Resources.cmdCancel_Text;
                cmdDuplContinue.Text = OPUS.UI.General.Properties.Resources.cmdContinue_Text;

                grpSearchAdvanced.Text = OPUS.UI.Main.Properties.Resources.frmSearch_grpSearchAdvanced_Text;
                lblPreLastName.Text = OPUS.UI.Main.Properties.Resources.frmSearch_lblPreLastName_Text;
                chkDeactives.Text = OPUS.UI.Main.Properties.Resources.frmSearch_chkDeactives_Text;
                lblAddress.Text = OPUS.UI.General.Properties.Resources.ResText_Address + "/" + OPUS.UI.General.Properties.Resources.ResText_Email;
                lblPostalCode.Text = OPUS.UI.General.Properties.Resources.ResText_PostalCode;
                lblPhone.Text = OPUS.UI.General.Properties.Resources.ResText_Phone;
                lblSSN.Text = OPUS.UI.General.Properties.Resources.ResText_SSN;
                lblFirstName.Text = OPUS.UI.General.Properties.Resources.ResText_FirstName;
                lblLastName.Text = OPUS.UI.General.Properties.Resources.ResText_LastName;
                lblCustNo.Text = OPUS.UI.General.Properties.Resources.ResText_PatientNo;
                cmdEditAll.Text = OPUS.UI.Main.Properties.Resources.frmSearch_cmdEditAll_Text;

                lblPreLastName2.Text = OPUS.UI.Main.Properties.Resources.frmSearch_lblPreLastName2_Text;
                lblPostalCode2.Text = OPUS.UI.General.Properties.Resources.ResText_PostalCode;
                lblAddress2.Text = OPUS.UI.General.Properties.Resources.ResText_Address + "/" + OPUS.UI.General.Properties.Resources.ResText_Email;                
                lblPhone2.Text = OPUS.UI.General.Properties.Resources.ResText_Phone;
                lblSSN2.Text = OPUS.UI.General.Properties.Resources.ResText_SSN;
                lblLastName2.Text = OPUS.UI.General.Properties.Resources.ResText_LastName;
                lblFirstName2.Text = OPUS.UI.General.Properties.Resources.ResText_FirstName;
                lblCustNo2.Text = OPUS.UI.General.Properties.Resources.ResText_PatientNo;
                chkDeactives2.Text = OPUS.UI.Main.Properties.Resources.frmSearch_chkDeactives_Text;
                lblCompanyName.Text = OPUS.UI.General.Properties.Resources.ResText_CompanyName;
                grpShow.Text = OPUS.UI.Main.Properties.Resources.frmSearch_grpShow_Text;
                
                grpRegistratedWith.Text = OPUS.UI.Main.Properties.Resources.frmSearch_grpRegistratedWith_Text;
                lblBusiness.Text = OPUS.UI.General.Properties.Resources.ResText_Business;
                lblProvider.Text = OPUS.UI.General.Properties.Resources.ResText_Employee;
                chkShowActive.Text = OPUS.UI.Main.Properties.Resources.frmSearch_chkShowActive_Text;

                lblTitle2.Text = OPUS.UI.General.Properties.Resources.ResText_Title;
                lblBoxNo.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_grpBoxNo_Text;

                chkGuardian.Text = OPUS.UI.Main.Properties.Resources.frmSearch_chkGuardian_Text;
                chkMerged.Text = OPUS.UI.Main.Properties.Resources.frmPatientBase_chkMerged_Text;
                cmdPopulationRegister.Text = OPUS.UI.Main.Properties.Resources.cmdPopulationRegister_Text;

                cmdSearchPRIVILIX.Text = OPUS.UI.Main.Properties.Resources.cmdSearchHNH_Text;
                chkAddressProtection.Text = OPUS.UI.Main.Properties.Resources.frmSearch_cboAddressProtection;
            }
            catch { }
        }

        /// <summary>
        /// Exceptions from the host are shown through HandleError instead of leaving the event
        /// handler.
        /// </summary>
        private void cboBusiness_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                cboProvider_IndexChanged(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Unlike Business, a provider change counts as a search criterion.
        /// </summary>
        private void cboProvider_SelectedIndexChanged(object sender, EventArgs e)
        {
            try
            {
                SearchCriteriaChanged(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Raises the criteria change before calling the host's show-active delegate; both run
        /// under the same error handler.
        /// </summary>
        private void chkShowActive_CheckedChanged(object sender, EventArgs e)
        {
            try
            {
                SearchCriteriaChanged(sender, e);
                chkShowActive_CheckChanged(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// The three duplicate buttons start hidden. Their clicks go to the host, wrapped in
        /// HandleError like the other combo and checkbox handlers.
        /// </summary>
        private void cmdDuplContinue_Click(object sender, EventArgs e)
        {
            try
            {
                DuplContinue_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cmdDuplChoose_Click(object sender, EventArgs e)
        {
            try
            {
                DuplChoose_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        private void cmdDuplCancel_Click(object sender, EventArgs e)
        {
            try
            {
                DuplCancel_Click(sender, e);
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }


        /// <summary>
        /// Leaves the form in the quick layout whatever the settings say.
        /// </summary>
        private void SetModePatient()
        {
            bool defaultView = (bool)_grpSetting[2].Value;
            AdvancedView = false;
        }

        /// <summary>
        /// Every actor type, Patient or not, ends in SetModePatient, so AdvancedView is false after
        /// each call.
        /// </summary>
        private void SetMode()
        {
            switch (_searchActor)
            {
                case OPUS.Data.Main.ActorType.Patient :
                    SetModePatient();
                    break;
                default:
                    SetModePatient();
                    break;
            }
            
        }

        /// <summary>
        /// Rebuilds the layout for the current SearchActor, then sets permission-based buttons and
        /// focus. SetMode runs first, so IniPatient called from here always takes the quick-panel
        /// branch.
        /// </summary>
        internal void Initialize()
        {
            this.gridSearch.ReadOnly = true;

            SetMode();

            // Hidden here and made visible again only by IniPatient. The business and provider
            // filters therefore appear just for patients, guardians and unmatched actor types.
            grpRegistratedWith.Visible = false;
            SetCaption();

            // Technician gets its own row. Firm-like actors get one wide company-name field.
            // Other, Specialist and Dentist get title and name fields. Patient, Guardian and every
            // other value get the patient layout.
            switch (_searchActor)
            {
                case OPUS.Data.Main.ActorType.Technician:
                    IniTechnician();
                    break;
                case OPUS.Data.Main.ActorType.Vendor:
                case OPUS.Data.Main.ActorType.Home:
                case OPUS.Data.Main.ActorType.Social:
                case OPUS.Data.Main.ActorType.Health:
                case OPUS.Data.Main.ActorType.Municipality:
                case OPUS.Data.Main.ActorType.County:
                case OPUS.Data.Main.ActorType.InsuranceCompany:
                case OPUS.Data.Main.ActorType.SocialInsurance:
                case OPUS.Data.Main.ActorType.SocialInsuranceOffice:
                case OPUS.Data.Main.ActorType.SocialService:
                    IniFirm();
                    break;
                case OPUS.Data.Main.ActorType.Other:
                case OPUS.Data.Main.ActorType.Specialist:
                case OPUS.Data.Main.ActorType.Dentist:
                    IniPerson();
                    break;
                case OPUS.Data.Main.ActorType.Patient: 
                case OPUS.Data.Main.ActorType.Guardian:
                default:
                    IniPatient();
                    break;
            }

            // These buttons are shown or hidden straight from the global permission check,
            // independently of the permissionProvider states set in SetPermissions.
            cmdMaster.Visible = _objGlobal.App.Permission.HasAccess((Entity.UiSearchControlMasterAnnouncementArea), Permission.Read);
            cmdPopulationRegister.Visible = _objGlobal.App.Permission.HasAccess((Entity.UiSearchPopulationRegister), Permission.Read);
            chkAddressProtection.Visible = _objGlobal.Permission.HasAccess((Entity.UiSearchAddressProtected), Permission.Read);
            // chkMerged stays hidden when the layout hid it; only a visible box is tested against
            // the merge permission.
            chkMerged.Visible = chkMerged.Visible ? _objGlobal.Permission.HasAccess((Entity.UIPatientRegistrationMergePatient), Permission.Read) : false;

            // In Norway the button is shown here for every actor type.
            // SetPermissionCboSearchCustomer later limits it to customer-number searches.
            if (_opusCountry == OPUS.Main.OpusCountry.Norway)
            {
                // In Norway the PRIVILIX button takes the slot of the population register button.
                cmdSearchPRIVILIX.Left = cmdPopulationRegister.Left;
                cmdSearchPRIVILIX.Visible = true;
            }
            
            // Focus is placed last, after every field's visibility is final, since a hidden
            // control cannot take focus.
            SetCursor();
        }

        /// <summary>
        /// The title is the search text plus the actor name in lower case. If the resources read
        /// "Search" and "Technician", a technician search shows "Search technician". Actors without
        /// a case, such as Other, keep the plain title.
        /// </summary>
        private void SetCaption()
        {
            string tempText = "";
            switch (_searchActor)
            {
                case OPUS.Data.Main.ActorType.Social:
                    tempText = OPUS.UI.General.Properties.Resources.ResText_CommunicationParty;
                    break;
                case OPUS.Data.Main.ActorType.Technician:
                    tempText = OPUS.UI.General.Properties.Resources.ResText_Technician;
                    break;
                case OPUS.Data.Main.ActorType.Home:
                    tempText = OPUS.UI.General.Properties.Resources.ResText_ActorType_Home;
                    break;
                case OPUS.Data.Main.ActorType.Health:
                    tempText = OPUS.UI.General.Properties.Resources.ResText_HealtCenter.ToLower();
                    break;
                case OPUS.Data.Main.ActorType.Enterprise:
                    tempText = OPUS.UI.General.Properties.Resources.ResText_Enterprise;
                    break;
                case OPUS.Data.Main.ActorType.Business:
                    tempText = OPUS.UI.General.Properties.Resources.ResText_Business;
                    break;
                case OPUS.Data.Main.ActorType.Employee:
                    tempText = OPUS.UI.General.Properties.Resources.ResText_Employee;
                    break;
                case OPUS.Data.Main.ActorType.Vendor:
                    tempText = OPUS.UI.General.Properties.Resources.ResText_Company;
                    break;
                case OPUS.Data.Main.ActorType.Municipality:
                    tempText = OPUS.UI.General.Properties.Resources.ResText_Municipality;
                    break;
                case OPUS.Data.Main.ActorType.County:
                    tempText = OPUS.UI.General.Properties.Resources.ResText_County;
                    break;                
                case OPUS.Data.Main.ActorType.InsuranceCompany:
                    tempText = OPUS.UI.General.Properties.Resources.ResText_InsuranceCompany;
                    break;
                case OPUS.Data.Main.ActorType.SocialInsurance:
                    tempText = OPUS.UI.General.Properties.Resources.ResText_SocialInsurance;
                    break;
                case OPUS.Data.Main.ActorType.SocialInsuranceOffice:
                    tempText = OPUS.UI.General.Properties.Resources.ResText_SocialInsuranceOffice;
                    break;
                case OPUS.Data.Main.ActorType.Dentist:
                    tempText = OPUS.UI.General.Properties.Resources.ResText_Dentist;
                    // When the application's minor type is Dentist, the caption uses the
                    // dentist-doctor text instead.
                    if(OPUS.Global.OpusGlobal.Instance().App.MinorType == OPUS.Main.MinorApplicationType.Dentist)
                        tempText = OPUS.UI.General.Properties.Resources.ResText_DentistDoctor;
                    break;
                case OPUS.Data.Main.ActorType.Specialist:
                    tempText = OPUS.UI.General.Properties.Resources.ResText_Specialist;
                    break;
                case OPUS.Data.Main.ActorType.SocialService:
                    tempText = OPUS.UI.General.Properties.Resources.ResText_SocialService;
                    break;
                case OPUS.Data.Main.ActorType.Patient:
                    tempText = OPUS.UI.General.Properties.Resources.ResText_Patient; 
                    break;
                case OPUS.Data.Main.ActorType.Guardian:
                    tempText = OPUS.UI.General.Properties.Resources.ResText_Guardian;
                    break;
                default:
                    tempText = "";
                    break;
            }

            if (tempText != "")
                this.Text = string.Format("{0} {1}", OPUS.UI.Main.Properties.Resources.frmSearch_Text, tempText.ToLower());
            else
                this.Text = OPUS.UI.Main.Properties.Resources.frmSearch_Text;
        }

        /// <summary>
        /// Chooses the focus rule by actor. For persons and patients it first refills the SSN
        /// century and the deactivated checkboxes from settings, except while the form is only
        /// being reactivated.
        /// </summary>
        internal void SetCursor()
        {
            switch (_searchActor)
            {
                case OPUS.Data.Main.ActorType.Vendor: 
                case OPUS.Data.Main.ActorType.Home:
                case OPUS.Data.Main.ActorType.Social:
                case OPUS.Data.Main.ActorType.Health:
                case OPUS.Data.Main.ActorType.Municipality:
                case OPUS.Data.Main.ActorType.County:
                case OPUS.Data.Main.ActorType.InsuranceCompany:
                case OPUS.Data.Main.ActorType.SocialInsurance:
                case OPUS.Data.Main.ActorType.SocialInsuranceOffice:
                case OPUS.Data.Main.ActorType.SocialService:
                    SetCursorFirm();
                    break;
                case OPUS.Data.Main.ActorType.Technician:
                    SetCursorTechnician();
                    break;
                case OPUS.Data.Main.ActorType.Specialist:
                case OPUS.Data.Main.ActorType.Dentist:
                    SetCursorPerson();
                    if (!_activating)
                    {
                        SetYearCentury();
                        setChkDeactives();
                    }
                    break;
                case OPUS.Data.Main.ActorType.Patient:
                case OPUS.Data.Main.ActorType.Guardian:
                default:
                    // The century is filled before SetCursorPatient, which then sets the
                    // AutoCentury and tab-stop options and moves focus.
                    if (!_activating)
                    {
                        SetYearCentury();
                        setChkDeactives();
                    }
                    SetCursorPatient();
                    break;
            }
        }

        /// <summary>
        /// Sets the Select button text to the choose text plus the actor name. Home, Enterprise,
        /// Business, Employee, Guardian and unmatched actors all share the patient wording.
        /// </summary>
        internal void SetButtonText()
        {
            switch (_searchActor)
            {
                case OPUS.Data.Main.ActorType.Social:   
                case OPUS.Data.Main.ActorType.Health:
                case OPUS.Data.Main.ActorType.Vendor:
                case OPUS.Data.Main.ActorType.Municipality:
                case OPUS.Data.Main.ActorType.County:
                case OPUS.Data.Main.ActorType.InsuranceCompany:
                case OPUS.Data.Main.ActorType.SocialService:
                case OPUS.Data.Main.ActorType.SocialInsuranceOffice:
                case OPUS.Data.Main.ActorType.SocialInsurance:
                    SetButtonTextFirm();
                    break;
                case OPUS.Data.Main.ActorType.Technician:
                    SetButtonTextTechnician();
                    break;
                case OPUS.Data.Main.ActorType.Dentist:
                case OPUS.Data.Main.ActorType.Specialist:
                    SetButtonTextPerson();
                    break;
                case OPUS.Data.Main.ActorType.Home:
                case OPUS.Data.Main.ActorType.Enterprise:
                case OPUS.Data.Main.ActorType.Business:
                case OPUS.Data.Main.ActorType.Employee:
                case OPUS.Data.Main.ActorType.Patient:
                case OPUS.Data.Main.ActorType.Guardian:
                    SetButtonTextPatient();
                    break;
                default:
                    SetButtonTextPatient();
                    break;
            }
        }

        /// <summary>
        /// Rebuilds the grid for a patient result. It adds a computed SSN column to the Patient
        /// table, assigns the column indexes, creates matching grid columns, hides the helper ones,
        /// handles an empty result and binds the table. A non-null dsSearchResult must contain a
        /// Patient table.
        /// </summary>
        internal void DisplayResultPatient(DataSet dsSearchResult)
        {
            System.Data.DataTable table = null;
            // The grid stays hidden while its columns are rebuilt and is shown again at the end,
            // also when nothing is bound.
            gridSearch.Visible = false;

            gridSearch.Columns.Clear();
            // Only the columns created below appear; the table's own columns are not generated
            // automatically.
            gridSearch.AutoGenerateColumns = false;
            gridSearch.ColumnHeadersVisible = true;

            // Add new colums:
            DataColumn c = new System.Data.DataColumn();
            c.ColumnName = "SSN";
            c.DataType = System.Type.GetType("System.String");
            c.AllowDBNull = true;
            // The DataColumn expression copies DisplayedPersonalNo, so the grid can bind an SSN
            // column that the result table itself does not carry.
            c.Expression = "DisplayedPersonalNo";

            if (dsSearchResult != null)
            {
                table = dsSearchResult.Tables["Patient"];
                table.DefaultView.AllowNew = false;
            }

            // Added only when the table lacks it, since adding a second column with the same name
            // throws DuplicateNameException. A reused table keeps the SSN column it already has.
            if (table != null && !table.Columns.Contains("SSN"))
                table.Columns.Add(c);

            // With searchType Normal the counter gives CustID 0, BusinessDisplayedName 1,
            // EmployeeNo 2, CustNo 3, CompanyName 4, LastName 5 and SSN 7. With any other
            // searchType, CompanyName stays 0, LastName becomes 4 and every later index drops by
            // one.
            short i = 0;
            _colType = new ColumnType();
            _colType.CustID = i++;
            _colType.BusinessDisplayedName = i++;
            _colType.EmployeeNo = i++;
            _colType.CustNo = i++;
            if(searchType == OPUS.Global.SearchType.Normal)
                _colType.CompanyName = i++;
            _colType.LastName = i++;
            _colType.FirstName = i++;
            _colType.SSN = i++;
            _colType.PreLastName = i++;
            _colType.PhoneWork = i++;
            _colType.PhoneHome = i++;
            _colType.PhoneFax = i++;
            _colType.PhoneMobile = i++;
            _colType.Address1 = i++;
            _colType.Address2 = i++;
            _colType.PostalCode = i++;
            _colType.City = i++;
            _colType.SchoolName = i++;            
            _colType.BirthDate = i++;
            _colType.DisplayedPersonalNo = i++;
            _colType.DisplayedEmployeeName = i++;   
            _colType.Protected = i++;
            _colType.AddressProtection = i++;
            _colType.BoxNo = i++;
            _colType.RespBusinessID = i++;
            _colType.Locked = i++;
            _colType.Email = i++;            
            _colType.HasDNumber = i++;
            _colType.HasHNumber = i++;
            _colType.HasFHNumber = i++;
            _colType.RegStatus = i++;
            _colType.DateStatus = i++;
            _colType.HasSamordNumber = i++;

            // Columns are created in the same order as the index assignments above, so _colType.X
            // is the position of the column bound to X. A new column needs its index assignment
            // inserted at the matching place.
            gridSearch.OpusCreateColumn("ActorID", "ActorID");
            gridSearch.OpusCreateColumn("BusinessDisplayedName", "Klinikk");
            gridSearch.OpusCreateColumn("EmployeeNo", OPUS.UI.General.Properties.Resources.ResText_EmployeeShort, DataGridViewContentAlignment.MiddleRight);
            gridSearch.OpusCreateColumn("CustomerNo", OPUS.UI.General.Properties.Resources.ResText_PatientNo, DataGridViewContentAlignment.MiddleRight);
            if (searchType == OPUS.Global.SearchType.Normal)
            {
                gridSearch.OpusCreateColumn("CompanyName", OPUS.UI.General.Properties.Resources.ResText_CompanyName, DataGridViewContentAlignment.MiddleRight);
                gridSearch.Columns[_colType.CompanyName].Width = 150;
            }
            gridSearch.OpusCreateColumn("LastName", OPUS.UI.General.Properties.Resources.ResText_LastName);
            gridSearch.OpusCreateColumn("FirstName", OPUS.UI.General.Properties.Resources.ResText_FirstName);
            gridSearch.OpusCreateColumn("SSN", OPUS.UI.General.Properties.Resources.ResText_SSN);
            gridSearch.OpusCreateColumn("PreLastName", OPUS.UI.Main.Properties.Resources.frmSearch_lblPreLastName_Text);
            gridSearch.OpusCreateColumn("Work", OPUS.UI.General.Properties.Resources.ResText_Phone + " (" + OPUS.UI.General.Properties.Resources.ResText_WorkShort + ")");
            gridSearch.OpusCreateColumn("Home", OPUS.UI.General.Properties.Resources.ResText_Phone + " (" + OPUS.UI.General.Properties.Resources.ResText_HomeShort + ")");
            gridSearch.OpusCreateColumn("Fax", OPUS.UI.General.Properties.Resources.ResText_Fax);
            gridSearch.OpusCreateColumn("Mobile", OPUS.UI.General.Properties.Resources.ResText_Mobile);
            gridSearch.OpusCreateColumn("Address1", OPUS.UI.General.Properties.Resources.ResText_Address + " 1");
            gridSearch.OpusCreateColumn("Address2", OPUS.UI.General.Properties.Resources.ResText_Address + " 2");
            gridSearch.OpusCreateColumn("PostalCode", OPUS.UI.General.Properties.Resources.ResText_PostalCode);
            gridSearch.OpusCreateColumn("City", OPUS.UI.General.Properties.Resources.ResText_City);
            gridSearch.OpusCreateColumn("SchoolName", "Krets");
            gridSearch.OpusCreateColumn("BirthDate");
            gridSearch.OpusCreateColumn("DisplayedPersonalNo", "Personalno");
            gridSearch.OpusCreateColumn("EmployeeDisplayedName");
            gridSearch.OpusCreateColumn("Protected");
            gridSearch.OpusCreateColumn("AddressProtection", "AddressProtection");
            gridSearch.OpusCreateColumn("BoxNo", OPUS.UI.Main.Properties.Resources.frmPatientBase_grpBoxNo_Text);
            gridSearch.OpusCreateColumn("RespBusiness_ID", "BusinessID");
            gridSearch.OpusCreateColumn("Locked", "Locked");
            gridSearch.OpusCreateColumn("Email", OPUS.UI.Main.Properties.Resources.ResText_Email);
            gridSearch.OpusCreateColumn("HasDNumber", "HasDNumber");
            gridSearch.OpusCreateColumn("HasHNumber", "HasHNumber");
            gridSearch.OpusCreateColumn("HasFHNumber", "HasFHNumber");
            gridSearch.OpusCreateColumn("RegStatus", "RegStatus");
            gridSearch.OpusCreateColumn("DateStatus", "DateStatus");

            // For applications whose major type is not ODP, the clinic and school district columns
            // are hidden.
            if (OPUS.Global.OpusGlobal.Instance().App.MajorType != OPUS.Main.MajorApplicationType.ODP)
            {
                gridSearch.Columns[_colType.BusinessDisplayedName].Visible = false;
                gridSearch.Columns[_colType.SchoolName].Visible = false;
            }                

            // Helper columns that drive formatting, tooltips and access checks stay in the grid
            // but hidden; the visible ones get fixed widths.
            gridSearch.Columns[_colType.CustID].Visible = false;
            gridSearch.Columns[_colType.RespBusinessID].Visible = false;
            gridSearch.Columns[_colType.EmployeeNo].Width = 40; 
            gridSearch.Columns[_colType.CustNo].Width = 55;
            gridSearch.Columns[_colType.LastName].Width = 90;
            gridSearch.Columns[_colType.FirstName].Width = 90;
            gridSearch.Columns[_colType.SSN].Width = 84;
            gridSearch.Columns[_colType.PreLastName].Width = 100;
            gridSearch.Columns[_colType.PhoneWork].Width = 74;
            gridSearch.Columns[_colType.PhoneHome].Width = 74;
            gridSearch.Columns[_colType.PhoneFax].Visible = false;
            gridSearch.Columns[_colType.PhoneMobile].Width = 74;
            gridSearch.Columns[_colType.Address1].Width = 100;
            gridSearch.Columns[_colType.City].Width = 80;
            gridSearch.Columns[_colType.Address2].Visible = false;
            gridSearch.Columns[_colType.PostalCode].Width = 50;
            gridSearch.Columns[_colType.BirthDate].Visible = false;
            gridSearch.Columns[_colType.DisplayedPersonalNo].Visible = false;
            gridSearch.Columns[_colType.DisplayedEmployeeName].Visible = false;
            gridSearch.Columns[_colType.Protected].Visible = false;
            gridSearch.Columns[_colType.BoxNo].Width = 60;
            gridSearch.Columns[_colType.Locked].Visible = false;
            gridSearch.Columns[_colType.Email].Width = 100;
            gridSearch.Columns[_colType.HasDNumber].Visible = false;
            gridSearch.Columns[_colType.HasHNumber].Visible = false;
            gridSearch.Columns[_colType.HasFHNumber].Visible = false;
            gridSearch.Columns[_colType.RegStatus].Visible = false;
            gridSearch.Columns[_colType.DateStatus].Visible = false;
            gridSearch.Columns[_colType.AddressProtection].Visible = false;
                        

            // An empty result with a full SSN in the quick panel offers to register that person as
            // a new patient. Without a full SSN only a warning is shown. In Norway that warning
            // appears only for PRIVILIX searches.
            if (table != null && table.Rows.Count < 1)
            {                    
                // Only the quick-panel opusSSN2 boxes are checked, not the advanced opusSSN. All
                // five must be non-empty, so a partly typed SSN falls through to the warnings.
                if (opusSSN2.txtSSNCentury.Text != "" && opusSSN2.txtSSNYear.Text != "" && opusSSN2.txtSSNMonth.Text != "" && opusSSN2.txtSSNDay.Text != "" && opusSSN2.txtSSNNo.Text != "")
                {
                    RegisterPatientDialogue();
                }
                else if (PRIVILIXSearch)
                {
                    OPUS.UI.General.UserMessage.ShowWarning(OPUS.UI.Main.Properties.Resources.frmSearch_NoPatientsFoundInPrivilix);
                }
                else if(_opusCountry != OPUS.Main.OpusCountry.Norway)
                {
                    OPUS.UI.General.UserMessage.ShowWarning(OPUS.UI.Main.Properties.Resources.frmSearch_msgNoPatientsFound_Text);
                }
            }

            // The table is bound only for a non-empty result. School names are rewritten first, so
            // the grid shows the rewritten values from the start.
            if (dsSearchResult != null && dsSearchResult.Tables["Patient"].Rows.Count > 0)
            {
                ModifySearchResultForPRIVILIXSchools(ref dsSearchResult);
                gridSearch.DataSource = dsSearchResult.Tables["Patient"];
                SetEnabled();
            }
            gridSearch.Visible = true;
        }

        #region SchoolsFromPRIVILIX
        /// <summary>
        /// Rewrites SchoolName in each row so the grid shows a readable district name, with "
        /// (PRIVILIX)" added when the district came from PRIVILIX.
        /// </summary>
        private void ModifySearchResultForPRIVILIXSchools(ref System.Data.DataSet dsSearchResult)
        {
            string PRIVILIX = " (PRIVILIX)";            

            // The web service is called only for PRIVILIX searches; other searches keep an empty
            // DataSet that has no AnnouncementArea table.
            DataSet AnnouncementSettings = new DataSet();
            // The area settings are fetched only for PRIVILIX searches. Otherwise an empty DataSet is
            // used.
            if (_privilixSearch)
            {
                AnnouncementSettings = OPUS.Global.OpusGlobal.Instance().MainWebService.GetAnnouncementSettings(0);
            }

            // Rows are changed in place in the Patient table, so the table the caller then binds
            // already carries the new SchoolName values.
            foreach (DataRow s in dsSearchResult.Tables["Patient"].Rows)
            {
                // Rows from an PRIVILIX search look up their district by municipality and school name.
                // Rows imported from PRIVILIX earlier already carry the description.
                if (s.Table.Columns.Contains("PRIVILIXSearch"))
                {
                    // The lookup key is Municipality and SchoolName joined without a separator:
                    // "M1" and "S2" give "M1S2". A single matching area with Description "North"
                    // gives "North (PRIVILIX)". No match or several matches leave SchoolName
                    // empty, with no suffix.
                    string masterArea = GetSchoolDistrictDescription(s["Municipality"].ToString() + s["SchoolName"].ToString(), AnnouncementSettings);
                    if (!String.IsNullOrWhiteSpace(masterArea))
                    {
                        masterArea += PRIVILIX;
                    }
                    s["SchoolName"] = masterArea;
                }
                else if (s["ImportedFromPRIVILIX"] != System.DBNull.Value && System.Convert.ToBoolean(s["ImportedFromPRIVILIX"]))
                {
                    // This branch needs the table to have an ImportedFromPRIVILIX column. A DBNull
                    // description turns into an empty string, so such a cell shows only "
                    // (PRIVILIX)". Rows meeting neither condition keep their SchoolName.
                    s["SchoolName"] = s["SchoolDistrictDescription"].ToString() + PRIVILIX;
                }
            }

           
        }

        /// <summary>
        /// Returns the Description of the one AnnouncementArea row whose Area equals the key. A
        /// blank key, no match or more than one match returns an empty string. announcementSettings
        /// must contain an AnnouncementArea table.
        /// </summary>
        private string GetSchoolDistrictDescription(string patientAnnouncementArea, System.Data.DataSet announcementSettings)
        {
            if (!String.IsNullOrWhiteSpace(patientAnnouncementArea))
            {
                // Single quotes are doubled because the key sits inside a quoted DataTable.Select
                // literal; a key a'b becomes 'a''b'.
                DataRow[] AnnouncementAreaRow = announcementSettings.Tables["AnnouncementArea"].Select("Area = '" + patientAnnouncementArea.Replace("'", "''") + "'");

                if (AnnouncementAreaRow.Length == 1)
                {
                    return AnnouncementAreaRow[0]["Description"].ToString();
                }
            }
            return "";
        }
        #endregion

        private void SetButtonTextPatient()
        {
            cmdChoose.Text = string.Format("{0} {1}", OPUS.UI.General.Properties.Resources.cmdChoose_Text, OPUS.UI.General.Properties.Resources.ResText_PatientSmall);
        }

        /// <summary>
        /// Sets the century options and focus for the active layout. SSN search mode wins over both
        /// the advanced and the quick rules.
        /// </summary>
        private void SetCursorPatient()
        {
            if (this._ssnSearchMode)
            {
                this.opusSSN2.txtSSNText.Focus();
                // Select(1, 0) puts the caret after the first character with nothing selected.
                this.opusSSN2.txtSSNText.Select(1, 0);
                return;
            }
            else if (this.AdvancedView)
            {
                // Setting 3: values 0 and 1 take the century box out of the tab order, 2 keeps it
                // tabbable, 3 turns AutoCentury on, and any other value leaves the SSN control as
                // it is.
                byte foc3 = (byte)this._grpSetting[3].Value;
                switch (foc3)
                {
                    case 0:
                        {
                            this.opusSSN.AutoCentury = false;
                            this.opusSSN.txtSSNCentury.TabStop = false;
                            break;
                        }
                    case 1:
                        {
                            this.opusSSN.AutoCentury = false;
                            this.opusSSN.txtSSNCentury.TabStop = false;
                            break;
                        }
                    case 2:
                        {
                            this.opusSSN.AutoCentury = false;
                            this.opusSSN.txtSSNCentury.TabStop = true;
                            break;
                        }
                    case 3:
                        {
                            this.opusSSN.AutoCentury = true;
                            this.opusSSN.txtSSNCentury.TabStop = false;
                            break;
                        }
                    default:
                        break;
                }
                // Setting 1 picks the first field: 0 is customer number, 2 is SSN, and 1 or any
                // other value is last name. Each case returns, so nothing after the switch runs.
                byte foc1 = (byte)this._grpSetting[1].Value;
                switch (foc1)
                {
                    case 0:
                        {
                            this.txtCustNo.Focus();
                            return;
                        }
                    case 1:
                        {
                            this.txtLastName.Focus();
                            return;
                        }
                    case 2:
                        {
                            this.opusSSN.Select();
                            return;
                        }
                    default:
                        {
                            this.txtLastName.Focus();
                            return;
                        }
                }
            }
            else
            {
                byte foc3 = (byte)this._grpSetting[3].Value;
                switch (foc3)
                {
                    case 0:
                        this.opusSSN2.AutoCentury = false;
                        this.opusSSN2.txtSSNCentury.TabStop = false;
                        // With setting 3 at 0 or 1 the day box gets focus first, but the setting-1
                        // switch below then calls Focus on its own field.
                        this.opusSSN2.txtSSNDay.Focus();
                        break;
                    case 1:
                        this.opusSSN2.AutoCentury = false;
                        this.opusSSN2.txtSSNCentury.TabStop = false;
                        this.opusSSN2.txtSSNDay.Focus();
                        break;
                    case 2:
                        this.opusSSN2.AutoCentury = false;
                        this.opusSSN2.txtSSNCentury.TabStop = true;
                        break;
                    case 3:
                        this.opusSSN2.AutoCentury = true;
                        this.opusSSN2.txtSSNCentury.TabStop = false;
                        break;
                    default:
                        break;
                }
                byte foc1 = (byte)this._grpSetting[1].Value;
                switch (foc1)
                {
                    case 0:
                        this.txtCustNo2.Focus();
                        return;
                    case 1:
                        this.txtLastName2.Focus();
                        return;
                    case 2:
                        this.opusSSN2.Focus();
                        return;
                    default:
                        this.txtLastName2.Focus();
                        return;
                }

            }
            

        }

        #region firm
        /// <summary>
        /// Builds the social insurance office grid from the Customer table, with fixed indexes
        /// instead of a counter. dsSearchResult must contain a Customer table. An empty table shows
        /// an information message instead of a warning.
        /// </summary>
        internal void DisplayResultSocialSecurityOffice(System.Data.DataSet dsSearchResult)
        {
            string tableName = "Customer";

            gridSearch.Columns.Clear();
            gridSearch.AutoGenerateColumns = false;
            gridSearch.ColumnHeadersVisible = true;
            System.Data.DataTable table = dsSearchResult.Tables[tableName];
            // Unlike the patient grid, the table is bound before the columns exist and also when
            // it is empty.
            this.gridSearch.DataSource = table;

            _colType = new ColumnType();
            _colType.CustID = 0;
            _colType.CustNo = 1;
            _colType.CompanyName = 2;
            _colType.PhoneWork = 3;
            _colType.PhoneHome = 4;
            _colType.PhoneFax = 5;
            _colType.PhoneMobile = 6;
            _colType.Address1 = 7;
            _colType.Address2 = 8;
            _colType.PostalCode = 9;
            _colType.City = 10;

            gridSearch.OpusCreateColumn("ActorID", "ActorID");
            gridSearch.OpusCreateColumn("SocialSecurityOfficeNo", OPUS.UI.General.Properties.Resources.ResText_SSO_No, DataGridViewContentAlignment.MiddleRight);
            gridSearch.OpusCreateColumn("CompanyName", OPUS.UI.General.Properties.Resources.ResText_SocialInsuranceOffice, DataGridViewContentAlignment.MiddleRight);
            gridSearch.OpusCreateColumn("Work", OPUS.UI.General.Properties.Resources.ResText_Phone + " (" + OPUS.UI.General.Properties.Resources.ResText_WorkShort + ")");
            gridSearch.OpusCreateColumn("Home", OPUS.UI.General.Properties.Resources.ResText_Phone + " (" + OPUS.UI.General.Properties.Resources.ResText_HomeShort + ")");
            gridSearch.OpusCreateColumn("Fax", OPUS.UI.General.Properties.Resources.ResText_Fax);
            gridSearch.OpusCreateColumn("Mobile", OPUS.UI.General.Properties.Resources.ResText_Mobile);
            gridSearch.OpusCreateColumn("Address1", OPUS.UI.General.Properties.Resources.ResText_Address + " 1");
            gridSearch.OpusCreateColumn("Address2", OPUS.UI.General.Properties.Resources.ResText_Address + " 2");
            // This header names both postal code and city. No separate City column is created in
            // this layout, so _colType.City has no column here.
            gridSearch.OpusCreateColumn("PostalCode", OPUS.UI.General.Properties.Resources.ResText_PostalCode + " / " + OPUS.UI.General.Properties.Resources.ResText_City);


            gridSearch.Columns[_colType.CustID].Visible = false;
            gridSearch.Columns[_colType.CustNo].Width = 75;
            gridSearch.Columns[_colType.CompanyName].Width = 300;
            gridSearch.Columns[_colType.PhoneWork].Width = 100;
            gridSearch.Columns[_colType.PhoneHome].Visible = false;
            gridSearch.Columns[_colType.PhoneFax].Width = 100;
            gridSearch.Columns[_colType.PhoneMobile].Visible = false;
            gridSearch.Columns[_colType.Address1].Width = 180;
            gridSearch.Columns[_colType.Address2].Visible = false;
            gridSearch.Columns[_colType.PostalCode].Width = 200;

            if (table.Rows.Count < 1)
            {
                OPUS.UI.General.UserMessage.ShowInformation(OPUS.UI.Main.Properties.Resources.frmSearch_msgNoPostsFound_Text);
            }
            SetEnabled();
        }
        /// <summary>
        /// Same flow as the social insurance office grid, but with customer number, company name
        /// and a separate City column, so each of the eleven indexes 0 to 10 has a column.
        /// </summary>
        internal void DisplayResultFirm(System.Data.DataSet dsSearchResult)
        {
            string tableName = "Customer";

            gridSearch.Columns.Clear();
            gridSearch.AutoGenerateColumns = false;
            gridSearch.ColumnHeadersVisible = true;
            System.Data.DataTable table = dsSearchResult.Tables[tableName];
            this.gridSearch.DataSource = table;

            _colType = new ColumnType();
            _colType.CustID = 0;
            _colType.CustNo = 1;
            _colType.CompanyName = 2;
            _colType.PhoneWork = 3;
            _colType.PhoneHome = 4;
            _colType.PhoneFax = 5;
            _colType.PhoneMobile = 6;
            _colType.Address1 = 7;
            _colType.Address2 = 8;
            _colType.PostalCode = 9;
            _colType.City = 10;

            gridSearch.OpusCreateColumn("ActorID", "ActorID");
            gridSearch.OpusCreateColumn("CustomerNo", OPUS.UI.General.Properties.Resources.ResText_PatientNo, DataGridViewContentAlignment.MiddleRight);
            gridSearch.OpusCreateColumn("CompanyName", OPUS.UI.General.Properties.Resources.ResText_CompanyName, DataGridViewContentAlignment.MiddleRight);
            gridSearch.OpusCreateColumn("Work", OPUS.UI.General.Properties.Resources.ResText_Phone + " (" + OPUS.UI.General.Properties.Resources.ResText_WorkShort + ")");
            gridSearch.OpusCreateColumn("Home", OPUS.UI.General.Properties.Resources.ResText_Phone + " (" + OPUS.UI.General.Properties.Resources.ResText_HomeShort + ")");
            gridSearch.OpusCreateColumn("Fax", OPUS.UI.General.Properties.Resources.ResText_Fax);
            gridSearch.OpusCreateColumn("Mobile", OPUS.UI.General.Properties.Resources.ResText_Mobile);
            gridSearch.OpusCreateColumn("Address1", OPUS.UI.General.Properties.Resources.ResText_Address + " 1");
            gridSearch.OpusCreateColumn("Address2", OPUS.UI.General.Properties.Resources.ResText_Address + " 2");
            gridSearch.OpusCreateColumn("PostalCode", OPUS.UI.General.Properties.Resources.ResText_PostalCode);
            gridSearch.OpusCreateColumn("City", OPUS.UI.General.Properties.Resources.ResText_City);

            gridSearch.Columns[_colType.CustID].Visible = false;
            gridSearch.Columns[_colType.CustNo].Width = 75;
            gridSearch.Columns[_colType.CompanyName].Width = 150;
            gridSearch.Columns[_colType.PhoneWork].Width = 100;
            gridSearch.Columns[_colType.PhoneHome].Width = 100;
            gridSearch.Columns[_colType.PhoneFax].Width = 100;
            gridSearch.Columns[_colType.PhoneMobile].Width = 100;
            gridSearch.Columns[_colType.Address1].Width = 150;
            gridSearch.Columns[_colType.Address2].Width = 150;
            gridSearch.Columns[_colType.PostalCode].Width = 50;
            gridSearch.Columns[_colType.City].Width = 100;

            if (table.Rows.Count < 1)
            {
                OPUS.UI.General.UserMessage.ShowInformation(OPUS.UI.Main.Properties.Resources.frmSearch_msgNoPostsFound_Text);
            }
            SetEnabled();
        }

        /// <summary>
        /// Resets the company label first. Social insurance offices and social services then
        /// relabel it with the plain name text. Actors without a case get an empty suffix, which
        /// leaves a trailing space after the choose text.
        /// </summary>
        private void SetButtonTextFirm()
        {
            lblCompanyName.Text = OPUS.UI.General.Properties.Resources.ResText_CompanyName;
            string temp = "";
            switch (_searchActor)
            {
                case OPUS.Data.Main.ActorType.Vendor:
                    temp = OPUS.UI.General.Properties.Resources.ResText_CompanySmall;
                    break;

                case OPUS.Data.Main.ActorType.Municipality:
                    temp = OPUS.UI.General.Properties.Resources.ResText_MunicipalitySmall;
                    break;

                case OPUS.Data.Main.ActorType.County:
                    temp = OPUS.UI.General.Properties.Resources.ResText_CountySmall;
                    break;

                case OPUS.Data.Main.ActorType.InsuranceCompany:
                    temp = OPUS.UI.General.Properties.Resources.ResText_InsuranceCompanySmall;
                    break;
                case OPUS.Data.Main.ActorType.SocialInsurance:
                    temp = OPUS.UI.General.Properties.Resources.ResText_SocialInsuranceSmall;
                    break;
                case OPUS.Data.Main.ActorType.SocialInsuranceOffice:
                    temp = OPUS.UI.General.Properties.Resources.ResText_SocialInsuranceOfficeSmall;
                    lblCompanyName.Text = OPUS.UI.General.Properties.Resources.ResText_Name;
                    break;
                case OPUS.Data.Main.ActorType.SocialService:
                    temp = OPUS.UI.General.Properties.Resources.ResText_SocialServiceSmall;
                    lblCompanyName.Text = OPUS.UI.General.Properties.Resources.ResText_Name;
                    break;

                default:
                    temp = "";
                    break;
            }//switch(_searchActor)

            cmdChoose.Text = string.Format("{0} {1}", OPUS.UI.General.Properties.Resources.cmdChoose_Text, temp);
        }

        /// <summary>
        /// Reads the cursor setting through GetSetting with the panel and setting IDs rather than
        /// _grpSetting[1]. 0 focuses the number field; any other value focuses the company name.
        /// </summary>
        private void SetCursorFirm()
        {
            byte foc1 = (byte)_objGlobal.Setting.GetSetting((short)OPUS.Global.OpusGlobal.PanelIDs.frmSearchSettings, (byte)OPUS.Global.OpusGlobal.SettingIDs.SearchSettingsCursor);

            switch (foc1)
            {
                case 0:
                    txtCustNo2.Focus();
                    return;
                case 1:
                case 2:
                    txtCompanyName.Focus();
                    return;
                default:
                    txtCompanyName.Focus();
                    return;
            }
        }

        #endregion

        #region technician
        /// <summary>
        /// Technician grid: like the firm grid, with last and first name after company name.
        /// Indexes 0 to 12 each have a column.
        /// </summary>
        internal void DisplayResultTechnician(System.Data.DataSet dsSearchResult)
        {
            string tableName = "Customer";

            gridSearch.Columns.Clear();
            gridSearch.AutoGenerateColumns = false;
            gridSearch.ColumnHeadersVisible = true;
            System.Data.DataTable table = dsSearchResult.Tables[tableName];
            this.gridSearch.DataSource = table;
            System.Windows.Forms.DataGridTableStyle tableStyle = new System.Windows.Forms.DataGridTableStyle();
            tableStyle.MappingName = tableName;

            _colType = new ColumnType();
            _colType.CustID = 0;
            _colType.CustNo = 1;
            _colType.CompanyName = 2;
            _colType.LastName = 3;
            _colType.FirstName = 4;
            _colType.PhoneWork = 5;
            _colType.PhoneHome = 6;
            _colType.PhoneFax = 7;
            _colType.PhoneMobile = 8;
            _colType.Address1 = 9;
            _colType.Address2 = 10;
            _colType.PostalCode = 11;
            _colType.City = 12;

            gridSearch.OpusCreateColumn("ActorID", "ActorID");
            gridSearch.OpusCreateColumn("CustomerNo", OPUS.UI.General.Properties.Resources.ResText_PatientNo, System.Windows.Forms.DataGridViewContentAlignment.MiddleRight);
            gridSearch.OpusCreateColumn("CompanyName", OPUS.UI.General.Properties.Resources.ResText_CompanyName, System.Windows.Forms.DataGridViewContentAlignment.MiddleRight);
            gridSearch.OpusCreateColumn("LastName", OPUS.UI.General.Properties.Resources.ResText_LastName);
            gridSearch.OpusCreateColumn("FirstName", OPUS.UI.General.Properties.Resources.ResText_FirstName);
            gridSearch.OpusCreateColumn("Work", OPUS.UI.General.Properties.Resources.ResText_Phone + " (" + OPUS.UI.General.Properties.Resources.ResText_WorkShort + ")");
            gridSearch.OpusCreateColumn("Home", OPUS.UI.General.Properties.Resources.ResText_Phone + " (" + OPUS.UI.General.Properties.Resources.ResText_HomeShort + ")");
            gridSearch.OpusCreateColumn("Fax", OPUS.UI.General.Properties.Resources.ResText_Fax);
            gridSearch.OpusCreateColumn("Mobile", OPUS.UI.General.Properties.Resources.ResText_Mobile);
            gridSearch.OpusCreateColumn("Address1", OPUS.UI.General.Properties.Resources.ResText_Address + " 1");
            gridSearch.OpusCreateColumn("Address2", OPUS.UI.General.Properties.Resources.ResText_Address + " 2");
            gridSearch.OpusCreateColumn("PostalCode", OPUS.UI.General.Properties.Resources.ResText_PostalCode);
            gridSearch.OpusCreateColumn("City", OPUS.UI.General.Properties.Resources.ResText_City);

            tableStyle.RowHeadersVisible = false;
            tableStyle.GridLineStyle = DataGridLineStyle.None;
            gridSearch.Columns[_colType.CustID].Visible = false;
            gridSearch.Columns[_colType.CustNo].Width = 75;
            gridSearch.Columns[_colType.CompanyName].Width = 120;
            gridSearch.Columns[_colType.LastName].Width = 120;
            gridSearch.Columns[_colType.FirstName].Width = 100;
            gridSearch.Columns[_colType.PhoneWork].Width = 100;
            gridSearch.Columns[_colType.PhoneHome].Width = 100;
            gridSearch.Columns[_colType.PhoneFax].Width = 100;
            gridSearch.Columns[_colType.PhoneMobile].Width = 100;
            gridSearch.Columns[_colType.Address1].Width = 150;
            gridSearch.Columns[_colType.Address2].Width = 150;
            gridSearch.Columns[_colType.PostalCode].Width = 50;
            gridSearch.Columns[_colType.City].Width = 100;

            gridSearch.ColumnHeadersVisible = true;

            if (table.Rows.Count < 1)
            {
                OPUS.UI.General.UserMessage.ShowInformation(OPUS.UI.Main.Properties.Resources.frmSearch_msgNoPostsFound_Text);
            }
            SetEnabled();
        }

        private void SetButtonTextTechnician()
        {
            cmdChoose.Text = string.Format("{0} {1}", OPUS.UI.General.Properties.Resources.cmdChoose_Text, OPUS.UI.General.Properties.Resources.ResText_TechnicianSmall);
        }
        #endregion

        /// <summary>
        /// Same rule as SetCursorFirm: the number field for 0, the company name otherwise.
        /// </summary>
        private void SetCursorTechnician()
        {
            byte foc1 = (byte)_objGlobal.Setting.GetSetting((short)OPUS.Global.OpusGlobal.PanelIDs.frmSearchSettings, (byte)OPUS.Global.OpusGlobal.SettingIDs.SearchSettingsCursor);

            switch (foc1)
            {
                case 0:
                    txtCustNo2.Focus();
                    return;
                case 1:
                case 2:
                    txtCompanyName.Focus();
                    return;
                default:
                    txtCompanyName.Focus();
                    return;
            }
        }

        #region person
        /// <summary>
        /// Person grid with a Title column; CompanyName exists only for searchType Normal. Normal
        /// gives CustNo 1, CompanyName 2, Title 3 and LastName 4. Otherwise Title is 2, LastName 3,
        /// and CompanyName stays 0.
        /// </summary>
        internal void DisplayResultPerson(System.Data.DataSet dsSearchResult)
        {
            string tableName = "Customer";

            gridSearch.Columns.Clear();
            gridSearch.AutoGenerateColumns = false;
            gridSearch.ColumnHeadersVisible = true;
            System.Data.DataTable table = dsSearchResult.Tables[tableName];
            this.gridSearch.DataSource = table;
            System.Windows.Forms.DataGridTableStyle tableStyle = new System.Windows.Forms.DataGridTableStyle();
            tableStyle.MappingName = tableName;
            short i = 0;

            _colType = new ColumnType();
            _colType.CustID = i++;
            _colType.CustNo = i++;
            if (searchType == OPUS.Global.SearchType.Normal)
                _colType.CompanyName = i++;
            _colType.Title = i++;
            _colType.LastName = i++;
            _colType.FirstName = i++;
            _colType.PhoneWork = i++;
            _colType.PhoneHome = i++;
            _colType.PhoneFax = i++;
            _colType.PhoneMobile = i++;
            _colType.Address1 = i++;
            _colType.Address2 = i++;
            _colType.PostalCode = i++;
            _colType.City = i++;

            gridSearch.OpusCreateColumn("ActorID", "ActorID");
            gridSearch.OpusCreateColumn("CustomerNo", OPUS.UI.General.Properties.Resources.ResText_PatientNo, DataGridViewContentAlignment.MiddleRight);
            if (searchType == OPUS.Global.SearchType.Normal)
            {
                gridSearch.OpusCreateColumn("CompanyName", OPUS.UI.General.Properties.Resources.ResText_CompanyName, DataGridViewContentAlignment.MiddleRight);
                // The width is set right after creation because the CompanyName index is only
                // valid in the Normal case.
                gridSearch.Columns[_colType.CompanyName].Width = 150;
            }
            gridSearch.OpusCreateColumn("Title", OPUS.UI.General.Properties.Resources.ResText_Title, DataGridViewContentAlignment.MiddleRight);
            gridSearch.OpusCreateColumn("LastName", OPUS.UI.General.Properties.Resources.ResText_LastName);
            gridSearch.OpusCreateColumn("FirstName", OPUS.UI.General.Properties.Resources.ResText_FirstName);
            gridSearch.OpusCreateColumn("Work", OPUS.UI.General.Properties.Resources.ResText_Phone + " (" + OPUS.UI.General.Properties.Resources.ResText_WorkShort + ")");
            gridSearch.OpusCreateColumn("Home", OPUS.UI.General.Properties.Resources.ResText_Phone + " (" + OPUS.UI.General.Properties.Resources.ResText_HomeShort + ")");
            gridSearch.OpusCreateColumn("Fax", OPUS.UI.General.Properties.Resources.ResText_Fax);
            gridSearch.OpusCreateColumn("Mobile", OPUS.UI.General.Properties.Resources.ResText_Mobile);
            gridSearch.OpusCreateColumn("Address1", OPUS.UI.General.Properties.Resources.ResText_Address + " 1");
            gridSearch.OpusCreateColumn("Address2", OPUS.UI.General.Properties.Resources.ResText_Address + " 2");
            gridSearch.OpusCreateColumn("PostalCode", OPUS.UI.General.Properties.Resources.ResText_PostalCode);
            gridSearch.OpusCreateColumn("City", OPUS.UI.General.Properties.Resources.ResText_City);

            tableStyle.RowHeadersVisible = false;
            tableStyle.GridLineStyle = DataGridLineStyle.None;
            gridSearch.Columns[_colType.CustID].Visible = false;
            gridSearch.Columns[_colType.CustNo].Width = 60;
            gridSearch.Columns[_colType.Title].Width = 100;
            gridSearch.Columns[_colType.LastName].Width = 120;
            gridSearch.Columns[_colType.FirstName].Width = 120;
            gridSearch.Columns[_colType.PhoneWork].Width = 80;
            gridSearch.Columns[_colType.PhoneHome].Width = 80;
            gridSearch.Columns[_colType.PhoneFax].Width = 80;
            gridSearch.Columns[_colType.PhoneMobile].Width = 80;
            gridSearch.Columns[_colType.Address1].Width = 100;
            gridSearch.Columns[_colType.Address2].Width = 100;
            gridSearch.Columns[_colType.PostalCode].Width = 50;
            gridSearch.Columns[_colType.City].Width = 100;

            if (table.Rows.Count < 1)
            {
                OPUS.UI.General.UserMessage.ShowInformation(OPUS.UI.Main.Properties.Resources.frmSearch_msgNoPostsFound_Text);
            }
            SetEnabled();
        }

        /// <summary>
        /// Builds the Select text for person actors. For the Dentist minor type it also moves the
        /// bottom buttons.
        /// </summary>
        private void SetButtonTextPerson()
        {
            string temp = "";
            switch (_searchActor)
            {
                case OPUS.Data.Main.ActorType.Specialist:
                    temp = OPUS.UI.General.Properties.Resources.ResText_SpecialistSmall;
                    break;
                case OPUS.Data.Main.ActorType.Social:
                    temp = OPUS.UI.General.Properties.Resources.ResText_CommunicationPartySmall;
                    break;
                case OPUS.Data.Main.ActorType.Health:
                    temp = OPUS.UI.General.Properties.Resources.ResText_HealtCenter;
                    break;
                case OPUS.Data.Main.ActorType.Dentist:
                    temp = OPUS.UI.General.Properties.Resources.ResText_DentistSmall;

                    if (OPUS.Global.OpusGlobal.Instance().App.MinorType == OPUS.Main.MinorApplicationType.Dentist)
                    {
                        temp = OPUS.UI.General.Properties.Resources.ResText_DentistDoctor;
                        // For the Dentist minor type, Reset and Select move to fixed positions and
                        // Select widens to 127 pixels.
                        cmdReset.Location = new System.Drawing.Point(715, 499);
                        cmdChoose.Location = new System.Drawing.Point(793, 499);
                        cmdChoose.Size = new Size(127, 24);
                        break;
                    }
                    else
                    {
                        temp = OPUS.UI.General.Properties.Resources.ResText_DentistSmall;
                        break;
                    }
                default:
                    temp = "";
                    break;
            }

            cmdChoose.Text = string.Format("{0} {1}", OPUS.UI.General.Properties.Resources.cmdChoose_Text, temp);
        }


        /// <summary>
        /// Uses _grpSetting[1]: 0 focuses the quick number field, and any other value focuses the
        /// quick last name.
        /// </summary>
        private void SetCursorPerson()
        {
            byte foc1 = (byte)this._grpSetting[1].Value;
            switch (foc1)
            {
                case 0:
                    txtCustNo2.Focus();
                    return;
                case 1:
                case 2:
                    txtLastName2.Focus();
                    return;
                default:
                    txtLastName2.Focus();
                    return;
            }
        }

        /// <summary>
        /// Fills the century in both SSN controls from setting 3: 0 fixes it to 19, 1 to 20, and 3
        /// lets each control choose it automatically. With 2 only opusSSN2's AutoCentury is
        /// switched off and nothing is filled.
        /// </summary>
        private void SetYearCentury()
        {
            byte foc = (byte)this._grpSetting[3].Value;
            switch (foc)
            {
                case 0:
                    this.opusSSN.AutoCentury = false;
                    this.opusSSN.AutoFillCentury(19);
                    this.opusSSN2.AutoCentury = false;
                    this.opusSSN2.AutoFillCentury(19);
                    break;
                case 1:
                    this.opusSSN.AutoCentury = false;
                    this.opusSSN.AutoFillCentury(20);
                    this.opusSSN2.AutoCentury = false;
                    this.opusSSN2.AutoFillCentury(20);
                    break;
                case 2:
                    this.opusSSN2.AutoCentury = false;
                    break;
                case 3:
                    this.opusSSN.AutoCentury = true;
                    this.opusSSN.AutoFillCentury();
                    this.opusSSN2.AutoCentury = true;
                    this.opusSSN2.AutoFillCentury();
                    break;
                default:
                    break;
            }
        }

        /// <summary>
        /// Both deactivated checkboxes take setting 4. Their CheckedChanged is
        /// SearchCriteriaChanged, so a changed value raises SearchCriteria_Changed to the host.
        /// </summary>
        private void setChkDeactives()
        {
            bool b = (bool)_grpSetting[4].Value;
            this.chkDeactives2.Checked = b;
            this.chkDeactives.Checked = b;
        }
        #endregion person


        #region Initialize


      
        /// <summary>
        /// Quick panel with company, last name and first name sharing the space up to the phone
        /// column, under the short-number label.
        /// </summary>
        private void IniTechnician()
        {
            this.chkDeactives2.Visible = true;
            this.chkGuardian.Visible = true;
            this.chkMerged.Visible = false;
            this.panelSearch.Visible = true;
            this.grpSearchAdvanced.Visible = false;
            // The grid starts 5 pixels under the panel and ends 10 pixels above Close. At designer
            // positions that gives Top 59 + 45 + 5 = 109 and Height 517 − 109 − 10 = 398.
            this.gridSearch.Top = this.panelSearch.Top + this.panelSearch.Height + 5;
            this.gridSearch.Height = this.cmdClose.Top - this.gridSearch.Top - 10;

            txtCustNo2.TabIndex = 0;
            txtCompanyName.TabIndex = 1;
            txtLastName2.TabIndex = 2;
            txtFirstName2.TabIndex = 3;
            txtAddress2.TabIndex = 4;
            txtPostalCode2.TabIndex = 5;
            txtPhone2.TabIndex = 6;

            lblCompanyName.Visible = true;
            lblLastName2.Visible = true;
            lblFirstName2.Visible = true;
            lblSSN2.Visible = false;
            lblPreLastName2.Visible = false;
            txtCompanyName.Visible = true;
            txtLastName2.Visible = true;
            txtFirstName2.Visible = true;
            opusSSN2.Visible = false;
            txtPreLastName2.Visible = false;

            this.lblCompanyName.Left = 76;
            // With the designer phone position 610 the width is (610 − 76 − 3) / 3 = 177. Last
            // name then starts at 254 and first name at 432, ending at 609, one pixel before
            // phone. If IniPatient has already moved phone to 633, the width becomes 184.
            this.lblCompanyName.Width = (this.lblPhone2.Left - this.lblCompanyName.Left - _space - _space - _space) / 3;

            this.lblLastName2.Left = this.lblCompanyName.Left + this.lblCompanyName.Width + _space;
            this.lblLastName2.Width = this.lblCompanyName.Width;

            this.lblFirstName2.Left = this.lblLastName2.Left + this.lblLastName2.Width + _space;
            this.lblFirstName2.Width = this.lblCompanyName.Width;


            this.txtCompanyName.Left = 76;
            this.txtCompanyName.Width = this.lblCompanyName.Width;

            this.txtLastName2.Left = this.txtCompanyName.Left + this.txtCompanyName.Width + _space;
            this.txtLastName2.Width = this.lblCompanyName.Width;

            this.txtFirstName2.Left = this.txtLastName2.Left + this.txtLastName2.Width + _space;
            this.txtFirstName2.Width = this.lblCompanyName.Width;

            // The number field label switches to the short-number text in the non-patient layouts;
            // IniPatient switches it back.
            lblCustNo2.Text = OPUS.UI.General.Properties.Resources.ResText_ShortNumber;
        }

        /// <summary>
        /// Quick panel with a single company-name field after the number.
        /// </summary>
        private void IniFirm()
        {
            this.chkDeactives2.Visible = true;
            this.chkGuardian.Visible = true;
            this.chkMerged.Visible = false;
            this.panelSearch.Visible = true;
            this.grpSearchAdvanced.Visible = false;
            this.gridSearch.Top = this.panelSearch.Top + this.panelSearch.Height + 5;
            this.gridSearch.Height = this.cmdClose.Top - this.gridSearch.Top - 10;

            txtCustNo2.TabIndex = 0;
            txtCompanyName.TabIndex = 1;
            txtAddress2.TabIndex = 2;
            txtPostalCode2.TabIndex = 3;
            txtPhone2.TabIndex = 4;

            lblCompanyName.Visible = true;
            lblLastName2.Visible = false;
            lblFirstName2.Visible = false;
            lblSSN2.Visible = false;
            lblPreLastName2.Visible = false;
            txtCompanyName.Visible = true;
            txtLastName2.Visible = false;
            txtFirstName2.Visible = false;
            opusSSN2.Visible = false;
            txtPreLastName2.Visible = false;

            this.lblCompanyName.Left = 76;
            // The company name reaches the phone column, less one gap: 610 − 76 − 1 = 533 at the
            // designer position.
            this.lblCompanyName.Width = this.lblPhone2.Left - this.lblCompanyName.Left - _space;

            this.txtCompanyName.Left = 76;
            this.txtCompanyName.Width = this.lblCompanyName.Width;

            lblCustNo2.Text = OPUS.UI.General.Properties.Resources.ResText_ShortNumber;
        }

        /// <summary>
        /// Quick panel with title, last name and first name. It lines them up under the grid
        /// columns when a person grid is already shown.
        /// </summary>
        private void IniPerson()
        {
            this.chkDeactives2.Visible = true;
            this.chkGuardian.Visible = true;
            this.chkMerged.Visible = false;
            this.panelSearch.Visible = true;
            this.grpSearchAdvanced.Visible = false;
            this.gridSearch.Top = this.panelSearch.Top + this.panelSearch.Height + 5;
            this.gridSearch.Height = this.cmdClose.Top - this.gridSearch.Top - 10;

            txtCustNo2.TabIndex = 0;
            txtTitle2.TabIndex = 1;
            txtLastName2.TabIndex = 2;
            txtFirstName2.TabIndex = 3;
            txtAddress2.TabIndex = 4;
            txtPostalCode2.TabIndex = 5;
            txtPhone2.TabIndex = 6;

            lblCompanyName.Visible = false;
            lblTitle2.Visible = true;
            lblLastName2.Visible = true;
            lblFirstName2.Visible = true;
            lblSSN2.Visible = false;
            lblPreLastName2.Visible = false;
            txtCompanyName.Visible = false;
            txtTitle2.Visible = true;
            txtLastName2.Visible = true;
            txtFirstName2.Visible = true;
            opusSSN2.Visible = false;
            txtPreLastName2.Visible = false;

            this.lblTitle2.Left = 76;
            // Same three-way split as IniTechnician, with the title field in the company name's
            // place.
            this.lblTitle2.Width = (this.lblPhone2.Left - this.lblTitle2.Left - _space - _space - _space) / 3;

            this.lblLastName2.Left = this.lblTitle2.Left + this.lblTitle2.Width + _space;
            this.lblLastName2.Width = this.lblTitle2.Width;

            this.lblFirstName2.Left = this.lblLastName2.Left + this.lblLastName2.Width + _space;
            this.lblFirstName2.Width = this.lblTitle2.Width;


            this.txtTitle2.Left = 76;
            this.txtTitle2.Width = this.lblTitle2.Width;

            this.txtLastName2.Left = this.lblTitle2.Left + this.lblTitle2.Width + _space;
            this.txtLastName2.Width = this.lblTitle2.Width;

            this.txtFirstName2.Left = this.txtLastName2.Left + this.txtLastName2.Width + _space;
            this.txtFirstName2.Width = this.lblTitle2.Width;

            lblCustNo2.Text = OPUS.UI.General.Properties.Resources.ResText_ShortNumber;

            // True only once a person result with these columns is in the grid, that is, when
            // Initialize runs again after DisplayResultPerson. The fields are then aligned with
            // the grid columns.
            if (searchType == OPUS.Global.SearchType.Normal && gridSearch.Columns.Contains("CompanyName") && gridSearch.Columns.Contains("Title") && gridSearch.Columns.Contains("LastName"))
            {
                this.lblCompanyName.Visible = true;
                this.txtCompanyName.Visible = true;


                // With the designer number label at 0 and width 75, company starts at 75 with the
                // column's 150. Title follows at 225 with width 100, last name at 326 with width
                // 120, and first name at 447.
                this.lblCompanyName.Left = this.lblCustNo2.Left + this.lblCustNo2.Width;
                this.lblCompanyName.Width = gridSearch.Columns["CompanyName"].Width;

                this.txtCompanyName.Left = this.lblCompanyName.Left;
                this.txtCompanyName.Width = this.lblCompanyName.Width;

                this.lblTitle2.Left = this.txtCompanyName.Left + this.txtCompanyName.Width;
                this.lblTitle2.Width = gridSearch.Columns["Title"].Width;

                this.txtTitle2.Left = this.lblTitle2.Left;
                this.txtTitle2.Width = this.lblTitle2.Width;

                this.lblLastName2.Left = this.txtTitle2.Left + this.txtTitle2.Width + _space;
                this.lblLastName2.Width = gridSearch.Columns["LastName"].Width;

                this.txtLastName2.Left = this.lblLastName2.Left;
                this.txtLastName2.Width = this.lblLastName2.Width;

                this.lblFirstName2.Left = this.lblLastName2.Left + this.lblLastName2.Width + _space;

                this.txtFirstName2.Left = this.lblFirstName2.Left;
                this.txtFirstName2.Width = this.lblFirstName2.Width;
            }
        }


        #region patient
        /// <summary>
        /// Lays out either the advanced group or the quick panel. In both cases the business and
        /// provider group is shown.
        /// </summary>
        private void IniPatient()
        {
            if (AdvancedView == true)
            {
                this.chkDeactives2.Visible = false;
                this.chkGuardian.Visible = false;
                this.chkMerged.Visible = false;
                this.panelSearch.Visible = false;
                this.grpSearchAdvanced.Visible = true;
                // In the advanced layout, designer positions give grid Top 64 + 112 + 5 = 181 and
                // Height 517 − 181 − 10 = 326.
                this.gridSearch.Top = this.grpSearchAdvanced.Top + this.grpSearchAdvanced.Height + 5;
                this.gridSearch.Height = this.cmdClose.Top - this.gridSearch.Top - 10;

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
                this.chkDeactives2.Visible = true;
                this.chkGuardian.Visible = true;
                this.chkMerged.Visible = true;
                this.panelSearch.Visible = true;
                this.grpSearchAdvanced.Visible = false;
                this.gridSearch.Top = this.panelSearch.Top + this.panelSearch.Height + 5;
                this.gridSearch.Height = this.cmdClose.Top - this.gridSearch.Top - 10;

                // Quick-panel tab order runs number, last name, first name, SSN, previous last
                // name, phone, address, postal code.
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
           
                // Fixed widths and positions undo whatever IniTechnician, IniFirm or IniPerson
                // left behind when the same form is reinitialized for a patient.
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

                lblCustNo2.Text = OPUS.UI.General.Properties.Resources.ResText_PatientNo;

                // For Normal searches the company name field is shown as well.
                if (this.searchType == OPUS.Global.SearchType.Normal) 
                {
                    this.txtCompanyName.Visible = true;
                    this.lblCompanyName.Visible = true;
                }
            }

            this.grpRegistratedWith.Visible = true;
        }
        #endregion

        #endregion

        /// <summary>
        /// The finally block clears the flag even if SetCursor throws, so a later call from
        /// Initialize still refills the century and the checkboxes.
        /// </summary>
        private void frmSearch_Activated(System.Object sender, System.EventArgs e)
        {
            _activating = true;
            try
            {
                SetCursor();
            }
            finally
            {
                _activating = false;
            }
        }

        /// <summary>
        /// For employee-number cells the tooltip shows the number and the employee's displayed
        /// name, separated by two spaces. Errors, such as a null cell value, go to HandleError.
        /// </summary>
        private void gridSearch_CellToolTipTextNeeded(object sender, DataGridViewCellToolTipTextNeededEventArgs e)
        {
            try
            {
                if (e.ColumnIndex == _colType.EmployeeNo && e.RowIndex > -1)
                    e.ToolTipText = gridSearch[_colType.EmployeeNo, e.RowIndex].Value.ToString() + "  " + gridSearch[_colType.DisplayedEmployeeName, e.RowIndex].Value.ToString();
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }

        /// <summary>
        /// Colours cells in patient rows. Address-protected rows come first; then the employee
        /// number is coloured by lock, protection, own employee and access; then the SSN by number
        /// type.
        /// </summary>
        private void gridSearch_CellFormatting(object sender, DataGridViewCellFormattingEventArgs e)
        {
            // In the Normal patient layout Protected is 21, so formatting waits until at least 22
            // columns exist.
            if (gridSearch.ColumnCount <= _colType.Protected) //om tabellen är laddad
                return;

            int c = e.ColumnIndex;
            int r = e.RowIndex;
            
            // Address protection colours these text columns, for patients only, and returns early.
            // It therefore wins over every colour below, including on the employee number and SSN
            // columns.
            if (c == _colType.BusinessDisplayedName || c == _colType.EmployeeNo || c == _colType.CustNo || c == _colType.FirstName || c == _colType.LastName || c == _colType.SSN || c == _colType.PreLastName ||
                c == _colType.PhoneWork || c == _colType.PhoneHome || c == _colType.PhoneMobile || c == _colType.Address1 || c == _colType.PostalCode || c == _colType.City)
            {
                if (r > -1)
                {
                    bool hasAddressProtection = false;
                    if (gridSearch[_colType.AddressProtection, r].Value != null)
                    {
                        byte addressProtectedFlags = 0;
                        // A value that does not parse as a byte leaves the flags at 0 before
                        // HasAddressProtection is asked.
                        byte.TryParse(gridSearch[_colType.AddressProtection, r].Value.ToString(), out addressProtectedFlags);
                        hasAddressProtection = OPUS.BusinessLogic.Helpers.AddressProtection.HasAddressProtection(addressProtectedFlags);
                    }

                    if (_searchActor == OPUS.Data.Main.ActorType.Patient & hasAddressProtection)
                    {
                        gridSearch[c, r].Style.ForeColor = Color.FromArgb(255, 153, 0);
                        gridSearch[c, r].Style.SelectionForeColor = Color.FromArgb(255, 153, 0);
                        return;
                    } 
                }
            }

            // Employee number colour, first match wins: locked is magenta, protected (not for PRIVILIX)
            // is red, the logged-in employee is blue, a patient the user may not access is grey,
            // and anything else gets the default colour.
            if (e.ColumnIndex == _colType.EmployeeNo && e.RowIndex > -1)
            {
                // The own-employee comparison below needs a numeric cell, so this is checked
                // first.
                bool isEmployeeNoNumeric = false;
                int n;
                if (gridSearch[_colType.EmployeeNo, e.RowIndex].Value != null && int.TryParse(gridSearch[_colType.EmployeeNo, e.RowIndex].Value.ToString(), out n))
                    isEmployeeNoNumeric = true;

                bool patientIsLocked = false;
                if (gridSearch[_colType.Locked, e.RowIndex].Value != null)
                {
                    bool.TryParse(gridSearch[_colType.Locked, e.RowIndex].Value.ToString(), out patientIsLocked);
                }

                
                if (_searchActor == OPUS.Data.Main.ActorType.Patient & patientIsLocked)
                {
                    gridSearch[e.ColumnIndex, e.RowIndex].Style.ForeColor = Color.Magenta;
                    gridSearch[e.ColumnIndex, e.RowIndex].Style.SelectionForeColor = Color.Magenta;
                }
                else if (!PRIVILIXSearch && _searchActor == OPUS.Data.Main.ActorType.Patient && (bool)gridSearch[_colType.Protected, e.RowIndex].Value)
                {
                    gridSearch[e.ColumnIndex, e.RowIndex].Style.ForeColor = Color.Red;
                    gridSearch[e.ColumnIndex, e.RowIndex].Style.SelectionForeColor = Color.Red;
                }
                else if (_colType.EmployeeNo != 0 & isEmployeeNoNumeric == true && int.Parse(OPUS.Global.OpusGlobal.Instance().ActiveEmployee.EmployeeNo) == int.Parse(gridSearch[_colType.EmployeeNo, e.RowIndex].Value.ToString()))
                {                    
                    // Reached when the index is not 0 and the cell is numeric. & binds tighter
                    // than &&, so int.Parse runs only after both hold, and numbers such as "007"
                    // and "7" count as equal.
                    gridSearch[e.ColumnIndex, e.RowIndex].Style.ForeColor = Color.Blue;
                }
                else if (_searchActor == OPUS.Data.Main.ActorType.Patient && hasUserAccessToPatient(sender, e) == false)
                {
                    // hasUserAccessToPatient is consulted only when none of the colours above
                    // applied, so locked or protected rows never run the access check.
                    gridSearch[e.ColumnIndex, e.RowIndex].Style.ForeColor = Color.Gray;
                    gridSearch[e.ColumnIndex, e.RowIndex].Style.SelectionForeColor = Color.DarkGray;
                }
                else
                {
                    gridSearch[e.ColumnIndex, e.RowIndex].Style.ForeColor = gridSearch.DefaultCellStyle.ForeColor;
                }
            }
            else if (e.ColumnIndex == _colType.SSN && e.RowIndex > -1)
            {
                // The three flags are checked in turn, and each later match overwrites the earlier
                // colour. A row with both HasDNumber and HasFHNumber shows the FH colour.
                bool hasDNumber = false;
                if (gridSearch[_colType.HasDNumber, e.RowIndex].Value != null)
                {
                    bool.TryParse(gridSearch[_colType.HasDNumber, e.RowIndex].Value.ToString(), out hasDNumber);
                }
                if (_searchActor == OPUS.Data.Main.ActorType.Patient & hasDNumber)
                {
                    gridSearch[e.ColumnIndex, e.RowIndex].Style.ForeColor = Color.MediumVioletRed;
                    gridSearch[e.ColumnIndex, e.RowIndex].Style.SelectionForeColor = Color.MediumVioletRed;
                }

                bool hasHNumber = false;
                if (gridSearch[_colType.HasHNumber, e.RowIndex].Value != null)
                {
                    bool.TryParse(gridSearch[_colType.HasHNumber, e.RowIndex].Value.ToString(), out hasHNumber);
                }
                if (_searchActor == OPUS.Data.Main.ActorType.Patient & hasHNumber)
                {
                    gridSearch[e.ColumnIndex, e.RowIndex].Style.ForeColor = Color.MediumSeaGreen;
                    gridSearch[e.ColumnIndex, e.RowIndex].Style.SelectionForeColor = Color.MediumSeaGreen;
                }

                bool hasFHNumber = false;
                if (gridSearch[_colType.HasFHNumber, e.RowIndex].Value != null)
                {
                    bool.TryParse(gridSearch[_colType.HasFHNumber, e.RowIndex].Value.ToString(), out hasFHNumber);
                }
                if (_searchActor == OPUS.Data.Main.ActorType.Patient & hasFHNumber)
                {
                    gridSearch[e.ColumnIndex, e.RowIndex].Style.ForeColor = Color.MediumOrchid;
                    gridSearch[e.ColumnIndex, e.RowIndex].Style.SelectionForeColor = Color.MediumOrchid;
                }
            }
        }

        /// <summary>
        /// Offers to register the SSN typed in the quick panel as a new patient. The birth date is
        /// built from its parts and, on Yes, handed with the number part to DelRegPatWithSsn.
        /// </summary>
        private void RegisterPatientDialogue()
        {
            string warnStr = "";
            if (_privilixSearch)
            {
                // For PRIVILIX searches the question is preceded by the no-patients-found message
                // on its own line.
                warnStr = OPUS.UI.Main.Properties.Resources.frmSearch_NoPatientsFoundInPrivilix + "\n";
            }

            try
            {
                // Century and year are joined as text before conversion; "19" and "85" give 1985.
                int century = System.Convert.ToInt32(opusSSN2.txtSSNCentury.Text + opusSSN2.txtSSNYear.Text);
                int month = System.Convert.ToInt32(opusSSN2.txtSSNMonth.Text);
                int day = System.Convert.ToInt32(opusSSN2.txtSSNDay.Text);

                bool isRDNumber = false;
                bool isFHNumber = false;

                if (_opusCountry == OPUS.Main.OpusCountry.Norway)
                {
                    // In Norway a month above 80 is shifted down and flagged: 85 becomes 5 with
                    // isFHNumber set. A day above 40 is treated the same way: 45 becomes 5 with
                    // isRDNumber set. Other countries pass month and day through unchanged.
                    if (month > 80)
                    {
                        month = month - 80;
                        isFHNumber = true;
                    }
                    if (day > 40)
                    {
                        day = day - 40;
                        isRDNumber = true;
                    }
                }
                
                // An impossible date, such as month 13 or 31 April, throws
                // ArgumentOutOfRangeException, and a non-numeric part throws FormatException. Both
                // end in HandleError without asking the question.
                DateTime birthDate = new System.DateTime(century, month, day);
                
                string n = opusSSN2.txtSSNNo.Text;
                DialogResult res;

                // The question ends with the whole SSN text of opusSSN2 and a question mark.
                res = UserMessage.ShowQuestion(warnStr + OPUS.UI.Main.Properties.Resources.frmSearch_msgAddNewPatient_Text + opusSSN2.Text + "?");
                if (res == DialogResult.Yes)
                {
                    OPUS.BusinessLogic.PerformanceLogger.Instance.FeatureEnded("RegisterPatientDialogue");
                    _objGlobal.DelRegPatWithSsn(birthDate, n, isRDNumber, isFHNumber);
                }
                
                    
            }
            catch (Exception ex)
            {
                HandleError(ex);
            }
        }


        /// <summary>
        /// Checks the strongest read right first. ReadAll gives access to every row. ReadDistrict
        /// requires the row's responsible business ID to be one of the user's districts, and
        /// ReadBusiness requires it to be one of the user's businesses. No right means no access,
        /// and an ID that is not an integer never gives access.
        /// </summary>
        private bool hasUserAccessToPatient(object sender, DataGridViewCellFormattingEventArgs e)
        {
            bool hasAccess = false;
            if (Global.OpusGlobal.Instance().Permission.HasAccess((Entity.UiPatient), Permission.ReadAll))
            {
                hasAccess = true;
            }
            else if (Global.OpusGlobal.Instance().Permission.HasAccess((Entity.UiPatient), Permission.ReadDistrict))
            {
                int districtBid;
                if (int.TryParse(gridSearch[_colType.RespBusinessID, e.RowIndex].Value.ToString(), out districtBid) && OPUS.Global.OPUSPermission.IsDistrictConnectedToActiveUser(districtBid))
                {
                    hasAccess = true;
                }
                else
                {
                    hasAccess = false;
                }
            }
            else if (Global.OpusGlobal.Instance().Permission.HasAccess((Entity.UiPatient), Permission.ReadBusiness))
            {
                int tempBid;
                if (int.TryParse(gridSearch[_colType.RespBusinessID, e.RowIndex].Value.ToString(), out tempBid))
                {
                    if (OPUS.Global.OPUSPermission.IsBusinessConnectedToActiveUser(int.Parse(gridSearch[_colType.RespBusinessID, e.RowIndex].Value.ToString())))
                    {
                        hasAccess = true;
                    }
                    else
                    {
                        hasAccess = false;
                    }
                }
            }
            else
            {
                hasAccess = false;
            }

            return hasAccess;
        }

        private void gridSearch_PreviewKeyDown(object sender, PreviewKeyDownEventArgs e)
        {
            // Marking every key as input keeps Enter from being taken by the form's dialog-key
            // handling, so gridSearch_KeyDown receives it.
            e.IsInputKey = true;
        }

        private void gridSearch_KeyDown(object sender, KeyEventArgs e)
        {
            // Handled stops the grid's own Enter action of moving to the next row. PerformClick
            // then runs cmdChoose_Click, including its performance logging.
            if (e.KeyCode == Keys.Return)
            {
                e.Handled = true;
                cmdChoose.PerformClick();
            }
        }

        /// <summary>
        /// Opens the announcement search window with this form as sender; this form stays open.
        /// </summary>
        private void cmdMaster_Click(object sender, EventArgs e)
        {
            Global.OpusGlobal.Instance().OpenAnnouncementSearchWindow(this, e);
        }

        private void frmSearch_KeyDown(object sender, KeyEventArgs e)
        {
            if (e.KeyCode == Keys.F1)
            {
                // Opens the help topic with the fixed ID given here for this form.
                OPUS.BusinessLogic.Controllers.HelpActivator.ShowHelp(this, "116");
            }
        }

        /// <summary>
        /// Same window as cmdMaster_Click, except that the form's Tag is set first and this form
        /// closes once the call returns.
        /// </summary>
        private void cmdPopulationRegister_Click(object sender, EventArgs e)
        {
            this.Tag = "Navet";
            OPUS.Global.OpusGlobal.Instance().OpenAnnouncementSearchWindow(this, e);
            this.Close();
        }

        private void cmdSearchPRIVILIX_Click(object sender, EventArgs e)
        {
            // Only raises SearchPRIVILIX_Click; the search itself runs in the host.
            SearchPRIVILIX_Click(sender, e);
        }
    }
}
