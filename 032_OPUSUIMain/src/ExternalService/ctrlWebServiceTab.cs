/*
 * Edits one row of external-service settings in a WinForms user control. The constructor builds
 * the controls and sets their captions. It then hides every optional field, shows the ones whose
 * DisplayFields flags are set, and binds the inputs to the row at the given index of the shared
 * DataView. Last, it enables inputs from the access flag and applies per-service-type label
 * changes, and that order lets later steps override earlier ones. Three report-button boxes are
 * kept in a Hashtable and folded back into one '#'-separated string bound to ButtonCaptions. The
 * certificate button stores a file through OpusGlobal's DentalWebService and links its GUID into
 * the row.
 */
using System;
using System.Windows.Forms;
using System.Collections;
using OPUS.UI.Main.Helper;
using OPUS.UI.General;
using OPUS.Global;
using OPUS.Crypto;
using OPUS.Data.Main;
using OPUS.Main;
using OPUS.UI.Main.Properties;
using static OPUS.Data.Main.Employee;

namespace OPUS.UI.Main.ExternalService {
    public class ctrlWebServiceTab:
        System.Windows.Forms.UserControl {
        /// <summary>
        /// Toggle state for btnUpdateDefaultURL_Click. When a DefaultUrlPRIVILIX exists, the button
        /// switches between it and DefaultUrl on each click.
        /// </summary>
        private bool _isSelectedUrlPRIVILIX;

        /// <summary>
        /// Placed between the scope caption and the scope name in ConvertValidForToString, for
        /// example the business caption, then ': ', then the company name.
        /// </summary>
        private const string SEPARATOR = ": ";
        /// <summary>
        /// These defaults are read once from the row in InitializeDataBindings, and the update
        /// buttons copy them into the URL boxes. Later changes to the row's default columns are not
        /// picked up by this control.
        /// </summary>
        private string _defaultUrl = "";
        private string _defaultUrl2 = "";
        private string _defaultUrlPRIVILIX = "";

        private OPUS.UI.General.PermissionProvider _permissionProvider;
        /// <summary>
        /// The shared view whose row is edited. btnCertificate_Click and txtMerchantId_Leave write
        /// through _dv.Table.Rows rather than through the bound DataRowView.
        /// </summary>
        private System.Data.DataView _dv;
        /// <summary>
        /// Holds the same number as _index. It is set in InitializeDataBindings and used by
        /// btnCertificate_Click to find the row whose Certificate_GUID it reads and writes.
        /// </summary>
        int _currentRow;
        /// <summary>
        /// Drives the per-type captions in SetServiceTypeSpecifics, the file filter in
        /// btnCertificate_Click and the stored type from SetCertificateType.
        /// </summary>
        DataAccess.Main.ExternalService.ExternalServiceImplemenatation.ExternalServiceTypeID _serviceType;
        int _index;
        /// <summary>
        /// Maps each report-button key, such as ButtonRiskReport, to its caption. It is filled from
        /// ButtonCaptions on load and written back by UpdateButtonSettings whenever one of the
        /// three boxes changes.
        /// </summary>
        private Hashtable _buttonSettingsTable = new Hashtable();
        private OPUS.UI.Main.Helper.ControlHelper _ctrlHelper = new ControlHelper();

        /// <summary>
        /// dv is passed by ref, but only its current reference is kept. InitializeComponent must
        /// come first because every later step touches the designer controls. Translate runs before
        /// SetServiceTypeSpecifics so that type-specific captions replace the generic ones.
        /// InitializeFields also runs before it, so txtInfo stays disabled for the TeleDent and
        /// Forins types even when access is true.
        /// </summary>
        public ctrlWebServiceTab(DisplayFields displayFields, ref System.Data.DataView dv, int index, bool access, PermissionProvider permissionProviderr, DataAccess.Main.ExternalService.ExternalServiceImplemenatation.ExternalServiceTypeID serviceType) {
            _dv = dv;
            _serviceType = serviceType;
            _index = index;

            //Required by the WindowsForms control designer
            InitializeComponent();

            _permissionProvider = permissionProviderr;
            Translate();

            InitializeDisplayFields(displayFields);
            InitializeDataBindings(dv, index);
            InitializeToolTips();
            InitializeFields(access);
            SetServiceTypeSpecifics();
        }
        /// <summary>
        /// Applies per-type overrides on top of Translate and InitializeFields, and types not
        /// listed keep the generic captions. For the PACS type the URL caption becomes a host name,
        /// and the ExternalSourceId pair is relabelled as the port and moved onto the username
        /// position.
        /// </summary>
        private void SetServiceTypeSpecifics() {
            switch (_serviceType) {
                case DataAccess.Main.ExternalService.ExternalServiceImplemenatation.ExternalServiceTypeID.WebServiceTeleDent:
                    lblUsername.Text = OPUS.UI.General.Properties.Resources.ResText_AdminUsername;
                    txtInfo.Enabled = false;
                    break;
                case DataAccess.Main.ExternalService.ExternalServiceImplemenatation.ExternalServiceTypeID.WebServiceForins:
                    txtInfo.Enabled = false;
                    break;
                case DataAccess.Main.ExternalService.ExternalServiceImplemenatation.ExternalServiceTypeID.WebServiceExternalIdAuthorization:
                    // Relabels the order-id row as an external ID and the URL2 row as an
                    // authorization URL for this type.
                    lblOrderId.Text = OPUS.UI.Main.Properties.Resources.frmExternalService_ExternalID;
                    lblSpecialFunctionsButton.Text = OPUS.UI.Main.Properties.Resources.frmExternalService_AuthorizationUrl + ":";
                    break;
                case DataAccess.Main.ExternalService.ExternalServiceImplemenatation.ExternalServiceTypeID.ExternalServiceHelseIDWebService:
                    lblSpecialFunctionsButton.Text = OPUS.UI.Main.Properties.Resources.frmExternalService_AuthorizationUrl + ":";
                    lblCertificate.Text = OPUS.UI.Main.Properties.Resources.frmExternalService_HealthID + ":";
                    break;
                case DataAccess.Main.ExternalService.ExternalServiceImplemenatation.ExternalServiceTypeID.ExternalServicePacsWebService:
                    lblUrl.Text = "Hostname/IP";
                    lblExternalSourceId.Text = "Port";
                    lblExternalSourceId.Location = lblUsername.Location;
                    txtExternalSourceId.Location = txtUsername.Location;
                    break;
                case DataAccess.Main.ExternalService.ExternalServiceImplemenatation.ExternalServiceTypeID.ExternalServiceAeoWebService:
                    lblOrderId.Text = "SFM-ID:";
                    break;
                case DataAccess.Main.ExternalService.ExternalServiceImplemenatation.ExternalServiceTypeID.ExternalServiceMaskinportenWebService:
                    lblSpecialFunctionsButton.Text = OPUS.UI.Main.Properties.Resources.frmExternalService_AuthorizationUrl + ":";
                    lblCertificate.Text = OPUS.UI.Main.Properties.Resources.frmExternalService_MaskinportenKey + ":";
                    break;
            }
        }
/// <summary>
/// Method sets which fields are enabled
/// </summary>
/// <param name="access">
/// Permition to change information, from what I can see. 
/// But theres an inconsistency in the permission implementation.</param>
        private void InitializeFields(bool access) {
            // Only Enabled and Locked are set here, because visibility was already decided by
            // InitializeDisplayFields. btnCertificate.Enabled, which ToggleCertificate(false)
            // turned off, is set again from access. As a result a hidden certificate button can
            // still end up enabled. Locked always takes the opposite of access.
            chkBoxActive.Enabled = access;
            chkTestMode.Enabled = access;
            txtUrl.Enabled = access;
            txtUrl2.Enabled = access;
            txtUsername.Enabled = access;
            txtPassword.Enabled = access;
            txtInfo.Enabled = access;
            txtCertificate.Enabled = access;
            txtCertificate.Enabled = access;
            lblSettingsFor.Enabled = access;
            txtButtonsSettingValue.Enabled = access;
            txtExternalSourceId.Enabled = access;
            txtProxyAddress.Enabled = access;
            btnCertificate.Enabled = access;
            btnCertificate.Locked = !access;
            btnUpdateDefaultURL.Enabled = access;
            btnUpdateDefaultURL.Locked = !access;
            btnUpdateDefaultURL2.Enabled = access;
            btnUpdateDefaultURL2.Locked = !access;
            txtOrderId.Enabled = access;
            txtMerchantId.Enabled = access;
        }
        /// <summary>
        /// Binds each input to a column of the DataRowView at index, so edits go to that row. The
        /// certificate box is not bound. It only shows a loaded-status text when Certificate_GUID
        /// is set and stays empty otherwise, and btnCertificate_Click uses that emptiness to decide
        /// whether to ask before replacing.
        /// </summary>
        private void InitializeDataBindings(System.Data.DataView dv, int index) {
            _currentRow = index;
            chkBoxActive.DataBindings.Add("Checked", dv[index], "Active");
            chkTestMode.DataBindings.Add("Checked", dv[index], "TestMode");
            txtUrl.DataBindings.Add("Text", dv[index], "URL");
            txtUrl2.DataBindings.Add("Text", dv[index], "URL2");
            txtUsername.DataBindings.Add("Text", dv[index], "UserName");
            txtPassword.DataBindings.Add("Text", dv[index], "Password");
            txtInfo.DataBindings.Add("Text", dv[index], "Description");
            if (dv[index].Row["Certificate_GUID"] != System.DBNull.Value) {
                // The row's CertificateType chooses which loaded text is shown. PKCS12_standard is
                // passed to ParseIntToEnum as the fallback.
                CertificateType certificateType = (CertificateType)_ctrlHelper.ParseIntToEnum(dv[index].Row["CertificateType"], CertificateType.PKCS12_standard);
                txtCertificate.Text = GetCertificateLoadedText(certificateType);
            }
     
            // Read-only, so the status text changes only through the certificate button or the
            // Certificate property.
            txtCertificate.ReadOnly = true;
            // Fills the resource format with the scope text. For example, ValidFor = Business
            // gives the business caption, ': ' and the active company name.
            lblSettingsFor.Text = String.Format(OPUS.UI.Main.Properties.Resources.ctrlWebServiceTabSettingsValidFor,
                ConvertValidForToString((ExternalServiceValidFor)_ctrlHelper.ParseIntToEnum(dv[index]["ValidFor"], ExternalServiceValidFor.Global)));
            // A DBNull default becomes an empty string. An empty DefaultUrlPRIVILIX turns off the
            // switching in btnUpdateDefaultURL_Click.
            _defaultUrl = dv[index].Row["DefaultUrl"].ToString();
            _defaultUrl2 = dv[index].Row["DefaultUrl2"].ToString();
            _defaultUrlPRIVILIX = dv[index].Row["DefaultUrlPRIVILIX"].ToString();
            txtButtonsSettingValue.DataBindings.Add("Text", dv[index], "ButtonCaptions");
            txtExternalSourceId.DataBindings.Add("Text", dv[index], "ExternalSourceId");
            txtProxyAddress.DataBindings.Add("Text", dv[index], "ProxyAddress");
            txtOrderId.DataBindings.Add("Text", dv[index], "ExternalOrderId");


            // Bellaren
            txtBellarenExternalID.DataBindings.Add("Text", dv[index], "BellarenExternalID");
            txtBellarenDivision.DataBindings.Add("Text", dv[index], "BellarenDivision");
            txtBellarenVoucherType.DataBindings.Add("Text", dv[index], "BellarenVoucherType");
            txtBellarenUserName.DataBindings.Add("Text", dv[index], "BellarenUserName");
            txtMerchantId.DataBindings.Add("Text", dv[index], "MerchantID");

            // ButtonCaptions holds key:caption entries joined by '#'. For example,
            // 'ButtonRiskReport:Risk#ButtonPatientReport:Patients' gives two entries. Empty
            // pieces, such as one after a trailing '#', are skipped. Each remaining piece must
            // contain ':' or the [1] index throws. A second ':' cuts the caption off at that
            // point, and a repeated key makes Hashtable.Add throw.
            foreach(String button in this.txtButtonsSettingValue.Text.Split(new char[] { '#' })) {
                if(button.Equals(""))
                    continue;
                _buttonSettingsTable.Add(button.Split(new char[] { ':' })[0], button.Split(new char[] { ':' })[1]);
            }
            // Please Note! This foreach must be invoked after _buttonSettingsTable has been filled using break lines, no matter the order
            foreach(String setting in _buttonSettingsTable.Keys) {
                // Keys other than the three known ones are shown in no box but stay in the table,
                // so UpdateButtonSettings writes them back unchanged.
                switch(setting) {
                    case "ButtonDeflectionReport":
                        this.txtButtonReportDeflection.Text = _buttonSettingsTable[setting].ToString();
                        break;
                    case "ButtonPatientReport":
                        this.txtButtonReportPatient.Text = _buttonSettingsTable[setting].ToString();
                        break;
                    case "ButtonRiskReport":
                        this.txtButtonReportRisk.Text = _buttonSettingsTable[setting].ToString();
                        break;
                }
            }
            // Subscribed only after the boxes are filled, so loading does not fire the handlers
            // and rewrite ButtonCaptions.
            this.txtButtonReportRisk.TextChanged += new EventHandler(txtButtonReportRisk_TextChanged);
            this.txtButtonReportPatient.TextChanged += new EventHandler(txtButtonReportPatient_TextChanged);
            this.txtButtonReportDeflection.TextChanged += new EventHandler(txtButtonReportDeflection_TextChanged);
        }
        /// <summary>
        /// Starts by hiding every optional group, then shows each one whose flag is set in
        /// displayFields; the Bellaren group starts hidden from InitializeComponent instead.
        /// ToggleURL2 and ToggleReportPatientsButton share lblSpecialFunctionsButton. Because the
        /// reset pass is the only place that hides it, the label ends up visible when either flag
        /// is set.
        /// </summary>
        private void InitializeDisplayFields(DisplayFields displayFields) {
            ToggleURL(false);
            ToggleURL2(false);
            ToggleUsername(false);
            TogglePassword(false);
            ToggleCertificate(false);
            ToggleActive(false);
            ToggleTestMode(false);
            ToggleButtons(false);
            ToggleExternalSource(false);
            ToggleProxyAddress(false);
            ToggleExternalOrderId(false);
            ToggleMerchantId(false);

            // Each test checks one bit of the flags. For example, URL | Password shows the URL and
            // password rows, while every other optional row stays hidden.
            if((displayFields & DisplayFields.URL) == DisplayFields.URL) {
                ToggleURL(true);
            }
            if((displayFields & DisplayFields.URL2) == DisplayFields.URL2) {
                ToggleURL2(true);
            }
            if((displayFields & DisplayFields.UserName) == DisplayFields.UserName) {
                ToggleUsername(true);
            }
            if((displayFields & DisplayFields.Password) == DisplayFields.Password) {
                TogglePassword(true);
            }
            if((displayFields & DisplayFields.Certificate) == DisplayFields.Certificate) {
                ToggleCertificate(true);
            }
            if((displayFields & DisplayFields.Activated) == DisplayFields.Activated) {
                ToggleActive(true);
            }
            if((displayFields & DisplayFields.ReportDeflection) == DisplayFields.ReportDeflection) {
                ToggleReportDeflectionButton(true);
            }
            if((displayFields & DisplayFields.ReportPatients) == DisplayFields.ReportPatients) {
                ToggleReportPatientsButton(true);
            }
            if((displayFields & DisplayFields.ReportRisk) == DisplayFields.ReportRisk) {
                ToggleReportRiskButton(true);
            }
            if((displayFields & DisplayFields.TestMode) == DisplayFields.TestMode) {
                this.ToggleTestMode(true);
            }
            if((displayFields & DisplayFields.ExternalSourceId) == DisplayFields.ExternalSourceId) {
                this.ToggleExternalSource(true);
            }
            if((displayFields & DisplayFields.ProxyAddress) == DisplayFields.ProxyAddress) {
                this.ToggleProxyAddress(true);
            }
            if((displayFields & DisplayFields.ExternalOrderId) == DisplayFields.ExternalOrderId) {
                this.ToggleExternalOrderId(true);
            }
            if((displayFields & DisplayFields.BellarenControls) == DisplayFields.BellarenControls) {
                this.ToggleBellarenControls(true);
            }
            if((displayFields & DisplayFields.MerchantId) == DisplayFields.MerchantId) {
                this.ToggleMerchantId(true);
            }
        }
        /// <summary>
        /// Both default-URL buttons and the Active check box get the same resource text from one
        /// ToolTip instance.
        /// </summary>
        private void InitializeToolTips() {
            ToolTip tt = new ToolTip();
            tt.SetToolTip(this.btnUpdateDefaultURL, OPUS.UI.Main.Properties.Resources.ctrlWebServiceTab_UpdateFromDefaultUrl_ToolTip);
            tt.SetToolTip(this.btnUpdateDefaultURL2, OPUS.UI.Main.Properties.Resources.ctrlWebServiceTab_UpdateFromDefaultUrl_ToolTip);
            tt.SetToolTip(this.chkBoxActive, OPUS.UI.Main.Properties.Resources.ctrlWebServiceTab_UpdateFromDefaultUrl_ToolTip);
        }
        /// <summary>
        /// The default-URL button is hidden with the box, so it cannot be clicked while the URL row
        /// is hidden.
        /// </summary>
        private void ToggleURL(bool Toggle) {
            this.lblUrl.Visible = Toggle;
            this.txtUrl.Visible = Toggle;
            this.btnUpdateDefaultURL.Visible = Toggle;
        }
        private void ToggleURL2(bool Toggle) {
            this.lblSpecialFunctionsButton.Visible = Toggle;
            this.txtUrl2.Visible = Toggle;
            this.btnUpdateDefaultURL2.Visible = Toggle;
        }
        private void ToggleUsername(bool Toggle) {
            this.lblUsername.Visible = Toggle;
            this.txtUsername.Visible = Toggle;
        }
        private void TogglePassword(bool Toggle) {
            this.lblPassword.Visible = Toggle;
            this.txtPassword.Visible = Toggle;
        }
        /// <summary>
        /// Also sets btnCertificate.Enabled, which InitializeFields later overwrites from access.
        /// </summary>
        private void ToggleCertificate(bool Toggle) {
            this.lblCertificate.Visible = Toggle;
            this.txtCertificate.Visible = Toggle;
            this.btnCertificate.Enabled = Toggle;
            this.btnCertificate.Visible = Toggle;
        }
        private void ToggleActive(bool Toggle) {
            this.chkBoxActive.Visible = Toggle;
        }
        private void ToggleTestMode(bool Toggle) {
            this.chkTestMode.Visible = Toggle;
        }
        /// <summary>
        /// Always hides all three report-button rows, whatever toggle says. InitializeDisplayFields
        /// then shows them one by one through the single-row toggles.
        /// </summary>
        private void ToggleButtons(bool toggle) {
            ToggleReportDeflectionButton(false);
            ToggleReportPatientsButton(false);
            ToggleReportRiskButton(false);
        }
        private void ToggleReportRiskButton(bool Toggle) {
            this.lblRiskReportButton.Visible = Toggle;
            this.txtButtonReportRisk.Visible = Toggle;
        }
        private void ToggleReportPatientsButton(bool Toggle) {
            // Shares lblSpecialFunctionsButton with ToggleURL2. txtButtonReportPatient also sits
            // at the same position as txtUrl2.
            this.lblSpecialFunctionsButton.Visible = Toggle;
            this.txtButtonReportPatient.Visible = Toggle;
        }
        private void ToggleReportDeflectionButton(bool Toggle) {
            this.lblReportDeflectionButton.Visible = Toggle;
            this.txtButtonReportDeflection.Visible = Toggle;
        }
        private void ToggleExternalSource(bool Toggle) {
            this.lblExternalSourceId.Visible = Toggle;
            this.txtExternalSourceId.Visible = Toggle;
        }
        private void ToggleProxyAddress(bool Toggle) {
            this.lblProxyAddress.Visible = Toggle;
            this.txtProxyAddress.Visible = Toggle;
        }
        private void ToggleExternalOrderId(bool Toggle) {
            this.lblOrderId.Visible = Toggle;
            this.txtOrderId.Visible = Toggle;
        }
        /// <summary>
        /// Only ever shows the group, whatever toggle says. The group starts hidden from
        /// InitializeComponent.
        /// </summary>
        private void ToggleBellarenControls(bool toggle)
        {
            this.grpExternalAccountingSystem.Visible = true;
        }
        private void ToggleMerchantId(bool toggle)
        {
            this.lblMerchantId.Visible = toggle;
            this.txtMerchantId.Visible = toggle;
        }

        /// <summary>
        /// Returns a new list holding the settings label and the URL label and box.
        /// </summary>
        private System.Collections.Generic.List<Control> getControlsVisibleFinland() {
            System.Collections.Generic.List<Control> controls = new System.Collections.Generic.List<Control>(); 
            controls.Add(lblSettingsFor);
            controls.Add(lblUrl);
            controls.Add(txtUrl);

            return controls;
        }
        /// <summary>
        /// Reads and writes only the status text in txtCertificate, not the stored certificate. A
        /// non-empty value makes btnCertificate_Click ask before replacing.
        /// </summary>
        public string Certificate {
            get {
                return this.txtCertificate.Text;
            }
            set {
                this.txtCertificate.Text = value;
            }
        }
        #region Properties
        //Properties
        public string URL {
            get {
                return this.txtUrl.Text;
            }
            set {
                this.txtUrl.Text = value;
            }
        }
        public string Username {
            get {
                return this.txtUsername.Text;
            }
            set {
                this.txtUsername.Text = value;
            }
        }
        public string Password {
            get {
                return this.txtPassword.Text;
            }
            set {
                this.txtPassword.Text = value;
            }
        }
        public string InfoText {
            get {
                return this.txtInfo.Text;
            }
            set {
                this.txtInfo.Text = value;
            }
        }
        public bool Active {
            get {
                return this.chkBoxActive.Checked;
            }
            set {
                this.chkBoxActive.Checked = value;
            }
        }
        public bool TestMode {
            get {
                return this.chkTestMode.Checked;
            }
            set {
                this.chkTestMode.Checked = value;
            }
        }
        /// <summary>
        /// Setting this replaces the scope text that InitializeDataBindings built from ValidFor.
        /// </summary>
        public string SettingApplicableFor {
            get {
                return this.lblSettingsFor.Text;
            }
            set {
                this.lblSettingsFor.Text = value;
            }
        }
        public string ButtonReportDeflectionText {
            get {
                return this.txtButtonReportDeflection.Text;
            }
            set {
                this.txtButtonReportDeflection.Text = value;
            }
        }
        public string ButtonReportPatientText {
            get {
                return this.txtButtonReportPatient.Text;
            }
            set {
                this.txtButtonReportPatient.Text = value;
            }
        }
        public string ButtonReportRiskText {
            get {
                return this.txtButtonReportRisk.Text;
            }
            set {
                this.txtButtonReportRisk.Text = value;
            }
        }
        public string ExternalSourceId {
            get {
                return this.txtExternalSourceId.Text;
            }
            set {
                this.txtExternalSourceId.Text = value;
            }
        }
        public string ProxyAddress {
            get {
                return this.txtProxyAddress.Text;
            }
            set {
                this.txtProxyAddress.Text = value;
            }
        }
        public string OrderId {
            get {
                return this.txtOrderId.Text;
            }
            set {
                this.txtOrderId.Text = value;
            }
        }
        #endregion

        #region Events
        /// <summary>
        /// First click with a non-empty PRIVILIX default picks DefaultUrlPRIVILIX, the next click picks
        /// DefaultUrl, and so on. With no PRIVILIX default, every click picks DefaultUrl. The flag is
        /// not reset when the user edits the box by hand.
        /// </summary>
        private void btnUpdateDefaultURL_Click(object sender, System.EventArgs e) {
            string URL;
            if(!string.IsNullOrEmpty(_defaultUrlPRIVILIX) && !_isSelectedUrlPRIVILIX) {
                URL = _defaultUrlPRIVILIX;
                _isSelectedUrlPRIVILIX = true;
                
            } else {
                URL = _defaultUrl;
                _isSelectedUrlPRIVILIX = false;
            }      
            this.txtUrl.Text = URL;

        }

        /// <summary>
        /// Unlike the first URL button, this always copies DefaultUrl2, so an empty default clears
        /// the box.
        /// </summary>
        private void btnUpdateDefaultURL2_Click(object sender, System.EventArgs e) {
            this.txtUrl2.Text = this._defaultUrl2;
        }
        /// <summary>
        /// Builds a caption, then SEPARATOR, then the name of the matching active object in
        /// OpusGlobal. For example, Employee gives the employee caption, ': ', the first name, a
        /// space and the last name. A value not in the switch returns an empty string.
        /// </summary>
        private string ConvertValidForToString(OPUS.Main.ExternalServiceValidFor IsValidFor) {
            string ret = "";
            switch(IsValidFor) {
                case ExternalServiceValidFor.Global:
                    ret = OPUS.UI.Main.Properties.Resources.frmLogin_lblDatabase_Text + SEPARATOR + OpusGlobal.Instance().LoginInfo.DatabaseName;
                    break;
                case ExternalServiceValidFor.Business:
                    ret = OPUS.UI.Main.Properties.Resources.ctrlWebServiceTabBusiness + SEPARATOR + OpusGlobal.Instance().ActiveBusiness.CompanyName;
                    break;
                case ExternalServiceValidFor.Employee:
                    ret = OPUS.UI.Main.Properties.Resources.ctrlWebServiceTabEmployee + SEPARATOR + OpusGlobal.Instance().ActiveEmployee.FirstName + " " + 
                        OpusGlobal.Instance().ActiveEmployee.LastName;
                    break;
                case ExternalServiceValidFor.AppLoggedOnUser:
                    ret = OPUS.UI.Main.Properties.Resources.ctrlWebServiceTabUser + SEPARATOR + OpusGlobal.Instance().ActiveUser.FullName;
                    break;
            }
            return ret;
        }
        /// <summary>
        /// Sets generic captions from resources. SetServiceTypeSpecifics runs later and may replace
        /// lblUsername, lblCertificate and others for specific types. Labels not set here keep
        /// their designer text.
        /// </summary>
        private void Translate() {
            lblUrl.Text = OPUS.UI.General.Properties.Resources.ResText_URL;
            lblUsername.Text = OPUS.UI.General.Properties.Resources.ResText_Username;
            lblPassword.Text = OPUS.UI.General.Properties.Resources.ResText_Password;
            lblCertificate.Text = OPUS.UI.Main.Properties.Resources.ctrlWebServiceTabCertificate;
            lblInfo.Text = OPUS.UI.Main.Properties.Resources.ctrlWebServiceTabInfo;
            chkBoxActive.Text = OPUS.UI.General.Properties.Resources.ResText_Active;
            lblMerchantId.Text = OPUS.UI.Main.Properties.Resources.ctrlWebServiceTab_MerchantID;
            grpExternalAccountingSystem.Text = OPUS.UI.Main.Properties.Resources.ctrlWebServiceTab_ExternalAccountingSystem;
            lblBellarenExternalID.Text = OPUS.UI.Main.Properties.Resources.ctrlWebServiceTab_BellarenExternalID;
            lblBellarenDivision.Text = OPUS.UI.Main.Properties.Resources.ctrlWebServiceTab_BellarenDivision;
            lblBellarenVoucherType.Text = OPUS.UI.Main.Properties.Resources.ctrlWebServiceTab_BellarenVoucherType;
            lblBellarenUserName.Text = OPUS.UI.Main.Properties.Resources.ctrlWebServiceTab_BellarenUserName;
        }
        /// <summary>
        /// Each box writes its own key into the table, and the indexer adds the key if it is
        /// absent. The whole ButtonCaptions string is then rebuilt.
        /// </summary>
        private void txtButtonReportDeflection_TextChanged(object sender, EventArgs e) {
            _buttonSettingsTable["ButtonDeflectionReport"] = this.txtButtonReportDeflection.Text;
            UpdateButtonSettings();
        }
        private void txtButtonReportPatient_TextChanged(object sender, EventArgs e) {
            _buttonSettingsTable["ButtonPatientReport"] = this.txtButtonReportPatient.Text;
            UpdateButtonSettings();
        }
        private void txtButtonReportRisk_TextChanged(object sender, EventArgs e) {
            _buttonSettingsTable["ButtonRiskReport"] = this.txtButtonReportRisk.Text;
            UpdateButtonSettings();
        }
        /// <summary>
        /// Joins every table entry as key:value with '#' between entries but not after the last.
        /// With three entries, i &lt; 3 holds for i = 1 and 2 and fails for i = 3, so no '#'
        /// follows the last entry. The order follows Hashtable enumeration and can differ from the
        /// loaded string. An empty table leaves the bound box empty.
        /// </summary>
        private void UpdateButtonSettings() {
            int i = 1;
            this.txtButtonsSettingValue.Text = "";
            foreach(string key in _buttonSettingsTable.Keys) {
                this.txtButtonsSettingValue.Text += key + ":" + _buttonSettingsTable[key].ToString();
                if(i < _buttonSettingsTable.Count) {
                    this.txtButtonsSettingValue.Text += "#";
                }
                i++;
            }
        }

        /// <summary>
        /// Picks a certificate or key file, stores it in the Certificate table through
        /// DentalWebService and points the row's Certificate_GUID at it. When the status box is
        /// non-empty the user must confirm, and No returns without changes. On Yes the existing
        /// GUID is read from the row. If that read fails, for example because Certificate_GUID is
        /// DBNull, the GUID stays Guid.Empty and a new certificate row is created instead of
        /// updating.
        /// </summary>
        private void btnCertificate_Click(object sender, EventArgs e)
        {
            Guid certGUID = Guid.Empty;
            //if certificate exist, ask if you want to override
            if (txtCertificate.Text != "")
            {
                if (UserMessage.ShowWarningQuestion(OPUS.UI.Main.Properties.Resources.frmExternalService_CertificateAlreadyLoaded) == DialogResult.Yes)
                {
                    try
                    {
                       certGUID = (Guid)_dv.Table.Rows[_currentRow]["Certificate_GUID"];
                    }
                    catch (Exception)
                    { }
                }
                else
                {
                    return;
                }
            }
            this.dlgOpenCertificate.InitialDirectory = "c:\\";
            this.dlgOpenCertificate.FileName = "";
            // Defaults to PKCS#12 files. The HelseID and Maskinporten types take a .json file
            // instead, and these are the types IsKeyFile reports as key files.
            string filter = "Certifikatfiler (*.p12;*.pfx)|*.p12;*.pfx";

            if (_serviceType == DataAccess.Main.ExternalService.ExternalServiceImplemenatation.ExternalServiceTypeID.ExternalServiceHelseIDWebService)
            {
                filter = "HelseID (*.json)|*.json";
            }
            else if (_serviceType == DataAccess.Main.ExternalService.ExternalServiceImplemenatation.ExternalServiceTypeID.ExternalServiceMaskinportenWebService)
            {
                filter = "Maskinporten (*.json)|*.json";
            }

            this.dlgOpenCertificate.Filter = filter;
            this.dlgOpenCertificate.FilterIndex = 1;
            this.dlgOpenCertificate.RestoreDirectory = true;
            // Cancelling the dialog leaves everything unchanged, even after the replace prompt was
            // confirmed.
            if (dlgOpenCertificate.ShowDialog() == DialogResult.OK) {
                System.Data.DataSet ds = null;
                OPUS.Global.OpusGlobal GlbClass = OPUS.Global.OpusGlobal.Instance();
                int CurrentBusinessID = GlbClass.ActiveBusiness.ActorID;
                // The dataset is fetched for certGUID even when it is Guid.Empty. Its Certificate
                // table is where the insert path below adds its new row.
                ds = GlbClass.DentalWebService.GetCertificateByCertificateGUID(certGUID);
                System.IO.Stream Stream;
                if ((Stream = this.dlgOpenCertificate.OpenFile()) != null) {
                    Byte[] Certificate;
                    try {
                        System.IO.FileInfo FileInfo = new System.IO.FileInfo(dlgOpenCertificate.FileName);
                        // The whole file is read into one array sized from its length, cast to
                        // int.
                        int length = (int)FileInfo.Length;
                        Certificate = new Byte[length];
                        Stream.Read(Certificate, 0, length);
                    } catch(Exception ex) {
                        throw ex;
                    } finally {
                        Stream.Close();
                    }
                    string pswPhrase = "";
                    CertificateType certificateType = SetCertificateType();
                    // Key files get no password prompt. Other types ask for a password, and the
                    // typed text is encrypted before it is stored.
                    if (!IsKeyFile(certificateType))
                    {
                        pswPhrase = OPUS.UI.General.UserMessage.InputBox(this,
                            "Lösenord för certifikat", "Ange lösenordet för certifikatet", "", HorizontalAlignment.Left, 100, true);
                    }

                    try
                    {
                        // Update path: the row matching certGUID is overwritten in place. If no
                        // row matches, nothing is saved and the status text stays as it was.
                        if (certGUID != Guid.Empty)
                        {
                            System.Data.DataRow[] certificateRow = ds.Tables["Certificate"].Select("CertificateGUID = '" + certGUID.ToString() + "'");
                            if (certificateRow.Length != 0)
                            {
                                certificateRow[0]["CertificateGUID"] = certGUID;
                                // For non-key files, the encrypted password's string form is
                                // stored as bytes in the system default encoding, with the active
                                // business ID. For key files both columns are cleared to DBNull.
                                if (!IsKeyFile(certificateType))
                                {
                                    certificateRow[0]["BusinessActor_ID"] = CurrentBusinessID;
                                    certificateRow[0]["PasswordKey"] = System.Text.Encoding.Default.GetBytes(Convert.ToString(
                                        Blowfish.Encrypt("YOUR_ENCRYPTION_KEY", pswPhrase)));
                                }
                                else
                                {
                                    certificateRow[0]["BusinessActor_ID"] = DBNull.Value;
                                    certificateRow[0]["PasswordKey"] = DBNull.Value;
                                }
                                certificateRow[0]["CertificateType"] = certificateType;
                                certificateRow[0]["Certificate"] = Certificate;
                                // The certificate is saved before the settings row gets its GUID,
                                // so if UpdateCertificate throws, Certificate_GUID is left
                                // unchanged.
                                GlbClass.DentalWebService.UpdateCertificate(ds);
                                _dv.Table.Rows[_currentRow]["Certificate_GUID"] = certificateRow[0]["CertificateGUID"];
                                txtCertificate.Text = GetCertificateLoadedText(certificateType);
                            }
                        }
                        else
                        {
                            // Insert path: a fresh GUID is generated and the row is added to the
                            // fetched table and saved. That GUID is then written into
                            // Certificate_GUID.
                            System.Data.DataRow newCertificateRow = ds.Tables["Certificate"].NewRow();
                            newCertificateRow["CertificateGUID"] = Guid.NewGuid();
                            if (!IsKeyFile(certificateType))
                            {
                                newCertificateRow["BusinessActor_ID"] = CurrentBusinessID;
                                newCertificateRow["PasswordKey"] = System.Text.Encoding.Default.GetBytes(Convert.ToString(
                                    Blowfish.Encrypt("YOUR_ENCRYPTION_KEY", pswPhrase)));
                            }
                            else
                            {
                                newCertificateRow["BusinessActor_ID"] = DBNull.Value;
                                newCertificateRow["PasswordKey"] = DBNull.Value;
                            }
                            newCertificateRow["CertificateType"] = certificateType;
                            newCertificateRow["Certificate"] = Certificate;
                            ds.Tables["Certificate"].Rows.Add(newCertificateRow);
                            GlbClass.DentalWebService.UpdateCertificate(ds);
                            _dv.Table.Rows[_currentRow]["Certificate_GUID"] = newCertificateRow["CertificateGUID"];
                            txtCertificate.Text = GetCertificateLoadedText(certificateType);
                        }
                    }
                    catch (Exception ex)
                    {
                        throw ex;
                    }
                }
            }
        }
        /// <summary>
        /// Maps the service type to the stored CertificateType. Every type not listed gets
        /// PKCS12_standard.
        /// </summary>
        private CertificateType SetCertificateType() {
            switch (_serviceType)
            {
                case DataAccess.Main.ExternalService.ExternalServiceImplemenatation.ExternalServiceTypeID.WebServiceCertificateLogin:
                    return CertificateType.PKCS12_CertificateLogin;
                case DataAccess.Main.ExternalService.ExternalServiceImplemenatation.ExternalServiceTypeID.ExternalServiceHelseIDWebService:
                    return CertificateType.SNKOK_AuthorizationURL;
                case DataAccess.Main.ExternalService.ExternalServiceImplemenatation.ExternalServiceTypeID.ExternalServiceMaskinportenWebService:
                    return CertificateType.Maskinporten_AuthorizationURL;
                default:
                    return CertificateType.PKCS12_standard;
            }
        }
        /// <summary>
        /// True only for the two AuthorizationURL types, the ones loaded from .json files. These
        /// skip the password prompt and store no business ID or password key.
        /// </summary>
        private static bool IsKeyFile(CertificateType certificateType) {
            return (certificateType == CertificateType.SNKOK_AuthorizationURL || 
                    certificateType == CertificateType.Maskinporten_AuthorizationURL);
        }
        /// <summary>
        /// Chooses the status text from the type. Any type other than the two AuthorizationURL ones
        /// gets the generic certificate text.
        /// </summary>
        private string GetCertificateLoadedText(CertificateType certificateType)
        {
            if (certificateType == CertificateType.SNKOK_AuthorizationURL)
            {
                return OPUS.UI.Main.Properties.Resources.frmExternalService_HealthIDLoaded;
            }
            if (certificateType == CertificateType.Maskinporten_AuthorizationURL)
            {
                return OPUS.UI.Main.Properties.Resources.frmExternalService_MaskinportenKeyLoaded;
            }

            return OPUS.UI.Main.Properties.Resources.frmExternalService_CertificateLoaded;
        }

        /// <summary>
        /// Writes MerchantId when the box is left. Empty text or Guid.Empty becomes DBNull, and a
        /// parsable GUID is stored as a Guid. Text that does not parse leaves the column as it was.
        /// </summary>
        private void txtMerchantId_Leave(object sender, EventArgs e)
        {
            var dataRow = _dv.Table.Rows[_index];
            var value = txtMerchantId.Text;
            if (string.IsNullOrEmpty(value))
            {
                dataRow["MerchantId"] = DBNull.Value;
            }
            else
            {
                Guid merchantGuid = new Guid();
                if (Guid.TryParse(value, out merchantGuid))
                {
                    if (merchantGuid == Guid.Empty)
                    {
                        dataRow["MerchantId"] = DBNull.Value;
                    }
                    else
                    {
                        dataRow["MerchantId"] = merchantGuid;
                    }

                }
            }
        }
        #endregion

        #region Component Designer generated code
        /// <summary>
        /// InitializeComponent never assigns this, so it stays null and Dispose only runs the base
        /// disposal.
        /// </summary>
        private System.ComponentModel.IContainer components = null;
        private OPUS.UI.General.OpusPanel panelInfo;
        private OPUS.UI.General.OpusTextBox txtInfo;
        private OPUS.UI.General.OpusLabel lblInfo;
        private OPUS.UI.General.OpusPanel panelSettings;
        private OPUS.UI.General.OpusLabel lblSettingsFor;
        private OPUS.UI.General.OpusButton btnCertificate;
        private OPUS.UI.General.OpusTextBox txtCertificate;
        private OPUS.UI.General.OpusLabel lblCertificate;
        private OPUS.UI.General.OpusTextBox txtPassword;
        private OPUS.UI.General.OpusLabel lblPassword;
        private OPUS.UI.General.OpusTextBox txtUsername;
        private OPUS.UI.General.OpusLabel lblUsername;
        private OPUS.UI.General.OpusTextBox txtUrl;
        private OPUS.UI.General.OpusLabel lblUrl;
        private System.Windows.Forms.OpenFileDialog dlgOpenCertificate;
        private OPUS.UI.General.OpusButton btnUpdateDefaultURL;
        private OPUS.UI.General.OpusCheckBox chkBoxActive;
        /// <summary>
        /// Bound to ButtonCaptions. It holds the joined string that the three report boxes are read
        /// from and written back to.
        /// </summary>
        private System.Windows.Forms.TextBox txtButtonsSettingValue;
        private System.Windows.Forms.TextBox txtButtonReportRisk;
        private System.Windows.Forms.TextBox txtButtonReportPatient;
        private System.Windows.Forms.TextBox txtButtonReportDeflection;
        private System.Windows.Forms.Label lblRiskReportButton;
        private System.Windows.Forms.Label lblSpecialFunctionsButton;
        private System.Windows.Forms.Label lblReportDeflectionButton;
        private OPUS.UI.General.OpusCheckBox chkTestMode;
        private OPUS.UI.General.OpusTextBox txtExternalSourceId;
        private OPUS.UI.General.OpusLabel lblExternalSourceId;
        private OPUS.UI.General.OpusLabel lblProxyAddress;
        private OPUS.UI.General.OpusTextBox txtProxyAddress;
        private System.Windows.Forms.Label lblOrderId;
        private OPUS.UI.General.OpusTextBox txtOrderId;
        private OPUS.UI.General.OpusGroupBox grpExternalAccountingSystem;
        private OPUS.UI.General.OpusTextBox txtBellarenExternalID;
        private OPUS.UI.General.OpusLabel lblBellarenExternalID;
        private OPUS.UI.General.OpusTextBox txtBellarenDivision;
        private OPUS.UI.General.OpusLabel lblBellarenDivision;
        private OPUS.UI.General.OpusTextBox txtBellarenUserName;
        private OPUS.UI.General.OpusLabel lblBellarenUserName;
        private OPUS.UI.General.OpusTextBox txtBellarenVoucherType;
        private OPUS.UI.General.OpusLabel lblBellarenVoucherType;
        private OPUS.UI.General.OpusTextBox txtUrl2;
        private OPUS.UI.General.OpusButton btnUpdateDefaultURL2;
        private System.Windows.Forms.Label lblMerchantId;
        private OPUS.UI.General.OpusTextBox txtMerchantId;

        protected override void Dispose(bool disposing) {
            if(disposing && (components != null)) {
                components.Dispose();
            }
            base.Dispose(disposing);
        }

        /// <summary>
        /// panelSettings on the left holds the editable fields and panelInfo on the right holds the
        /// description. Some controls share a spot and rely on the toggles to show only one:
        /// txtUrl2 with txtButtonReportPatient, and txtOrderId with txtButtonReportDeflection. The
        /// Bellaren group also covers the external-source and proxy area. The Bellaren group,
        /// lblOrderId, txtOrderId and txtMerchantId start hidden, and leaving txtMerchantId runs
        /// txtMerchantId_Leave.
        /// </summary>
        private void InitializeComponent() {
            this.dlgOpenCertificate = new System.Windows.Forms.OpenFileDialog();
            this.panelInfo = new OPUS.UI.General.OpusPanel();
            this.txtInfo = new OPUS.UI.General.OpusTextBox();
            this.lblInfo = new OPUS.UI.General.OpusLabel();
            this.panelSettings = new OPUS.UI.General.OpusPanel();
            this.lblMerchantId = new System.Windows.Forms.Label();
            this.txtMerchantId = new OPUS.UI.General.OpusTextBox();
            this.btnUpdateDefaultURL2 = new OPUS.UI.General.OpusButton();
            this.txtUrl2 = new OPUS.UI.General.OpusTextBox();
            this.grpExternalAccountingSystem = new OPUS.UI.General.OpusGroupBox();
            this.txtBellarenUserName = new OPUS.UI.General.OpusTextBox();
            this.lblBellarenUserName = new OPUS.UI.General.OpusLabel();
            this.txtBellarenVoucherType = new OPUS.UI.General.OpusTextBox();
            this.lblBellarenVoucherType = new OPUS.UI.General.OpusLabel();
            this.txtBellarenDivision = new OPUS.UI.General.OpusTextBox();
            this.lblBellarenDivision = new OPUS.UI.General.OpusLabel();
            this.txtBellarenExternalID = new OPUS.UI.General.OpusTextBox();
            this.lblBellarenExternalID = new OPUS.UI.General.OpusLabel();
            this.lblOrderId = new System.Windows.Forms.Label();
            this.txtOrderId = new OPUS.UI.General.OpusTextBox();
            this.lblProxyAddress = new OPUS.UI.General.OpusLabel();
            this.txtProxyAddress = new OPUS.UI.General.OpusTextBox();
            this.txtExternalSourceId = new OPUS.UI.General.OpusTextBox();
            this.lblExternalSourceId = new OPUS.UI.General.OpusLabel();
            this.chkTestMode = new OPUS.UI.General.OpusCheckBox();
            this.lblRiskReportButton = new System.Windows.Forms.Label();
            this.lblSpecialFunctionsButton = new System.Windows.Forms.Label();
            this.lblReportDeflectionButton = new System.Windows.Forms.Label();
            this.txtButtonsSettingValue = new System.Windows.Forms.TextBox();
            this.txtButtonReportRisk = new System.Windows.Forms.TextBox();
            this.txtButtonReportPatient = new System.Windows.Forms.TextBox();
            this.txtButtonReportDeflection = new System.Windows.Forms.TextBox();
            this.chkBoxActive = new OPUS.UI.General.OpusCheckBox();
            this.btnUpdateDefaultURL = new OPUS.UI.General.OpusButton();
            this.lblSettingsFor = new OPUS.UI.General.OpusLabel();
            this.btnCertificate = new OPUS.UI.General.OpusButton();
            this.txtCertificate = new OPUS.UI.General.OpusTextBox();
            this.lblCertificate = new OPUS.UI.General.OpusLabel();
            this.txtPassword = new OPUS.UI.General.OpusTextBox();
            this.lblPassword = new OPUS.UI.General.OpusLabel();
            this.txtUsername = new OPUS.UI.General.OpusTextBox();
            this.lblUsername = new OPUS.UI.General.OpusLabel();
            this.txtUrl = new OPUS.UI.General.OpusTextBox();
            this.lblUrl = new OPUS.UI.General.OpusLabel();
            this.panelInfo.SuspendLayout();
            this.panelSettings.SuspendLayout();
            this.grpExternalAccountingSystem.SuspendLayout();
            this.SuspendLayout();
            // 
            // panelInfo
            // 
            this.panelInfo.Controls.Add(this.txtInfo);
            this.panelInfo.Controls.Add(this.lblInfo);
            this.panelInfo.Location = new System.Drawing.Point(453, 3);
            this.panelInfo.Name = "panelInfo";
            this.panelInfo.Size = new System.Drawing.Size(236, 405);
            this.panelInfo.TabIndex = 5;
            // 
            // txtInfo
            // 
            this.txtInfo.BackColor = System.Drawing.Color.White;
            this.txtInfo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle;
            this.txtInfo.Enabled = false;
            this.txtInfo.Location = new System.Drawing.Point(17, 84);
            this.txtInfo.Multiline = true;
            this.txtInfo.Name = "txtInfo";
            this.txtInfo.Size = new System.Drawing.Size(203, 115);
            this.txtInfo.TabIndex = 1;
            this.txtInfo.Text = "[Information about the Web Service]";
            // 
            // lblInfo
            // 
            this.lblInfo.AutoSize = true;
            this.lblInfo.BorderColor = System.Drawing.Color.Black;
            this.lblInfo.BorderWidth = 1;
            this.lblInfo.Font = new System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, ((byte)(0)));
            this.lblInfo.Location = new System.Drawing.Point(14, 68);
            this.lblInfo.Name = "lblInfo";
            this.lblInfo.Size = new System.Drawing.Size(29, 13);
            this.lblInfo.TabIndex = 0;
            this.lblInfo.Text = "Info";
            // 
            // panelSettings
            // 
            this.panelSettings.Controls.Add(this.lblMerchantId);
            this.panelSettings.Controls.Add(this.txtMerchantId);
            this.panelSettings.Controls.Add(this.btnUpdateDefaultURL2);
            this.panelSettings.Controls.Add(this.txtUrl2);
            this.panelSettings.Controls.Add(this.grpExternalAccountingSystem);
            this.panelSettings.Controls.Add(this.lblOrderId);
            this.panelSettings.Controls.Add(this.txtOrderId);
            this.panelSettings.Controls.Add(this.lblProxyAddress);
            this.panelSettings.Controls.Add(this.txtProxyAddress);
            this.panelSettings.Controls.Add(this.txtExternalSourceId);
            this.panelSettings.Controls.Add(this.lblExternalSourceId);
            this.panelSettings.Controls.Add(this.chkTestMode);
            this.panelSettings.Controls.Add(this.lblRiskReportButton);
            this.panelSettings.Controls.Add(this.lblSpecialFunctionsButton);
            this.panelSettings.Controls.Add(this.lblReportDeflectionButton);
            this.panelSettings.Controls.Add(this.txtButtonsSettingValue);
            this.panelSettings.Controls.Add(this.txtButtonReportRisk);
            this.panelSettings.Controls.Add(this.txtButtonReportPatient);
            this.panelSettings.Controls.Add(this.txtButtonReportDeflection);
            this.panelSettings.Controls.Add(this.chkBoxActive);
            this.panelSettings.Controls.Add(this.btnUpdateDefaultURL);
            this.panelSettings.Controls.Add(this.lblSettingsFor);
            this.panelSettings.Controls.Add(this.btnCertificate);
            this.panelSettings.Controls.Add(this.txtCertificate);
            this.panelSettings.Controls.Add(this.lblCertificate);
            this.panelSettings.Controls.Add(this.txtPassword);
            this.panelSettings.Controls.Add(this.lblPassword);
            this.panelSettings.Controls.Add(this.txtUsername);
            this.panelSettings.Controls.Add(this.lblUsername);
            this.panelSettings.Controls.Add(this.txtUrl);
            this.panelSettings.Controls.Add(this.lblUrl);
            this.panelSettings.Location = new System.Drawing.Point(4, 3);
            this.panelSettings.Name = "panelSettings";
            this.panelSettings.Size = new System.Drawing.Size(443, 405);
            this.panelSettings.TabIndex = 4;
            // 
            // lblMerchantId
            // 
            this.lblMerchantId.AutoSize = true;
            this.lblMerchantId.Location = new System.Drawing.Point(18, 357);
            this.lblMerchantId.Name = "lblMerchantId";
            this.lblMerchantId.Size = new System.Drawing.Size(63, 13);
            this.lblMerchantId.TabIndex = 33;
            this.lblMerchantId.Text = "MerchantID";
            // 
            // txtMerchantId
            // 
            this.txtMerchantId.Location = new System.Drawing.Point(18, 374);
            this.txtMerchantId.Name = "txtMerchantId";
            this.txtMerchantId.Size = new System.Drawing.Size(371, 20);
            this.txtMerchantId.TabIndex = 32;
            this.txtMerchantId.Visible = false;
            this.txtMerchantId.Leave += new System.EventHandler(this.txtMerchantId_Leave);
            // 
            // btnUpdateDefaultURL2
            // 
            this.btnUpdateDefaultURL2.BackColor = System.Drawing.Color.Transparent;
            this.btnUpdateDefaultURL2.DockingControl = null;
            this.btnUpdateDefaultURL2.Image = OPUS.UI.Main.Properties.Resources.Settings;
            this.btnUpdateDefaultURL2.Location = new System.Drawing.Point(398, 294);
            this.btnUpdateDefaultURL2.Name = "btnUpdateDefaultURL2";
            this.btnUpdateDefaultURL2.Size = new System.Drawing.Size(25, 23);
            this.btnUpdateDefaultURL2.TabIndex = 31;
            this.btnUpdateDefaultURL2.UseVisualStyleBackColor = false;
            this.btnUpdateDefaultURL2.Click += new System.EventHandler(this.btnUpdateDefaultURL2_Click);
            // 
            // txtUrl2
            // 
            this.txtUrl2.Location = new System.Drawing.Point(18, 296);
            this.txtUrl2.Name = "txtUrl2";
            this.txtUrl2.Size = new System.Drawing.Size(374, 20);
            this.txtUrl2.TabIndex = 30;
            // 
            // grpExternalAccountingSystem
            // 
            this.grpExternalAccountingSystem.Controls.Add(this.txtBellarenUserName);
            this.grpExternalAccountingSystem.Controls.Add(this.lblBellarenUserName);
            this.grpExternalAccountingSystem.Controls.Add(this.txtBellarenVoucherType);
            this.grpExternalAccountingSystem.Controls.Add(this.lblBellarenVoucherType);
            this.grpExternalAccountingSystem.Controls.Add(this.txtBellarenDivision);
            this.grpExternalAccountingSystem.Controls.Add(this.lblBellarenDivision);
            this.grpExternalAccountingSystem.Controls.Add(this.txtBellarenExternalID);
            this.grpExternalAccountingSystem.Controls.Add(this.lblBellarenExternalID);
            this.grpExternalAccountingSystem.Location = new System.Drawing.Point(162, 130);
            this.grpExternalAccountingSystem.Name = "grpExternalAccountingSystem";
            this.grpExternalAccountingSystem.Size = new System.Drawing.Size(260, 115);
            this.grpExternalAccountingSystem.TabIndex = 29;
            this.grpExternalAccountingSystem.TabStop = false;
            this.grpExternalAccountingSystem.Text = "External Accounting System";
            this.grpExternalAccountingSystem.Visible = false;
            // 
            // txtBellarenUserName
            // 
            this.txtBellarenUserName.Location = new System.Drawing.Point(146, 80);
            this.txtBellarenUserName.MaxLength = 20;
            this.txtBellarenUserName.Name = "txtBellarenUserName";
            this.txtBellarenUserName.Size = new System.Drawing.Size(100, 20);
            this.txtBellarenUserName.TabIndex = 7;
            // 
            // lblBellarenUserName
            // 
            this.lblBellarenUserName.AutoSize = true;
            this.lblBellarenUserName.BorderColor = System.Drawing.Color.Black;
            this.lblBellarenUserName.BorderWidth = 1;
            this.lblBellarenUserName.Location = new System.Drawing.Point(146, 65);
            this.lblBellarenUserName.Name = "lblBellarenUserName";
            this.lblBellarenUserName.Size = new System.Drawing.Size(62, 13);
            this.lblBellarenUserName.TabIndex = 6;
            this.lblBellarenUserName.Text = "opusLabel1";
            // 
            // txtBellarenVoucherType
            // 
            this.txtBellarenVoucherType.Location = new System.Drawing.Point(146, 37);
            this.txtBellarenVoucherType.MaxLength = 20;
            this.txtBellarenVoucherType.Name = "txtBellarenVoucherType";
            this.txtBellarenVoucherType.Size = new System.Drawing.Size(100, 20);
            this.txtBellarenVoucherType.TabIndex = 5;
            // 
            // lblBellarenVoucherType
            // 
            this.lblBellarenVoucherType.AutoSize = true;
            this.lblBellarenVoucherType.BorderColor = System.Drawing.Color.Black;
            this.lblBellarenVoucherType.BorderWidth = 1;
            this.lblBellarenVoucherType.Location = new System.Drawing.Point(146, 22);
            this.lblBellarenVoucherType.Name = "lblBellarenVoucherType";
            this.lblBellarenVoucherType.Size = new System.Drawing.Size(62, 13);
            this.lblBellarenVoucherType.TabIndex = 4;
            this.lblBellarenVoucherType.Text = "opusLabel1";
            // 
            // txtBellarenDivision
            // 
            this.txtBellarenDivision.Location = new System.Drawing.Point(10, 80);
            this.txtBellarenDivision.MaxLength = 20;
            this.txtBellarenDivision.Name = "txtBellarenDivision";
            this.txtBellarenDivision.Size = new System.Drawing.Size(100, 20);
            this.txtBellarenDivision.TabIndex = 3;
            // 
            // lblBellarenDivision
            // 
            this.lblBellarenDivision.AutoSize = true;
            this.lblBellarenDivision.BorderColor = System.Drawing.Color.Black;
            this.lblBellarenDivision.BorderWidth = 1;
            this.lblBellarenDivision.Location = new System.Drawing.Point(10, 65);
            this.lblBellarenDivision.Name = "lblBellarenDivision";
            this.lblBellarenDivision.Size = new System.Drawing.Size(62, 13);
            this.lblBellarenDivision.TabIndex = 2;
            this.lblBellarenDivision.Text = "opusLabel1";
            // 
            // txtBellarenExternalID
            // 
            this.txtBellarenExternalID.Location = new System.Drawing.Point(10, 37);
            this.txtBellarenExternalID.MaxLength = 20;
            this.txtBellarenExternalID.Name = "txtBellarenExternalID";
            this.txtBellarenExternalID.Size = new System.Drawing.Size(100, 20);
            this.txtBellarenExternalID.TabIndex = 1;
            // 
            // lblBellarenExternalID
            // 
            this.lblBellarenExternalID.AutoSize = true;
            this.lblBellarenExternalID.BorderColor = System.Drawing.Color.Black;
            this.lblBellarenExternalID.BorderWidth = 1;
            this.lblBellarenExternalID.Location = new System.Drawing.Point(10, 22);
            this.lblBellarenExternalID.Name = "lblBellarenExternalID";
            this.lblBellarenExternalID.Size = new System.Drawing.Size(62, 13);
            this.lblBellarenExternalID.TabIndex = 0;
            this.lblBellarenExternalID.Text = "opusLabel1";
            // 
            // lblOrderId
            // 
            this.lblOrderId.AutoSize = true;
            this.lblOrderId.Location = new System.Drawing.Point(15, 240);
            this.lblOrderId.Name = "lblOrderId";
            this.lblOrderId.Size = new System.Drawing.Size(71, 13);
            this.lblOrderId.TabIndex = 28;
            this.lblOrderId.Text = "Beställningsid";
            this.lblOrderId.Visible = false;
            // 
            // txtOrderId
            // 
            this.txtOrderId.Location = new System.Drawing.Point(18, 257);
            this.txtOrderId.Name = "txtOrderId";
            this.txtOrderId.Size = new System.Drawing.Size(371, 20);
            this.txtOrderId.TabIndex = 27;
            this.txtOrderId.Visible = false;
            // 
            // lblProxyAddress
            // 
            this.lblProxyAddress.AutoSize = true;
            this.lblProxyAddress.BorderColor = System.Drawing.Color.Black;
            this.lblProxyAddress.BorderWidth = 1;
            this.lblProxyAddress.Location = new System.Drawing.Point(163, 161);
            this.lblProxyAddress.Name = "lblProxyAddress";
            this.lblProxyAddress.Size = new System.Drawing.Size(33, 13);
            this.lblProxyAddress.TabIndex = 26;
            this.lblProxyAddress.Text = "Proxy";
            // 
            // txtProxyAddress
            // 
            this.txtProxyAddress.Location = new System.Drawing.Point(163, 178);
            this.txtProxyAddress.Name = "txtProxyAddress";
            this.txtProxyAddress.Size = new System.Drawing.Size(229, 20);
            this.txtProxyAddress.TabIndex = 25;
            // 
            // txtExternalSourceId
            // 
            this.txtExternalSourceId.Location = new System.Drawing.Point(163, 139);
            this.txtExternalSourceId.Name = "txtExternalSourceId";
            this.txtExternalSourceId.Size = new System.Drawing.Size(99, 20);
            this.txtExternalSourceId.TabIndex = 24;
            // 
            // lblExternalSourceId
            // 
            this.lblExternalSourceId.AutoSize = true;
            this.lblExternalSourceId.BorderColor = System.Drawing.Color.Black;
            this.lblExternalSourceId.BorderWidth = 1;
            this.lblExternalSourceId.Location = new System.Drawing.Point(160, 123);
            this.lblExternalSourceId.Name = "lblExternalSourceId";
            this.lblExternalSourceId.Size = new System.Drawing.Size(57, 13);
            this.lblExternalSourceId.TabIndex = 23;
            this.lblExternalSourceId.Text = "External Id";
            // 
            // chkTestMode
            // 
            this.chkTestMode.AutoSize = true;
            this.chkTestMode.DockingControl = null;
            this.chkTestMode.Location = new System.Drawing.Point(113, 51);
            this.chkTestMode.Name = "chkTestMode";
            this.chkTestMode.Size = new System.Drawing.Size(76, 17);
            this.chkTestMode.TabIndex = 22;
            this.chkTestMode.Text = "Test mode";
            this.chkTestMode.UseVisualStyleBackColor = true;
            // 
            // lblRiskReportButton
            // 
            this.lblRiskReportButton.AutoSize = true;
            this.lblRiskReportButton.Location = new System.Drawing.Point(15, 319);
            this.lblRiskReportButton.Name = "lblRiskReportButton";
            this.lblRiskReportButton.Size = new System.Drawing.Size(96, 13);
            this.lblRiskReportButton.TabIndex = 21;
            this.lblRiskReportButton.Text = "Knapp i Tandhälsa";
            // 
            // lblSpecialFunctionsButton
            // 
            this.lblSpecialFunctionsButton.AutoSize = true;
            this.lblSpecialFunctionsButton.Location = new System.Drawing.Point(15, 280);
            this.lblSpecialFunctionsButton.Name = "lblSpecialFunctionsButton";
            this.lblSpecialFunctionsButton.Size = new System.Drawing.Size(128, 13);
            this.lblSpecialFunctionsButton.TabIndex = 20;
            this.lblSpecialFunctionsButton.Text = "Knapp i Specialfunktioner";
            // 
            // lblReportDeflectionButton
            // 
            this.lblReportDeflectionButton.AutoSize = true;
            this.lblReportDeflectionButton.Location = new System.Drawing.Point(15, 241);
            this.lblReportDeflectionButton.Name = "lblReportDeflectionButton";
            this.lblReportDeflectionButton.Size = new System.Drawing.Size(82, 13);
            this.lblReportDeflectionButton.TabIndex = 19;
            this.lblReportDeflectionButton.Text = "Knapp i Diverse";
            // 
            // txtButtonsSettingValue
            // 
            this.txtButtonsSettingValue.Location = new System.Drawing.Point(18, 411);
            this.txtButtonsSettingValue.Name = "txtButtonsSettingValue";
            this.txtButtonsSettingValue.Size = new System.Drawing.Size(405, 20);
            this.txtButtonsSettingValue.TabIndex = 18;
            // 
            // txtButtonReportRisk
            // 
            this.txtButtonReportRisk.Location = new System.Drawing.Point(18, 335);
            this.txtButtonReportRisk.Name = "txtButtonReportRisk";
            this.txtButtonReportRisk.Size = new System.Drawing.Size(171, 20);
            this.txtButtonReportRisk.TabIndex = 17;
            // 
            // txtButtonReportPatient
            // 
            this.txtButtonReportPatient.Location = new System.Drawing.Point(18, 296);
            this.txtButtonReportPatient.Name = "txtButtonReportPatient";
            this.txtButtonReportPatient.Size = new System.Drawing.Size(171, 20);
            this.txtButtonReportPatient.TabIndex = 16;
            // 
            // txtButtonReportDeflection
            // 
            this.txtButtonReportDeflection.Location = new System.Drawing.Point(18, 257);
            this.txtButtonReportDeflection.Name = "txtButtonReportDeflection";
            this.txtButtonReportDeflection.Size = new System.Drawing.Size(171, 20);
            this.txtButtonReportDeflection.TabIndex = 15;
            // 
            // chkBoxActive
            // 
            this.chkBoxActive.AutoSize = true;
            this.chkBoxActive.DockingControl = null;
            this.chkBoxActive.Location = new System.Drawing.Point(18, 51);
            this.chkBoxActive.Name = "chkBoxActive";
            this.chkBoxActive.Size = new System.Drawing.Size(65, 17);
            this.chkBoxActive.TabIndex = 14;
            this.chkBoxActive.Text = "Activate";
            this.chkBoxActive.UseVisualStyleBackColor = true;
            // 
            // btnUpdateDefaultURL
            // 
            this.btnUpdateDefaultURL.BackColor = System.Drawing.Color.Transparent;
            this.btnUpdateDefaultURL.DockingControl = null;
            this.btnUpdateDefaultURL.Image = OPUS.UI.Main.Properties.Resources.Settings;
            this.btnUpdateDefaultURL.Location = new System.Drawing.Point(398, 98);
            this.btnUpdateDefaultURL.Name = "btnUpdateDefaultURL";
            this.btnUpdateDefaultURL.Size = new System.Drawing.Size(25, 23);
            this.btnUpdateDefaultURL.TabIndex = 13;
            this.btnUpdateDefaultURL.UseVisualStyleBackColor = false;
            this.btnUpdateDefaultURL.Click += new System.EventHandler(this.btnUpdateDefaultURL_Click);
            // 
            // lblSettingsFor
            // 
            this.lblSettingsFor.AutoSize = true;
            this.lblSettingsFor.BorderColor = System.Drawing.Color.Black;
            this.lblSettingsFor.BorderWidth = 1;
            this.lblSettingsFor.Location = new System.Drawing.Point(18, 14);
            this.lblSettingsFor.Name = "lblSettingsFor";
            this.lblSettingsFor.Size = new System.Drawing.Size(182, 13);
            this.lblSettingsFor.TabIndex = 11;
            this.lblSettingsFor.Text = "The settings are for [ValidFor] [Name]";
            // 
            // btnCertificate
            // 
            this.btnCertificate.DockingControl = null;
            this.btnCertificate.Location = new System.Drawing.Point(398, 215);
            this.btnCertificate.Name = "btnCertificate";
            this.btnCertificate.Size = new System.Drawing.Size(25, 24);
            this.btnCertificate.TabIndex = 10;
            this.btnCertificate.Text = "...";
            this.btnCertificate.UseVisualStyleBackColor = true;
            this.btnCertificate.Click += new System.EventHandler(this.btnCertificate_Click);
            // 
            // txtCertificate
            // 
            this.txtCertificate.Location = new System.Drawing.Point(18, 217);
            this.txtCertificate.Name = "txtCertificate";
            this.txtCertificate.Size = new System.Drawing.Size(374, 20);
            this.txtCertificate.TabIndex = 9;
            // 
            // lblCertificate
            // 
            this.lblCertificate.AutoSize = true;
            this.lblCertificate.BorderColor = System.Drawing.Color.Black;
            this.lblCertificate.BorderWidth = 1;
            this.lblCertificate.Location = new System.Drawing.Point(15, 201);
            this.lblCertificate.Name = "lblCertificate";
            this.lblCertificate.Size = new System.Drawing.Size(54, 13);
            this.lblCertificate.TabIndex = 8;
            this.lblCertificate.Text = "Certificate";
            // 
            // txtPassword
            // 
            this.txtPassword.Location = new System.Drawing.Point(18, 178);
            this.txtPassword.Name = "txtPassword";
            this.txtPassword.PasswordChar = '*';
            this.txtPassword.Size = new System.Drawing.Size(99, 20);
            this.txtPassword.TabIndex = 7;
            // 
            // lblPassword
            // 
            this.lblPassword.AutoSize = true;
            this.lblPassword.BorderColor = System.Drawing.Color.Black;
            this.lblPassword.BorderWidth = 1;
            this.lblPassword.Location = new System.Drawing.Point(15, 162);
            this.lblPassword.Name = "lblPassword";
            this.lblPassword.Size = new System.Drawing.Size(53, 13);
            this.lblPassword.TabIndex = 6;
            this.lblPassword.Text = "Password";
            // 
            // txtUsername
            // 
            this.txtUsername.Location = new System.Drawing.Point(18, 139);
            this.txtUsername.Name = "txtUsername";
            this.txtUsername.Size = new System.Drawing.Size(99, 20);
            this.txtUsername.TabIndex = 5;
            // 
            // lblUsername
            // 
            this.lblUsername.AutoSize = true;
            this.lblUsername.BorderColor = System.Drawing.Color.Black;
            this.lblUsername.BorderWidth = 1;
            this.lblUsername.Location = new System.Drawing.Point(15, 123);
            this.lblUsername.Name = "lblUsername";
            this.lblUsername.Size = new System.Drawing.Size(29, 13);
            this.lblUsername.TabIndex = 4;
            this.lblUsername.Text = "User";
            // 
            // txtUrl
            // 
            this.txtUrl.Location = new System.Drawing.Point(18, 100);
            this.txtUrl.Name = "txtUrl";
            this.txtUrl.Size = new System.Drawing.Size(374, 20);
            this.txtUrl.TabIndex = 1;
            // 
            // lblUrl
            // 
            this.lblUrl.AutoSize = true;
            this.lblUrl.BorderColor = System.Drawing.Color.Black;
            this.lblUrl.BorderWidth = 1;
            this.lblUrl.Location = new System.Drawing.Point(15, 84);
            this.lblUrl.Name = "lblUrl";
            this.lblUrl.Size = new System.Drawing.Size(29, 13);
            this.lblUrl.TabIndex = 0;
            this.lblUrl.Text = "URL";
            // 
            // ctrlWebServiceTab
            // 
            this.AutoScaleDimensions = new System.Drawing.SizeF(6F, 13F);
            this.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font;
            this.BackColor = System.Drawing.Color.Transparent;
            this.Controls.Add(this.panelInfo);
            this.Controls.Add(this.panelSettings);
            this.Name = "ctrlWebServiceTab";
            this.Size = new System.Drawing.Size(694, 402);
            this.panelInfo.ResumeLayout(false);
            this.panelInfo.PerformLayout();
            this.panelSettings.ResumeLayout(false);
            this.panelSettings.PerformLayout();
            this.grpExternalAccountingSystem.ResumeLayout(false);
            this.grpExternalAccountingSystem.PerformLayout();
            this.ResumeLayout(false);
        }
        #endregion
    }
}
