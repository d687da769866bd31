/*
 * Edits one business actor in a Windows Forms dialog. The business row, its enterprise economy
 * values and its certificates are fetched from the main web service into data sets, bound to the
 * frmBusiness controls, and written back when the user saves. The constructor fixes the order of
 * work: fetch, bind, select combo values from the current row of bmActor, then set up the pay
 * terminal and signature device controls and fill default fees. Handlers share the loading flags,
 * which stop writes and dirty marking while code fills controls, and the _dirty and _ptDirty flags
 * that OKToContinue reads before closing. SaveBusiness validates, sends changed rows, SMS and
 * signature device data, refreshes global state, stores per-business list settings and rebinds,
 * while pay terminal links are written as soon as their combo changes.
 */
using System;
using System.Linq;
using System.Text.RegularExpressions;
using System.Windows.Forms;
using System.Collections.Generic;
using System.Data;
using System.Data.SqlClient;
using OPUS.Main;
using OPUS.Global;
using OPUS.General;
using OPUS.Data.Main;
using OPUS.Data.Scheduler;
using OPUS.DataAccess.Main;
using OPUS.PayTerminals;
using OPUS.UI.General;
using OPUS.UI.Main.Properties;

namespace OPUS.UI.Main
{
	public partial class BusinessUI : MainActorUI
	{
        //datasets
        DataSet _dsSMS;
        /// <summary>
        /// Logical pay terminals offered for the active business and computer, reloaded by
        /// FillCboAvailablePT. LoadPayTerminalLink and cboAvailablePT_SelectedIndexChanged look
        /// rows up in it by PTLogicalID with Rows.Find, so it must be filled before either of them
        /// runs.
        /// </summary>
        DataSet _dsAvailablePT;
        /// <summary>
        /// Link between business, computer and logical terminal; only its first row is ever read or
        /// changed. The index handler sets it to null after removing a link and then reloads it
        /// through LoadPayTerminalLink.
        /// </summary>
        DataSet _dsPTLink;
        /// <summary>
        /// Holds the SignatureDevice list and the lnkSignatureDeviceBusiness link table for this
        /// business and computer. It is filled only when HasSignatureDeviceGroup is true, and
        /// SaveSignatureDevice edits its link table in place before sending the changes.
        /// </summary>
        DataSet _dsSignatureDevice;

        /// <summary>
        /// Business being edited. openEnterprise refetches by it after the enterprise window
        /// closes, and SaveSMS and SaveSignatureDevice write it into new settings and link rows.
        /// </summary>
        int _currentActorID;
	    /// <summary>
	    /// Device ID that was linked when the combo was last filled, 0 for none.
	    /// SaveSignatureDevice compares the current selection with it and returns early when they
	    /// match, so an unchanged choice causes no web call.
	    /// </summary>
	    int _originalSignatureDeviceID;
        /// <summary>
        /// Computer whose signature device link is read and written; it is taken from the active
        /// computer each time FillCboSignatureDevice runs.
        /// </summary>
        int _computerID;
        bool _sfnoDirty;
        /// <summary>
        /// Set when the pay terminal combo changes. That change is already written to the web
        /// service, so OKToContinue uses the flag only to show an information message once and then
        /// clears it.
        /// </summary>
        bool _ptDirty;

        /// <summary>
        /// Setting group codes under which SaveBusiness stores or deletes the business's list
        /// choices through OpusSetting, always at index 1 with SettingType.Business. The readers
        /// setCboPricelistIndex and setCboPreblockmodellistIndex use the same codes, so a code
        /// changed here changes which stored setting is found.
        /// </summary>
        public const int TREATMENTLIST_GROUPCODE = 8001;
        public const int PRICELIST_GROUPCODE = 8002;
        public const int BOOKINGMODELLIST_GROUPCODE = 8003;
        public const int BOOKINGMODELLISTINTERNET_GROUPCODE = 8004;
        public const int PREBLOCKMODELLIST_GROUPCODE = 8005;

        /// <summary>
        /// Read once when the object is built; it selects the country-specific layout, the
        /// validation rules and whether the signature device group is used.
        /// </summary>
        private OpusCountry _opusCountry = OpusGlobal.Instance().App.Country;
        /// <summary>
        /// Singleton used for web service calls and for the active business, computer and login
        /// data; SaveBusiness fetches the instance again before it uses it.
        /// </summary>
        OpusGlobal _opusGlobal = OpusGlobal.Instance();
        /// <summary>
        /// Backing field for OpenCfgCATForm; the property setter also toggles the terminal
        /// configuration button.
        /// </summary>
        private OpenCfgCATFormDelegate _OpenCfgCATForm;

		protected BusinessUI() {}

        /// <summary>
        /// Loads and shows business actorID; showEconomy picks whether the economy panel or the
        /// other-info panel is shown first. The form must exist before any control is touched, and
        /// the data must be fetched and bound before the export type, invoice status and account
        /// type controls are set, since those read bmActor.Current. The loading flag is cleared
        /// only at the end, so change events raised while controls are filled neither write to the
        /// row nor mark it dirty.
        /// </summary>
        public BusinessUI(int actorID, bool showEconomy)
		{
			// Raised before any control is filled, so handlers fired by filling combos return
			// without treating the values as user edits.
			_loadingData = true;
            _maxImageSize = 10000;
			// Everything after this reaches the controls through frmBusiness, whose getter casts
			// the stored form.
			this.frmBusiness = new frmBusiness();
            InitActor();
            // Filled before the data is loaded, because SetSMS and SetSmsSettingsFromDataRow
            // select supplier items by position.
            FillComboSmsSuppliers();
            // On a web service error the exception goes to HandleError and dsActor keeps what it
            // held before.
            GetBusinessByID(actorID);
            RebindDataSets();
            // Adds the data bindings and fills the list combos; it restores the loading flag it
            // found on entry.
            BindBusinessObjects();
            // Raised again before the selection helpers below, which assign combo values that
            // would otherwise reach the change handlers as user edits.
            _loadingData = true;
            // Needs the export formats bound first, since it selects one of them by ID from the
            // current row.
            setExportFileType();
            PopulateInvoiceExportStatus();
            setOptAccountTypeValues();
            SetOptExportInvoiceStatus();
            setBusinessExportPermission();
            // Assigned here as well, because GetBusinessByID sets it only when the fetch succeeds.
            _currentActorID = actorID;

            if (showEconomy)
            {
                ShowEconomyInfo();
            }
            else
            {
                ShowOtherInfo();
            }

            // Acts only when the active business holds the economy license.
            PrepareGUIForDimension();
            // Shows at most one cost center dimension for this business.
            FillCboDimension(actorID);
            // Returns at once outside Norway.
            FillCboSignatureDevice(actorID);

            PrepareGUIForSubunitNumber();

            // The signature device group is shown only for Norway; FillCboSignatureDevice and
            // SaveBusiness use the same check.
            if (HasSignatureDeviceGroup())
                this.frmBusiness.grpSignatureDevice.Visible = true;

            // Fills the available-terminal list before reading the link, since the link lookup
            // searches that list.
            ShowPayTerminalSetting();
            // Runs after binding, so the defaults go into the bound current row and appear in the
            // bound text boxes.
            setBusinessDefaultValues();
            // From here on, control changes count as user edits.
            loadingData = false;
		}
        /// <summary>
        /// Shows the pay terminal group with the shop and terminal ID boxes disabled, because their
        /// text comes from the chosen terminal rather than from typing. FillCboAvailablePT must run
        /// before LoadPayTerminalLink, which looks up the linked terminal in the data set the
        /// former loads.
        /// </summary>
        private void ShowPayTerminalSetting()
        {
            this.frmBusiness.groupBoxPayTerminal.Visible = true;
            this.frmBusiness.cboCATType.Visible = false;
            this.frmBusiness.txtCatShopID.Enabled = false;
            this.frmBusiness.txtCATTermID.Enabled = false;

            FillCboAvailablePT();
            LoadPayTerminalLink();
        }
        /// <summary>
        /// In Sweden the subunit number field and its label are made visible; in other countries
        /// eight controls are moved 20 pixels up instead.
        /// </summary>
        private void PrepareGUIForSubunitNumber()
        {
            if (_opusCountry == OpusCountry.Sweden)
            {
                frmBusiness.txtSubunitNumber.Visible = true;
                frmBusiness.lblSubunitNumber.Visible = true;
            }
            else
            {
                frmBusiness.lblHerID.Top = frmBusiness.lblHerID.Top - 20;
                frmBusiness.txtEmailPRIVILIX.Top = frmBusiness.txtEmailPRIVILIX.Top - 20;
                frmBusiness.opusLabel7.Top = frmBusiness.opusLabel7.Top - 20;
                frmBusiness.txtWorkplace.Top = frmBusiness.txtWorkplace.Top - 20;
                frmBusiness.lblAccount.Top = frmBusiness.lblAccount.Top - 20;
                frmBusiness.txtAccountNumber.Top = frmBusiness.txtAccountNumber.Top - 20;
                frmBusiness.optBank.Top = frmBusiness.optBank.Top - 20;
                frmBusiness.optPlus.Top = frmBusiness.optPlus.Top - 20;
            }
        }
        /// <summary>
        /// With the economy license the dimension group is shown; in Finland the export group and
        /// the export rules group are first shortened by 20 pixels each.
        /// </summary>
        private void PrepareGUIForDimension()
        {
            if (OpusGlobal.Instance().ActiveBusinessHandler.BellarenEconomyLicense)
            {
                if (_opusCountry == OpusCountry.Finland)
                {
                    frmBusiness.grpExport.Height -= 20;
                    frmBusiness.gbExportRules.Height -= 20;
                }
                frmBusiness.grpDimension.Visible = true;
            }
        }
        /// <summary>
        /// Offers at most one cost center dimension: the loop adds and selects the first row whose
        /// ConnectionType is CostCenter and then returns. For rows of another type, a CostCenter
        /// with DimensionNo 2 and a CostCenter with 3, the combo shows only the dimension text
        /// followed by 2; with no cost center row it stays empty.
        /// </summary>
        private void FillCboDimension(int businessId)
        {
            DataSet ds = new OPUS.DataAccess.Main.EconomicFetcher().GetDimensionsForBusiness(businessId, true);
            OpusComboBox cbo = frmBusiness.cboDimensionCostCenter;
            cbo.Items.Clear();
            foreach (DataRow dr in ds.Tables[0].Rows)
            {
                if ((OPUS.BusinessLogic.Enums.DimensionConnectionType)dr["ConnectionType"] == OPUS.BusinessLogic.Enums.DimensionConnectionType.CostCenter)
                {
                    // The displayed text is the dimension resource string, a space and the
                    // dimension number.
                    cbo.Items.Add(new CboItemOpus((int)dr["BusinessDimensionID"], Resources.frmBusiness_Dimension + " " + dr["DimensionNo"].ToString()));
                    cbo.SelectedIndex = 0;
                    return;
                }
            }
        }
        private bool HasSignatureDeviceGroup()
        {
            return _opusCountry == OpusCountry.Norway;
        }
        /// <summary>
        /// Fills the device combo with a first item of ID 0 for none, then every device returned
        /// for this business and computer, and selects the linked one. It is called again at the
        /// end of SaveSignatureDevice, so the combo and _originalSignatureDeviceID match the stored
        /// link after a save.
        /// </summary>
        private void FillCboSignatureDevice(int businessId)
        {
            if (!HasSignatureDeviceGroup())
                return;
            BusinessFetcher businessFetcher = new OPUS.DataAccess.Main.BusinessFetcher();
            _computerID = _opusGlobal.ActiveComputer.ComputerID;
            _dsSignatureDevice = businessFetcher.GetSignatureDeviceForBusiness(businessId, _computerID);

            OpusComboBox cboSignatureDevice = frmBusiness.cboSignatureDevice;
            cboSignatureDevice.Items.Clear();
            // ID 0 is the none item; SaveSignatureDevice reads a selection of 0 as removing the
            // link.
            cboSignatureDevice.Items.Add(new CboItemOpus(0, Resources.ResText_CommunicationTemplate_None));
            foreach (DataRow dr in _dsSignatureDevice.Tables["SignatureDevice"].Rows)
            {
                cboSignatureDevice.Items.Add(new CboItemOpus((int)dr["SignatureDeviceID"], dr["Name"].ToString()));
            }

            // Reset before reading, so a reload after removing the link leaves 0, which selects
            // the none item.
            _originalSignatureDeviceID = 0;
            if (_dsSignatureDevice.Tables["lnkSignatureDeviceBusiness"].Rows.Count > 0)
            {
                // Only the first link row is read, so one device per business and computer is
                // shown.
                _originalSignatureDeviceID = (int)_dsSignatureDevice.Tables["lnkSignatureDeviceBusiness"].Rows[0]["SignatureDevice_ID"];
            }
            // If the link names a device missing from the list, no item matches and the selection
            // is left unset.
            foreach (CboItemOpus item in cboSignatureDevice.Items)
            {
                if (item.ID == _originalSignatureDeviceID)
                {
                    cboSignatureDevice.SelectedItem = item;
                    return;
                }
            }
        }
        /// <summary>
        /// Adds the two fixed suppliers with IDs 1 and 2 only when the combo is empty, so repeated
        /// calls do not duplicate them. ToggleSMSSupplierData compares the selected item's display
        /// text with these same strings, so a text changed here must also change there.
        /// </summary>
        private void FillComboSmsSuppliers()
        {
            if (this.frmBusiness.cboSmsSupplier.Items.Count < 1)
            {
                this.frmBusiness.cboSmsSupplier.Items.Add(new CboItemOpus(1, "21st"));
                this.frmBusiness.cboSmsSupplier.Items.Add(new CboItemOpus(2, "Link Mobility"));
            }
        }
        /// <summary>
        /// The getter casts, so it throws InvalidCastException unless the setter was given a
        /// frmBusiness first, which the constructor does before any other work.
        /// </summary>
        internal frmBusiness frmBusiness
        {
            get
            {
                return (frmBusiness)frm;
            }
            set
            {
                frm = value;
            }
        }
        /// <summary>
        /// When asked to enable, the checkbox is enabled only if the user has Read access to
        /// EnterpriseBase; when asked to disable, it is disabled regardless of permission.
        /// </summary>
        private void SetPermissionForUseEnterpriseSettings(bool setPermission)
        {
            if (setPermission)
            {
                this.frmBusiness.chkUseEnterpriseSettings.Enabled = OpusGlobal.Instance().Permission.HasAccess(Entity.EnterpriseBase, Permission.Read);
                return;
            }
            this.frmBusiness.chkUseEnterpriseSettings.Enabled = false;

        }
            /// <summary>
            /// With an enterprise selected, the five use-enterprise list checkboxes are enabled and
            /// each of the treatment, booking, internet booking and preblock boxes is checked when
            /// its own list combo has no selection; the pricelist box is checked by
            /// setCboPricelistIndex instead. Without an enterprise, all five and the
            /// use-enterprise-settings box are unchecked and disabled.
            /// </summary>
            private void ChangeGuiIfBusinessHasNoEnterprise()
        {
            if (this.frmBusiness.cboEnterprise.SelectedItem != null)
            {
                this.frmBusiness.chkEnterpriseTreatmentlist.Enabled = true;
                this.frmBusiness.chkEnterprisePricelist.Enabled = true;
                this.frmBusiness.chkEnterpriseBookingmodellist.Enabled = true;
                this.frmBusiness.chkEnterpriseBookingmodellistInternet.Enabled = true;
                this.frmBusiness.chkEnterprisepreblockmodellist.Enabled = true;
                SetPermissionForUseEnterpriseSettings(true);
                if (this.frmBusiness.cboTreatmentlist.SelectedItem == null)
                    this.frmBusiness.chkEnterpriseTreatmentlist.Checked = true;
                if (this.frmBusiness.cboBookingModellist.SelectedItem == null)
                    this.frmBusiness.chkEnterpriseBookingmodellist.Checked = true;
                if (this.frmBusiness.cboBookingmodellistInternet.SelectedItem == null)
                    this.frmBusiness.chkEnterpriseBookingmodellistInternet.Checked = true;
                if (this.frmBusiness.cboPreblockmodellist.SelectedItem == null)
                    this.frmBusiness.chkEnterprisepreblockmodellist.Checked = true;
            }
            else
            {
                this.frmBusiness.chkEnterpriseTreatmentlist.Checked = false;
                this.frmBusiness.chkEnterpriseTreatmentlist.Enabled = false;
                this.frmBusiness.chkEnterprisePricelist.Checked = false;
                this.frmBusiness.chkEnterprisePricelist.Enabled = false;
                this.frmBusiness.chkEnterpriseBookingmodellist.Checked = false;
                this.frmBusiness.chkEnterpriseBookingmodellist.Enabled = false;
                this.frmBusiness.chkEnterpriseBookingmodellistInternet.Checked = false;
                this.frmBusiness.chkEnterpriseBookingmodellistInternet.Enabled = false;
                this.frmBusiness.chkEnterprisepreblockmodellist.Checked = false;
                this.frmBusiness.chkEnterprisepreblockmodellist.Enabled = false;
                this.frmBusiness.chkUseEnterpriseSettings.Checked = false;
                SetPermissionForUseEnterpriseSettings(false); 
            }
        }

        /// <summary>
        /// Assigning a delegate enables the terminal configuration button and assigning null
        /// disables it.
        /// </summary>
        public OpenCfgCATFormDelegate OpenCfgCATForm
        {
            get
            {
                return _OpenCfgCATForm;
            }
            set
            {
                _OpenCfgCATForm = value;
                if (_OpenCfgCATForm == null)
                {
                    this.frmBusiness.cmdCATTermID.Enabled = false;
                }
                else
                {
                    this.frmBusiness.cmdCATTermID.Enabled = true;
                }
            }
        }

     

        #region Virtual properties

        /// <summary>
        /// Table name in dsActor and the prefix of every binding member, for example
        /// Business.ReminderFee.
        /// </summary>
        protected override string tableName
        {
			get {return "Business";}
		}

        /// <summary>
        /// Name of the table of enterprise economy values in dsActor, searched by enterprise ID in
        /// fillEnterpriseEcoFields.
        /// </summary>
        protected string tableCompanyEcoSettings
        {
            get { return "EnterpriseEcoSettings"; }
        }
        #endregion

        /// <summary>
        /// Connects the form's events to the handlers in this class, then shows the direct and
        /// dentist-income checkboxes for business and enterprise, with the dentist-income ones
        /// checked. The OCR checkbox is shown only with Allow on Entity.General; otherwise it and
        /// its label are hidden. The OCR checkbox change is routed to chkUseSMS_CheckChanged, which
        /// toggles the OCR ID field, and SetEconomyPermission runs last.
        /// </summary>
        protected override void InitializeComponent()
        {
            base.InitializeComponent();
            this.frmBusiness.SFNo_TextChanged += new System.EventHandler(this.txtSFNo_TextChanged);
            this.frmBusiness.EmployeeText_Changed += new System.EventHandler(this.txtEmployee_Changed);
            this.frmBusiness.Enterprise_Click += new System.EventHandler(this.cmdEnterprise_Click);
            this.frmBusiness.EnterpriseText_Changed += new System.EventHandler(this.txtEnterprise_Changed);
            this.frmBusiness.SMSInfo_Click += new System.EventHandler(this.linkSMSInfo_Click);
            this.frmBusiness.CertificateURL_Click += new System.EventHandler(this.linkCertificateURL_Click);
            this.frmBusiness.CertificateInfo_Click += new System.EventHandler(this.cmdCertificateInfo_Click);
            this.frmBusiness.AddCertificate_Click += new System.EventHandler(this.cmdAddCertificate_Click);
            this.frmBusiness.DeleteCertificate_Click += new System.EventHandler(this.cmdDeleteCertificate_Click);
            this.frmBusiness.CertificatePasswordKey_TextChanged += new System.EventHandler(this.txtCertificatePasswordKey_TextChanged);
            this.frmBusiness.SMS_Click += new System.EventHandler(this.chkSMS_Click);
            this.frmBusiness.testRoundTrip_Click += new System.EventHandler(this.testRoundTrip_Click);
			this.frmBusiness.testConnection_Click +=new EventHandler(testConnection_Click);
            this.frmBusiness.SMSTool_Click += new System.EventHandler(this.cmdSMSTool_Click);
            this.frmBusiness.Panel2Button_Click += new System.EventHandler(this.cmdPanel2Button_Click);
            this.frmBusiness.Panel3Button_Click += new System.EventHandler(this.cmdPanel3Button_Click);
            this.frmBusiness.PanelServicesButton_Click += new System.EventHandler(this.cmdPanelServices_Click);
            this.frmBusiness.frmBusiness_Load += new System.EventHandler(this.frmBusiness_Load);
            this.frmBusiness.optBank2_Click += new System.EventHandler(this.optBank2_Click);
            this.frmBusiness.optPlus2_Click += new System.EventHandler(this.optPlus2_Click);
            this.frmBusiness.chkUseEnterpriseSettings_Changed += new System.EventHandler(this.chkUseEnterpriseSettings_CheckChanged);
            this.frmBusiness.chkUseOCR_Changed += new System.EventHandler(this.chkUseSMS_CheckChanged);
            this.frmBusiness.chkEnterprisePricelist_Changed += new System.EventHandler(this.chkEnterprisePricelist_CheckChanged);
            this.frmBusiness.chkEnterpriseBookingmodellist_Changed += new System.EventHandler(this.chkEnterpriseBookingmodellist_CheckChanged);
            this.frmBusiness.chkEnterpriseBookingmodellistInternet_Changed += new System.EventHandler(this.chkEnterpriseBookingmodellistInternet_CheckChanged);
            this.frmBusiness.chkEnterprisePreblockmodellist_Changed += new System.EventHandler(this.chkEnterprisePreblockmodellist_CheckChanged);
            this.frmBusiness.chkEnterpriseTreatmentlist_Changed += new System.EventHandler(this.chkEnterpriseTreatmentlist_CheckChanged);
            this.frmBusiness.cbo_IndexChanged += new System.EventHandler(this.cbo_SelectedIndexChanged);
            this.frmBusiness.txtSupplier_Leave += checkSupplier;
            this.frmBusiness.CATTermID_Click += new System.EventHandler(this.cmdCATTermID_Click);
            this.frmBusiness.cboCATType_IndexChanged += new System.EventHandler(this.cboCATType_SelectedIndexChanged);
            this.frmBusiness.PatDealsWithDentInc_Click += new System.EventHandler(this.chkPatDealsWithDentInc_Click);
            this.frmBusiness.PatDoNotDealWithHygInc_Click += new System.EventHandler(this.chkPatDoNotDealWithHygInc_Click);
            this.frmBusiness.cboAvailablePT_IndexChanged += new System.EventHandler(this.cboAvailablePT_SelectedIndexChanged);
            this.frmBusiness.cboExportFileType_IndexChanged += new EventHandler(this.cboExpotFileType_IndexChanged);
            this.frmBusiness.cboInvoiceExportStatus_IndexChanged += new EventHandler(this.cboInvoiceExportStatus_IndexChanged);
            this.frmBusiness.cboExtendedChildDental_IndexChanged += new EventHandler(cboExtendedChildDental_IndexChanged);
            this.frmBusiness.cboSpecialCounty_IndexChanged += new EventHandler(this.cboSpecialCounty_IndexChanged);
            this.frmBusiness.txtClinicNo_KeyPressed += new EventHandler(frmBusiness_txtClinicNo_KeyPressed);
            this.frmBusiness.cboSmsSupplier_IndexChanged += new EventHandler(cboSmsSupplier_IndexChanged);
            this.frmBusiness.ChildAllowance_TextChanged += new EventHandler(txtChildAllowance_TextChanged);
            this.frmBusiness.KelaId_TextChanged += new EventHandler(txtKelaId_TextChanged);
            this.frmBusiness.OptCardType_Changed += new EventHandler(OptCardType_Changed);
            this.frmBusiness.ChkSFM_Click += new EventHandler(chkSFM_Click);

            this.frmBusiness.lblPatDealsWithDentInc.Visible = true;
            this.frmBusiness.chkPatDealsWithDentInc.Visible = true;
            this.frmBusiness.chkPatDealsWithDentInc.Checked = true;
            this.frmBusiness.chkDirect.Visible = true;
            this.frmBusiness.chkPatDealsWithDentInc_E.Visible = true;
            this.frmBusiness.chkPatDealsWithDentInc_E.Checked = true;
            this.frmBusiness.chkDirect_E.Visible = true;
            
            if (OpusGlobal.Instance().App.Permission.HasAccess(Entity.General, Permission.Allow))
            {
                frmBusiness.chkUseOCR.Visible = true;
            }
            else
            {
                frmBusiness.lblOCRID.Visible = false;
                frmBusiness.chkUseOCR.Visible = false;
            }

            SetEconomyPermission();
        }
        /// <summary>
        /// One check, Delete access on EnterpriseBase, enables or disables all nine economy and
        /// payment groups together, including the pay terminal group.
        /// </summary>
        private void SetEconomyPermission()
        {
            bool hasPermission = false;
            if (OPUS.Global.OpusGlobal.Instance().Permission.HasAccess(Entity.EnterpriseBase, Permission.Delete))
            {
                hasPermission = true;
            }

            frmBusiness.grpExport.Enabled = hasPermission;
            frmBusiness.groupBox7.Enabled = hasPermission;
            frmBusiness.groupBoxPayTerminal.Enabled = hasPermission;
            frmBusiness.groupBox4.Enabled = hasPermission;
            frmBusiness.groupBox3.Enabled = hasPermission;
            frmBusiness.groupBox2.Enabled = hasPermission;
            frmBusiness.groupBox6.Enabled = hasPermission;
            frmBusiness.groupBox5.Enabled = hasPermission;
            frmBusiness.gbAccountType.Enabled = hasPermission;
        }

		/// <summary>
		/// Runs when the form loads: fills the payment receiver list, shows the enterprise economy
		/// values, subscribes to current-row changes of bmActor, and aligns the OCR field and the
		/// enterprise field colors with the checkbox states already bound. The loading flag keeps
		/// these steps from counting as edits.
		/// </summary>
		public void frmBusiness_Load(object sender, EventArgs e)
		{
			loadingData = true;
			// Index 0 is an empty entry. BindBusinessObjects binds SelectedIndex to PaymReceiver,
			// so the stored number is the position (0, 1 or 2) and the order of these three items
			// must not change.
			this.frmBusiness.cboPaymReceiver.Items.Add("");
			this.frmBusiness.cboPaymReceiver.Items.Add(OPUS.UI.Main.Properties.Resources.frmBusiness_cboPaymReceiver_Item1_Text);
			this.frmBusiness.cboPaymReceiver.Items.Add(OPUS.UI.Main.Properties.Resources.frmBusiness_cboPaymReceiver_Item2_Text);
			fillEnterpriseEcoFields();
			// Subscribed here, after the constructor has bound the data, so bmActor_CurrentChanged
			// sets the account type radio buttons on later row changes.
			bmActor.CurrentChanged += new EventHandler(bmActor_CurrentChanged);
			setTxtOCRID();
			// Applies the colors and enabled states for the bound value of the
			// use-enterprise-settings checkbox.
			useEnterpriseSettings(this.frmBusiness.chkUseEnterpriseSettings.Checked);
			loadingData = false;
		}
        /// <summary>
        /// Each of the three panel buttons calls one Show method, which highlights its own button
        /// and shows only its own panel.
        /// </summary>
        private void cmdPanel2Button_Click(object sender, System.EventArgs e)
        {
            ShowOtherInfo();
        }
        private void cmdPanel3Button_Click(object sender, System.EventArgs e)
        {
            ShowEconomyInfo();
        }
        private void cmdPanelServices_Click(object sender, System.EventArgs e)
        {
            ShowServicesInfo();
        }

        /// <summary>
        /// Opens the terminal configuration dialog modally when there is a current row, then
        /// reloads the available terminals and the link, because the dialog may have changed them.
        /// </summary>
        private void cmdCATTermID_Click(object sender, System.EventArgs e)
        {
            if (bmActor != null && bmActor.Position >= 0)
            {
                DataRowView drv = (DataRowView)bmActor.Current;
                frmPayTerminalConfig frm = new frmPayTerminalConfig();
                frm.ShowDialog();
                FillCboAvailablePT();
                LoadPayTerminalLink();
            }
        }

        /// <summary>
        /// Recolors and enables the business or the enterprise economy fields according to the new
        /// checkbox state.
        /// </summary>
        private void chkUseEnterpriseSettings_CheckChanged(object sender, EventArgs e)
        {
            useEnterpriseSettings(((OpusCheckBox)sender).Checked);
        }
        /// <summary>
        /// Wired to the OCR checkbox change in InitializeComponent; it shows or hides the OCR ID
        /// box and label.
        /// </summary>
        private void chkUseSMS_CheckChanged(object sender, EventArgs e)
        {
            setTxtOCRID();
        }
        /// <summary>
        /// Checking the enterprise pricelist box disables the business pricelist combo and clears
        /// its selection; SaveBusiness then finds no selection with the box checked and deletes the
        /// business setting. Unchecking enables the combo again but selects nothing.
        /// </summary>
        private void chkEnterprisePricelist_CheckChanged(object sender, EventArgs e)
        {
            this.frmBusiness.cboPricelist.Enabled = !((OpusCheckBox)sender).Checked;
            if (!this.frmBusiness.cboPricelist.Enabled)
            {
                this.frmBusiness.cboPricelist.SelectedIndex = -1;
            }
        }
        /// <summary>
        /// Same rule as the pricelist box, for the booking model list.
        /// </summary>
        private void chkEnterpriseBookingmodellist_CheckChanged(object sender, EventArgs e)
        {
            this.frmBusiness.cboBookingModellist.Enabled = !((OpusCheckBox)sender).Checked;
            if (!this.frmBusiness.cboBookingModellist.Enabled)
            {
                this.frmBusiness.cboBookingModellist.SelectedIndex = -1;
            }
        }
        /// <summary>
        /// Same rule as the pricelist box, for the internet booking model list.
        /// </summary>
        private void chkEnterpriseBookingmodellistInternet_CheckChanged(object sender, EventArgs e)
        {
            this.frmBusiness.cboBookingmodellistInternet.Enabled = !((OpusCheckBox)sender).Checked;
            if (!this.frmBusiness.cboBookingmodellistInternet.Enabled)
            {
                this.frmBusiness.cboBookingmodellistInternet.SelectedIndex = -1;
            }
        }
        /// <summary>
        /// Same rule as the pricelist box, for the preblock model list.
        /// </summary>
        private void chkEnterprisePreblockmodellist_CheckChanged(object sender, EventArgs e)
        {
            this.frmBusiness.cboPreblockmodellist.Enabled = !((OpusCheckBox)sender).Checked;
            if (!this.frmBusiness.cboPreblockmodellist.Enabled)
            {
                this.frmBusiness.cboPreblockmodellist.SelectedIndex = -1;
            }
        }
        /// <summary>
        /// Same rule as the pricelist box, for the treatment list.
        /// </summary>
        private void chkEnterpriseTreatmentlist_CheckChanged(object sender, EventArgs e)
        {
            this.frmBusiness.cboTreatmentlist.Enabled = !((OpusCheckBox)sender).Checked;
            if (!this.frmBusiness.cboTreatmentlist.Enabled)
            {
                this.frmBusiness.cboTreatmentlist.SelectedIndex = -1;
            }
        }

		/// <summary>
		/// The save button saves without asking first.
		/// </summary>
		protected  override void cmdSaveButton_Click(object sender, System.EventArgs e)
		{
			SaveBusiness();
		}

        /// <summary>
        /// Shared handler for the form's combo boxes; it marks the form dirty only once loading is
        /// over.
        /// </summary>
        public void cbo_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            if (!this._loadingData)
                this._dirty = true;
        }

        /// <summary>
        /// Writes the chosen CAT type into the current row; the cast expects SelectedValue to hold
        /// an int.
        /// </summary>
        public void cboCATType_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            if (loadingData)
                return;
            if (bmActor.Position >= 0)
            {
                ((DataRowView)bmActor.Current).Row["CATType"] = (int)this.frmBusiness.cboCATType.SelectedValue;
                this._dirty = true;
            }
        }
        /// <summary>
        /// Writes the pay terminal choice straight to the web service rather than waiting for Save.
        /// Index 0 is the none item: an existing link row is deleted and sent, the boxes show the
        /// no-terminal text and the link is reloaded. Any other index updates the first link row's
        /// logical ID, or adds a row for the active business, terminal and computer when none
        /// exists, and then shows the physical terminal ID and merchant ID. _ptDirty is set
        /// whenever there is a current row.
        /// </summary>
        public void cboAvailablePT_SelectedIndexChanged(object sender, System.EventArgs e)
        {
            if (loadingData)
                return;
            if (bmActor.Position >= 0)
            {
                // With no link data loaded only the display is reset below.
                if (_dsPTLink != null)             
                {
                    if (this.frmBusiness.cboAvailablePT.SelectedIndex == 0)
                    {
                        if (_dsPTLink.Tables[PayTerminalLink._name].Rows.Count > 0)
                        {
                            // Delete only marks the row; sending the whole set lets the service
                            // see the deletion.
                            _dsPTLink.Tables[PayTerminalLink._name].Rows[0].Delete();
                            _opusGlobal.MainWebService.UpdatePayTerminalLink(_dsPTLink);
                        }

                        this.frmBusiness.txtCatShopID.Text = "Ingen";
                        this.frmBusiness.txtCATTermID.Text = "";
                        // Dropped so LoadPayTerminalLink fetches a fresh copy from the service.
                        _dsPTLink = null;
                        LoadPayTerminalLink();
                    }
                    else
                    {
                            if (_dsPTLink.Tables[PayTerminalLink._name].Rows.Count > 0)
                            {
                                DataRow drLnk = null;
                                drLnk = _dsPTLink.Tables[PayTerminalLink._name].Rows[0];
                                // Only the first link row is changed, so a business and computer
                                // keep a single terminal.
                                drLnk[PayTerminalLink.PTLogicalID] = (int)this.frmBusiness.cboAvailablePT.SelectedValue;
                                _opusGlobal.MainWebService.UpdatePayTerminalLink(_dsPTLink);

                                DataRow drLogical = null;
                                // Rows.Find searches by primary key, so the available-terminal
                                // table must carry one on the logical ID.
                                drLogical = _dsAvailablePT.Tables[PayTerminalLogical._name].Rows.Find((int)drLnk[PayTerminalLink.PTLogicalID]);

                                // GetTerminalID makes its own web call to find the physical
                                // terminal of the chosen logical terminal.
                                this.frmBusiness.txtCatShopID.Text = GetTerminalID((int)this.frmBusiness.cboAvailablePT.SelectedValue);
                                this.frmBusiness.txtCATTermID.Text = drLogical["MerchantID"].ToString();
                            }
                            else
                            {
                                // No link yet for this business and computer, so a new one is
                                // built from the active business and computer.
                                DataRow drNew = _dsPTLink.Tables[PayTerminalLink._name].NewRow();
                                drNew[PayTerminalLink.BusinessID] = _opusGlobal.ActiveBusiness.ActorID;
                                drNew[PayTerminalLink.PTLogicalID] = (int)this.frmBusiness.cboAvailablePT.SelectedValue;
                                drNew[PayTerminalLink.ComputerID] = _opusGlobal.ActiveComputer.ComputerID;

                                _dsPTLink.Tables[PayTerminalLink._name].Rows.Add(drNew);
                                _opusGlobal.MainWebService.UpdatePayTerminalLink(_dsPTLink);
                                // Reloads so _dsPTLink holds the link as stored, ready for the
                                // next change.
                                LoadPayTerminalLink();

                                DataRow drLogical = null;
                                drLogical = _dsAvailablePT.Tables[PayTerminalLogical._name].Rows.Find((int)drNew[PayTerminalLink.PTLogicalID]);

                                this.frmBusiness.txtCatShopID.Text = GetTerminalID((int)this.frmBusiness.cboAvailablePT.SelectedValue);
                                this.frmBusiness.txtCATTermID.Text = drLogical["MerchantID"].ToString();
                            }
                    }

                }
                else
                {
                            // With no link data set loaded, only the display is reset.
                            this.frmBusiness.txtCatShopID.Text = "Ingen";
                            this.frmBusiness.txtCATTermID.Text = "";
                }
                // Set in every branch, so closing the form reports that the terminal setting
                // changed.
                _ptDirty = true;
            }
        }
        /// <summary>
        /// Commits pending edits first so HasChanges sees them, then asks to save only when the
        /// business data, the SMS data or the dirty flag shows a change; answering No leaves the
        /// changes in memory.
        /// </summary>
        protected override void cmdOKButton_Click(object sender, System.EventArgs e)
        {
            EndCurrentUpdate();
            if (_dirty || dsActor.HasChanges() || _dsSMS.HasChanges())
            {
                if (UserMessage.ShowQuestion(OPUS.UI.General.Properties.Resources.ResText_SaveChanges) == DialogResult.Yes)
                {
                    SaveBusiness();
                }
            }
        }
        /// <summary>
        /// Commits the pending edit of the current row. A new row gets ActiveLicense 0 before it is
        /// committed; a row that is neither new nor in edit is left alone.
        /// </summary>
        protected override void EndCurrentUpdate()
        {
            if (bmActor.Position >= 0)
            {
                if (((DataRowView)bmActor.Current).IsNew)
                {
                    ((DataRowView)bmActor.Current).Row["ActiveLicense"] = 0;
                    // Both the base commit and the binding manager's commit are run, for new and
                    // for edited rows alike.
                    base.EndCurrentUpdate();
                    bmActor.EndCurrentEdit();
                }
                else if (((DataRowView)bmActor.Current).IsEdit)
                {
                    base.EndCurrentUpdate();
                    bmActor.EndCurrentEdit();
                }
            }
        }
        /// <summary>
        /// Warns and puts focus back on the supplier number when it is longer than 8 characters,
        /// for example 9 digits; it does not block saving.
        /// </summary>
        private void checkSupplier(object sender, EventArgs e)
        {
            if (frmBusiness.txtSupplierNo.Text.Length > 8)
            {
                UserMessage.ShowWarning(Resources.ResText_Warn_SupplierNoCharacterLimitExceeded);
                frmBusiness.txtSupplierNo.Focus();
            }

        }

        /// <summary>
        /// Exceptions from openEnterprise are rethrown unchanged.
        /// </summary>
        public void cmdEnterprise_Click(object sender, System.EventArgs e)
        {
            try
            {
                openEnterprise();
            }
            catch (Exception)
            {
                throw;
            }
        }

        /// <summary>
        /// Cancels the close unless OKToContinue returns OK, so choosing Cancel in its save
        /// question keeps the form open.
        /// </summary>
        protected override void frm_Closing(object sender, System.ComponentModel.CancelEventArgs e)
        {
            if (OKToContinue() != DialogResult.OK)
            {
                e.Cancel = true;
            }
        }

        /// <summary>
        /// Offers to save pending changes, opens EnterpriseUI for the business's enterprise (ID 0
        /// when there is none) and, after it returns, reloads the enterprise list and the whole
        /// business from the database and binds it again.
        /// </summary>
        private void openEnterprise()
        {
            int enterpriseID = 0;
            EndCurrentUpdate();
            dsActor.GetChanges();
            if (_dirty || dsActor.HasChanges() || _dsSMS.HasChanges())
            {
                // Declining the save still opens the enterprise, and the unsaved changes are lost
                // when the business is fetched again below.
                if (UserMessage.ShowQuestion(Resources.ResText_SaveChangesQuestion) == DialogResult.Yes)
                {
                    SaveBusiness();
                }

            }
            DataRowView drv = (DataRowView)bmActor.Current;
            // Enterprise_ID may be DBNull, in which case 0 is passed to EnterpriseUI.
            if (drv.Row["Enterprise_ID"] != DBNull.Value)
            {
                enterpriseID = (int)drv.Row["Enterprise_ID"];
            }

            EnterpriseUI enterpriseUI = new EnterpriseUI(enterpriseID);
            enterpriseUI.Display(true);

            // Raised so the reload below does not fire handlers as user edits.
            _loadingData = true;
            // Reloads the enterprise combo from the database before the business data is fetched
            // again.
            SetEnterprise();
            
            // read data for this actor from database again as data may have been changed in the opened EnterpriseUI
            GetBusinessByID(_currentActorID);
            RebindDataSets();
            BindBusinessObjects();
            fillEnterpriseEcoFields();
            _loadingData = false;
        }

		/// <summary>
		/// After the base class moves, refreshes the controls that are not data bound from the new
		/// current row: the dentist-income and direct checkboxes, the child allowance when
		/// licensed, then employee, enterprise, SMS and certificate. _dirty is cleared at the end
		/// even when there is no current row.
		/// </summary>
		protected override void Position_Changed(object sender, System.EventArgs e)
		{
			base.Position_Changed(sender, e);

			if(bmActor.Position >= 0)
			{
				loadingData = true;
				DataRowView drv = (DataRowView)bmActor.Current;
                this.frmBusiness.chkPatDealsWithDentInc.Checked = Functions.NotDBNullBool(drv["PatDealsWithDentInc"]);
                // chkDirect shows the opposite of PatDealsWithDentInc.
                this.frmBusiness.chkDirect.Checked = !Functions.NotDBNullBool(drv["PatDealsWithDentInc"]);

                if (frmBusiness.HasEconomicTimebookStatisticsLicence)
                {
                    // DBNull shows as empty text; ValidateData writes empty text back as DBNull.
                    if (drv.Row["ChildAllowance"] == DBNull.Value)
                    {
                        frmBusiness.txtChildAllowance.Text = "";                        
                    }
                    else
                    {
                        frmBusiness.txtChildAllowance.Text = OpusConvertDBNull.NullToDecimal(drv.Row["ChildAllowance"]).ToString();
                    }
                }
                
                // SetSMS in this chain loads _dsSMS, which cmdOKButton_Click, openEnterprise and
                // SaveSMS later read.
                SetEmployee();
                SetEnterprise();
                SetSMS();
                SetCertificate();
				loadingData = false;
			}
			// Moving to another row starts with a clean form.
			_dirty = false;
		}

        public void txtSFNo_TextChanged(object sender, System.EventArgs e)
        {
        }

        /// <summary>
        /// Stores the chosen employee as RespEmployee_ID; a null or non-positive value stores
        /// DBNull.
        /// </summary>
        public void txtEmployee_Changed(object sender, System.EventArgs e)
        {
            if (!loadingData && bmActor != null && bmActor.Position >= 0)
            {
                DataRowView drv = (DataRowView)bmActor.Current;
                if (this.frmBusiness.cboEmployee.SelectedValue != null && (int)this.frmBusiness.cboEmployee.SelectedValue > 0)
                {
                    drv.Row["RespEmployee_ID"] = (int)(this.frmBusiness.cboEmployee.SelectedValue);
                }
                else
                {
                    drv.Row["RespEmployee_ID"] = DBNull.Value;
                }
            }
        }

        /// <summary>
        /// Handles a change of the enterprise combo. Index -1 or 0 is treated as removing the
        /// enterprise: the user must confirm, after which Enterprise_ID becomes DBNull, the five
        /// list combos go to their first item and the enterprise checkboxes are cleared and
        /// disabled; on cancel the combo is set back to the stored ID. Any other index stores the
        /// enterprise and enables the checkboxes.
        /// </summary>
        public void txtEnterprise_Changed(object sender, System.EventArgs e)
        {
            if (!this.loadingData)
            {
                if (bmActor != null && bmActor.Position >= 0)
                {
                    if (this.frmBusiness.cboEnterprise.SelectedIndex != -1 && this.frmBusiness.cboEnterprise.SelectedIndex != 0)
                    {
                        DataRowView drv = (DataRowView)bmActor.Current;
                        drv.Row["Enterprise_ID"] = (int)this.frmBusiness.cboEnterprise.SelectedValue;
                        this.frmBusiness.chkEnterprisePricelist.Enabled = true;
                        this.frmBusiness.chkEnterpriseBookingmodellist.Enabled = true;
                        this.frmBusiness.chkEnterpriseBookingmodellistInternet.Enabled = true;
                        this.frmBusiness.chkEnterprisepreblockmodellist.Enabled = true;
                        this.frmBusiness.chkEnterpriseTreatmentlist.Enabled = true;

                        SetPermissionForUseEnterpriseSettings(true);

                        // Each list without its own selection starts out using the enterprise's
                        // list.
                        if (this.frmBusiness.cboTreatmentlist.SelectedItem == null)
                            this.frmBusiness.chkEnterpriseTreatmentlist.Checked = true;
                        if (this.frmBusiness.cboBookingModellist.SelectedItem == null)
                            this.frmBusiness.chkEnterpriseBookingmodellist.Checked = true;
                        if (this.frmBusiness.cboBookingmodellistInternet.SelectedItem == null)
                            this.frmBusiness.chkEnterpriseBookingmodellistInternet.Checked = true;

                    }
                    else
                    {
                        DataRowView drv = (DataRowView)bmActor.Current;
                        DialogResult result = UserMessage.ShowWarningQuestionOKCancel(this.frmBusiness, Resources.frmBusinessBase_txtEnterprise_Changed);
                        if (result == DialogResult.OK)
                        {
                            drv.Row["Enterprise_ID"] = DBNull.Value;

                            // Each combo is set only when it has items, since index 0 would throw
                            // on an empty list.
                            if (this.frmBusiness.cboTreatmentlist.Items.Count > 0)
                                this.frmBusiness.cboTreatmentlist.SelectedIndex = 0;
                            if (this.frmBusiness.cboPricelist.Items.Count > 0)
                                this.frmBusiness.cboPricelist.SelectedIndex = 0;
                            if (this.frmBusiness.cboBookingModellist.Items.Count > 0)
                                this.frmBusiness.cboBookingModellist.SelectedIndex = 0;
                            if (this.frmBusiness.cboBookingmodellistInternet.Items.Count > 0)
                                this.frmBusiness.cboBookingmodellistInternet.SelectedIndex = 0;
                            if (this.frmBusiness.cboPreblockmodellist.Items.Count > 0)
                                this.frmBusiness.cboPreblockmodellist.SelectedIndex = 0;

                            this.frmBusiness.chkEnterprisePricelist.Checked = false;
                            this.frmBusiness.chkEnterpriseBookingmodellist.Checked = false;
                            this.frmBusiness.chkEnterpriseBookingmodellistInternet.Checked = false;
                            this.frmBusiness.chkEnterprisepreblockmodellist.Checked = false;
                            this.frmBusiness.chkEnterpriseTreatmentlist.Checked = false;
                            this.frmBusiness.chkUseEnterpriseSettings.Checked = false;

                            this.frmBusiness.chkEnterprisePricelist.Enabled = false;
                            this.frmBusiness.chkEnterpriseBookingmodellist.Enabled = false;
                            this.frmBusiness.chkEnterpriseBookingmodellistInternet.Enabled = false;
                            this.frmBusiness.chkEnterprisepreblockmodellist.Enabled = false;
                            this.frmBusiness.chkEnterpriseTreatmentlist.Enabled = false;

                            SetPermissionForUseEnterpriseSettings(false);
                        }
                        else
                        {
                            // Restores the combo to the enterprise still stored in the row.
                            this.frmBusiness.cboEnterprise.SelectedValue = drv.Row["Enterprise_ID"];
                        }
                    }
                }
            }
        }

        /// <summary>
        /// Selects the business's stored pricelist GUID; when no item matches, SelectedValue stays
        /// null and the enterprise pricelist box is checked instead.
        /// </summary>
        private void setCboPricelistIndex()
        {
            OpusSetting opusSetting = new OpusSetting(false);

            this.frmBusiness.cboPricelist.SelectedValue = opusSetting.GetSetting(PRICELIST_GROUPCODE, 1, SettingType.Business);
            if (this.frmBusiness.cboPricelist.SelectedValue == null)
            {
                this.frmBusiness.chkEnterprisePricelist.Checked = true;
            }
        }

        private void setCboBookingmodellistIndex()
        {
        }
        private void setCboBookingmodellistInternetIndex()
        {
        }

        /// <summary>
        /// Selects the stored preblock model list; when no item matches, the enterprise preblock
        /// box is checked, as for the pricelist.
        /// </summary>
        private void setCboPreblockmodellistIndex()
        {
            OpusSetting opusSetting = new OpusSetting(false);
            this.frmBusiness.cboPreblockmodellist.SelectedValue = opusSetting.GetSetting(PREBLOCKMODELLIST_GROUPCODE, 1, SettingType.Business);
            if (this.frmBusiness.cboPreblockmodellist.SelectedValue == null)
            {
                this.frmBusiness.chkEnterprisepreblockmodellist.Checked = true;
            }
        }

        /// <summary>
        /// Shows the CAT type stored in the current row, with DBNull passed through NotDBNullInt.
        /// </summary>
        private void setCboCATType()
        {
            if (bmActor != null && bmActor.Position >= 0)
            {
                DataRowView drv = (DataRowView)bmActor.Current;
                this.frmBusiness.cboCATType.SelectedValue = Functions.NotDBNullInt(drv.Row["CATType"]);
            }
        }

        /// <summary>
        /// Loads the employees for this business's ActorID and selects RespEmployee_ID, or clears
        /// the selection when it is DBNull. It reads bmActor.Current whenever dsActor is set, so a
        /// current row is required.
        /// </summary>
        private void SetEmployee()
        {
            if (dsActor != null)
            {
                DataRowView drv = (DataRowView)bmActor.Current;
                int contactActorID = (int)drv["ActorID"];

                LoadComboBox.LoadCboEmployee(ref this.frmBusiness.cboEmployee, contactActorID, false, true, false, false);

                if (drv.Row["RespEmployee_ID"] != DBNull.Value)
                {
                    this.frmBusiness.cboEmployee.SelectedValue = drv.Row["RespEmployee_ID"];
                }
                else
                {
                    this.frmBusiness.cboEmployee.SelectedIndex = -1;
                    this.frmBusiness.cboEmployee.SelectedIndex = -1;
                }
            }
        }

        /// <summary>
        /// Reloads the enterprise list and selects the business's Enterprise_ID, or clears the
        /// selection when it is DBNull; like SetEmployee it needs a current row.
        /// </summary>
        private void SetEnterprise()
        {
            if (dsActor != null)
            {
                LoadComboBox.LoadCboEnterprise(ref this.frmBusiness.cboEnterprise, true);
                DataRowView drv = (DataRowView)bmActor.Current;

                if (drv.Row["Enterprise_ID"] != DBNull.Value)
                {
                    this.frmBusiness.cboEnterprise.SelectedValue = drv.Row["Enterprise_ID"];
                }
                else
                {
                    this.frmBusiness.cboEnterprise.SelectedIndex = -1;
                    this.frmBusiness.cboEnterprise.SelectedIndex = -1;
                }
            }
        }
        
        /// <summary>
        /// Replaces dsActor with the business and its economy settings from the web service; on
        /// failure HandleError reports and neither dsActor nor _currentActorID is replaced.
        /// </summary>
        protected internal virtual void GetBusinessByID(int actorID)
        {
            try
            {
                dsActor = _opusGlobal.MainWebService.GetBusinessWithEcoSettings(actorID);
                _currentActorID = actorID;
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }
        }

        /// <summary>
        /// Asks the web service for the business's Norwegian registration flag; on error it reports
        /// and returns false.
        /// </summary>
        protected internal bool IsNorwegianRegisteredCompany(int businessId)
        {
            try
            {
                return _opusGlobal.MainWebService.IsNorwegianRegisteredCompany(businessId);
            }
            catch (Exception exc)
            {
                HandleError(exc);
                return false;
            }
        }

        /// <summary>
        /// Event-handler form of SaveBusiness for callers that hold a delegate.
        /// </summary>
        public void SaveBusiness(object sender, EventArgs e)
        {
            SaveBusiness();
        }

        /// <summary>
        /// Saves the business in a fixed order: validate, commit the current edit, send changed
        /// business rows, save the Norwegian registration flag when it is not a column, save SMS
        /// and signature device, refresh global business and enterprise data, store the list and
        /// age settings, then rebind. A false ValidateData stops before anything is sent; any
        /// exception goes to HandleError and the remaining steps are skipped.
        /// </summary>
        private void SaveBusiness()
		{
			int enterpriseID = 0;

			try
			{
			    _opusGlobal = OpusGlobal.Instance();

				DataRowView actRow = (DataRowView)bmActor.Current;
			    int businessId = (int)actRow[Business.ActorID];
                
                // Runs before EndCurrentUpdate; ValidateData also writes the cleaned child
                // allowance into the row, and that write is committed with the rest.
                if (!ValidateData(_opusGlobal, actRow, businessId)) 
                {
			        return;
			    }

				EndCurrentUpdate();
                
                // since the business registration no longer is a business field, its value will not be saved if business is saved
                if (dsActor.HasChanges())
				{
						// Only changed rows are sent; the returned set carries the server's
						// version of them.
						DataSet changedSet = dsActor.GetChanges();
						changedSet = _opusGlobal.MainWebService.SaveBusinessDynamic(changedSet, true);
						// Accepting before the merge marks local rows unchanged, so the server
						// rows merged with preserveChanges false overwrite them; accepting again
						// afterwards stops the merged values from counting as new changes.
						_dsActor.AcceptChanges();

						if(changedSet != null)
						{
							dsActor.Merge(changedSet, false);
						}
						_dsActor.AcceptChanges();
				}

                // will not be present when Norwegian application is released to other countries
                if (!_dsActor.Tables[tableName].Columns.Contains(Business.NorwegianRegisteredCompany))
                {
                    // Without that column the checkbox is not bound (see BindBusinessObjects), so
                    // its state is saved by this separate call.
                    _opusGlobal.MainWebService.SaveNorwegianCompanyRegistration(businessId, frmBusiness.chkNorwegianRegisteredCompany.Checked);
                }
                // SaveSMS returns at once when SMS data was never loaded.
                SaveSMS();
                // Signature device data exists only for Norway, so the save runs only there.
                if (HasSignatureDeviceGroup()) 
                    SaveSignatureDevice();

                DataRowView drv = (DataRowView)bmActor.Current;
                int actorID = (int)drv["ActorID"];

                // Refreshes the global copies so other windows see the saved business and
                // enterprise.
                _opusGlobal.RefreshActiveBusiness(this, actorID);
                _opusGlobal.RefreshBusinesses(this);

				// A business without an enterprise refreshes with enterprise ID 0.
				if (actRow.Row["Enterprise_ID"] != DBNull.Value)
				{
					enterpriseID = (int)actRow.Row["Enterprise_ID"];
				}

				_opusGlobal.RefreshActiveEnterprise(this, enterpriseID);
				_opusGlobal.RefreshEnterprises(this);

				// For each list: a selection saves the business setting; no selection with the
				// enterprise box checked deletes it; no selection with the box unchecked leaves
				// the stored setting untouched. Treatment lists save the item GUID, pricelists the
				// SelectedValue (the PriceListGUID column), booking and preblock lists the item
				// ID.
				OpusSetting opusSetting = new OpusSetting(false);
				if (this.frmBusiness.cboTreatmentlist.SelectedItem != null)
				{
                    CboItemOpus cbi = (CboItemOpus)this.frmBusiness.cboTreatmentlist.SelectedItem;
					opusSetting.SaveSetting(TREATMENTLIST_GROUPCODE, 1, businessId, SettingType.Business, cbi.GUID.ToString());
				}
				else if (this.frmBusiness.cboTreatmentlist.SelectedItem == null 
                    && this.frmBusiness.chkEnterpriseTreatmentlist.Checked)
				{
					opusSetting.DeleteSetting(TREATMENTLIST_GROUPCODE, 1, businessId, SettingType.Business);
				}

				if (this.frmBusiness.cboPricelist.SelectedValue != null)
				{
					opusSetting.SaveSetting(PRICELIST_GROUPCODE, 1, businessId, SettingType.Business, this.frmBusiness.cboPricelist.SelectedValue.ToString());
				}
				else if (this.frmBusiness.cboPricelist.SelectedValue == null
				    && this.frmBusiness.chkEnterprisePricelist.Checked)
				{
					opusSetting.DeleteSetting(PRICELIST_GROUPCODE, 1, businessId, SettingType.Business);
				}

				if (this.frmBusiness.cboBookingModellist.SelectedItem != null)
				{
                    CboItemOpus cboBmIitem = (CboItemOpus)this.frmBusiness.cboBookingModellist.SelectedItem;
					opusSetting.SaveSetting(BOOKINGMODELLIST_GROUPCODE, 1, businessId, SettingType.Business, cboBmIitem.ID.ToString());
				}
				else if (this.frmBusiness.cboBookingModellist.SelectedItem == null
                    && this.frmBusiness.chkEnterpriseBookingmodellist.Checked)
				{
					opusSetting.DeleteSetting(BOOKINGMODELLIST_GROUPCODE, 1, businessId, SettingType.Business);
				}

				if (this.frmBusiness.cboBookingmodellistInternet.SelectedItem != null)
				{
                    CboItemOpus cboBmIitemInternet = (CboItemOpus)this.frmBusiness.cboBookingmodellistInternet.SelectedItem;
					opusSetting.SaveSetting(BOOKINGMODELLISTINTERNET_GROUPCODE, 1, businessId, SettingType.Business, cboBmIitemInternet.ID.ToString());
				}
				else if (this.frmBusiness.cboBookingmodellistInternet.SelectedItem == null
				    && this.frmBusiness.chkEnterpriseBookingmodellistInternet.Checked)
				{
					opusSetting.DeleteSetting(BOOKINGMODELLISTINTERNET_GROUPCODE, 1, businessId, SettingType.Business);
				}

				if (this.frmBusiness.cboPreblockmodellist.SelectedItem != null)
				{
					CboItemOpus cboPreblockmodellistIitem = (CboItemOpus)this.frmBusiness.cboPreblockmodellist.SelectedItem;
					opusSetting.SaveSetting(PREBLOCKMODELLIST_GROUPCODE, 1, businessId, SettingType.Business, cboPreblockmodellistIitem.ID.ToString());
				}
				else if (this.frmBusiness.cboPreblockmodellist.SelectedItem == null
					&& this.frmBusiness.chkEnterprisepreblockmodellist.Checked)
				{
					opusSetting.DeleteSetting(PREBLOCKMODELLIST_GROUPCODE, 1, businessId, SettingType.Business);
				}

                if (this.frmBusiness.cboPreblockmodellist.SelectedValue != null)
                {
                    opusSetting.SaveSetting(PREBLOCKMODELLIST_GROUPCODE, 1, businessId, SettingType.Business, this.frmBusiness.cboPreblockmodellist.SelectedValue.ToString());
                }
                else if (this.frmBusiness.cboPreblockmodellist.SelectedValue == null
                    && this.frmBusiness.chkEnterprisepreblockmodellist.Checked)
                {
                    opusSetting.DeleteSetting(PREBLOCKMODELLIST_GROUPCODE, 1, businessId, SettingType.Business);
                }


				// Index 0 is the none item, which deletes the setting. Otherwise the previous age
				// is read before the new one is saved, and only a change between 23 and 24, in
				// either direction, calls the web service to move patients between classes: 23 to
				// 24 calls it with 24, while 22 to 24 does not.
				if (this.frmBusiness.cboExtendedChildDental.SelectedIndex > 0)
				{
					int age = (int)opusSetting.GetSetting(8500, 1, SettingType.Business);
					int newAge = ((CboItemOpus)this.frmBusiness.cboExtendedChildDental.SelectedItem).ID;
					opusSetting.SaveSetting(8500, 1, businessId, SettingType.Business, newAge.ToString());

                    if ((age == 23 && newAge == 24) || (age == 24 && newAge == 23))
                    {
                        // Receives the new age and the business, so the service applies the change
                        // for this business only.
                        OpusGlobal.Instance().MainWebService.ChangePatientClassBetweenNormalAndFreeDentistryForPatientAge24(newAge, businessId);
                    }

				}
				else
				{
					opusSetting.DeleteSetting(8500, 1, businessId, SettingType.Business);
				}

                // The special county setting is stored or deleted only for the SFMDocMang minor
                // application type; index 0 is the none item.
                if (OpusGlobal.Instance().App.MinorType == MinorApplicationType.SFMDocMang)
                {
                    if(this.frmBusiness.cboSpecialCounty.SelectedIndex > 0)
                    {
                        opusSetting.SaveSetting(8600, 1, businessId, SettingType.Business, ((CboItemOpus)this.frmBusiness.cboSpecialCounty.SelectedItem).ID.ToString());
                    }
                    else
                    {
                        opusSetting.DeleteSetting(8600, 1, businessId, SettingType.Business);
                    }
                }

				// Rebinds so the controls show the data as saved, including the enterprise economy
				// values.
				_loadingData = true;
                // for EnterpriseEcoSettings
                RebindDataSets();
                BindBusinessObjects();
                fillEnterpriseEcoFields();
                loadingData = false;
				// Everything shown now matches what was saved.
				_dirty = false;

                // The flag is read from the row as bool; when it is true, a message carrying the
                // business license ID is posted through the MessageBroker.
                if ((bool)drv["UseCompanySpecificReportTexts"])
                {
                    BusinessLogic.Coordinators.MessageBroker.Instance().PostMessage(this, 
                        new BusinessLogic.EventArg.UpdateReportTextsEventArgs((int)drv[Business.BusinessLicenseId]));
                }
            }
            catch (Exception exc)
            {
                // A failure at any step above skips the later steps, so some parts may already be
                // saved while others are not.
                HandleError(exc);
            }
		}

        /// <summary>
        /// Runs the checks in order and stops at the first failure after showing its message. It
        /// also writes the child allowance into the row as it goes, so that value is already
        /// changed when a later check fails.
        /// </summary>
        private bool ValidateData(OpusGlobal opusGlobal, DataRowView dataRowView, int businessID)
        {
            if (frmBusiness.txtOCRID.Visible)
            {
                // The OCR ID is checked only while its box is visible, which follows the OCR
                // checkbox.
                string OCRID = frmBusiness.txtOCRID.Text.Trim();

                // The OCR ID must be 2 or 3 characters after trimming: 7 fails, 12 and 123 pass,
                // 1234 fails. Digits are not checked here.
                if (OCRID.Length < 2 || OCRID.Length > 3)
                {
                    UserMessage.ShowError("OCR ID må bestå av 2 eller 3 sifre!");
                    return false;
                }

                // Uniqueness is decided by the web service, given this business's ID together with
                // the text.
                if (!opusGlobal.MainWebService.CheckUniqueBusinessOCRID(frmBusiness.txtOCRID.Text.Trim(), businessID))
                {
                    // Sweden gets its own wording of the duplicate message.
                    if (_opusGlobal.App.Country == OpusCountry.Sweden)
                    {
                        UserMessage.ShowError(Resources.frmBusiness_ErrMsgKID1_Text);
                    }
                    else
                    {
                        UserMessage.ShowError(Resources.frmBusiness_ErrMsg1_Text);
                    }
                    return false;
                }
            }
            if (frmBusiness.HasEconomicTimebookStatisticsLicence)
            {
                // Blank text clears the allowance to DBNull.
                if (String.IsNullOrWhiteSpace(frmBusiness.txtChildAllowance.Text))
                {
                    dataRowView.Row[Business.ChildAllowance] = DBNull.Value;
                }
                else
                {
                    decimal childAllowance;
                    // Parsed with the current culture, so the decimal separator must match the
                    // user's settings.
                    if (decimal.TryParse(frmBusiness.txtChildAllowance.Text, out childAllowance))
                    {
                        //Searches for value, rounds it to two decimals and chops it off to no more than 9 digits. Also, no negative values.
                        childAllowance = Math.Round(Math.Min(9999999.99M, Math.Abs(childAllowance)), 2);
                        // Worked examples: -12345678.456 becomes 9999999.99; 12.345 becomes 12.34,
                        // because decimal Math.Round rounds a midpoint to the even digit; 12.355
                        // becomes 12.36.
                        dataRowView.Row[Business.ChildAllowance] = childAllowance;
                    
                    }
                    else
                    {
                        UserMessage.ShowError(Resources.frmBusiness_ChildAllowanceNotValid);
                        return false;
                    }
                }
            }

            if(_opusCountry == OpusCountry.Sweden)
            {
                // All on an empty string is true, so an empty subunit number passes; 12a fails.
                if(!frmBusiness.txtSubunitNumber.Text.All(Char.IsDigit))
                {
                    UserMessage.ShowError(Resources.frmBusiness_SubunitNumberWarning);
                    return false;
                }
            }

            if (_opusCountry != OpusCountry.Finland)
            {
                // Unparsable text leaves 0 and passes; only a parsed negative value such as -5
                // fails. Finland skips this check.
                double autogenHygienAmount = 0;
                double.TryParse(frmBusiness.txtAutogenAmount.Text, out autogenHygienAmount);
                if (autogenHygienAmount < 0)
                {
                    UserMessage.ShowWarning(Resources.frmBusiness_AutogenHygienMustBePositive);
                    return false;
                }
            }

            if (this.frmBusiness.chkPaymentReject.Checked && this.frmBusiness.dtpPaymentRejectDate.Value == null)
            {
                UserMessage.ShowWarning(Resources.frmBusiness_PaymentRejectDateRequired);
                return false;
            }

            // All checks passed; the child allowance, if licensed, is already in the row.
            return true;
        }
        /// <summary>
        /// Returns the PriceList table for the current business, or null when the service returns
        /// nothing or fails; GetCurrentActorID gives -1 without a current row.
        /// </summary>
        private DataTable GetDSPriceList()
        {
            try
            {
                List<int> actorID = new List<int>();
                actorID.Add(GetCurrentActorID());
                DataSet ds = _opusGlobal.MainWebService.GetPriceLists(PriceListSelection.ActorList, actorID);
                if (ds == null)
                    return null;
                return ds.Tables["PriceList"];
            }
            catch (Exception exc)
            {
                HandleError(exc);
                return null;
            }
        }
        /// <summary>
        /// Returns the BookingmodelList table for the current business from the scheduler web
        /// service, or null when there is no data or an error.
        /// </summary>
        private DataTable GetDsBookingmodelList()
        {
            try
            {
                List<int> actorID = new List<int>() { GetCurrentActorID() };
                DataSet ds = _opusGlobal.SchedulerWebService.GetBookingmodelLists(BookingmodelListSelection.ActorList, actorID);
                if (ds == null)
                    return null;
                return ds.Tables["BookingmodelList"];
            }
            catch (Exception exc)
            {
                HandleError(exc); 
                return null;
            }
        }

        /// <summary>
        /// Returns the PreblockmodelList table for the current business from the scheduler web
        /// service, or null when there is no data or an error.
        /// </summary>
        private DataTable getDSPreblockmodelList()
        {
            try
            {
                List<int> actorID = new List<int>();
                actorID.Add(GetCurrentActorID());
                DataSet ds = _opusGlobal.SchedulerWebService.GetPreblockmodelLists(PreblockmodelListSelection.ActorList, actorID);
                if (ds == null)
                    return null;
                return ds.Tables["PreblockmodelList"];
            }
            catch (Exception exc)
            {
                HandleError(exc); 
                return null;
            }
        }

        /// <summary>
        /// Returns -1 for no binding manager, no current row or a read error, so callers get a
        /// value no actor has.
        /// </summary>
        private int GetCurrentActorID()
        {
            try
            {
                if (bmActor == null)
                    return -1;
                if (bmActor.Position < 0)
                    return -1;
                return (int)((DataRowView)bmActor.Current)["ActorID"];
            }
            catch (Exception exc)
            {
                HandleError(exc); 
                return -1;
            }
        }

        /// <summary>
        /// Decides whether the form may close. Pending edits are committed, a pending pay terminal
        /// change is reported once, and the save question is asked only when something changed and
        /// the user has Edit on Entity.Patient; without that permission the changes are dropped and
        /// OK returned. Yes saves and returns OK, No returns OK, and Cancel returns Cancel.
        /// </summary>
        public override DialogResult OKToContinue()
        {
            EndCurrentUpdate();
            // No stays the answer when no question is asked, which lets the form close.
            DialogResult aDialog = DialogResult.No;
            if (this._ptDirty)
            {
                UserMessage.ShowInformation(Resources.frmBusiness_PayTerminalWarning);
                this._ptDirty = false;
            }
            PermissionProvider permissionProvider = new PermissionProvider();
            bool hasAccess = permissionProvider.HasAccess(OpusGlobal.Instance().Permission, Entity.Patient, Permission.Edit);
            // The SMS data set is not part of this check, unlike cmdOKButton_Click.
            if ((this._dirty || dsActor.HasChanges()) & hasAccess)
            {
                aDialog = UserMessage.ShowWarningQuestionCancel(Resources.ResText_SaveChangesQuestion);
            }

            // Only for extended economy users without Allow on PatientActor: the responsibility
            // number must have four characters after trimming, so 123 or 12345 shows an error, but
            // the close still goes on.
            if (OpusGlobal.Instance().App.EconomyType == EconomyType.Extended && !OpusGlobal.Instance().App.Permission.HasAccess(Entity.PatientActor, Permission.Allow))
            {
                if (this.frmBusiness.txtResponsibility.Text.Trim().Length != 0
                    && this.frmBusiness.txtResponsibility.Text.Trim().Length != 4) // accept an empty row
                {
                    UserMessage.ShowError("Ansvarsnumret måste vara fyra siffror!");
                }
            }
            switch (aDialog)
            {
                case DialogResult.Yes:
                    SaveBusiness();
                    return DialogResult.OK;
                case DialogResult.No:
                    return DialogResult.OK;
                case DialogResult.Cancel:
                    return DialogResult.Cancel;
                default:
                    return DialogResult.Cancel;
            }
        }

        /// <summary>
        /// Highlights the other-info button with the window color and shows only its panel. The two
        /// other Show methods do the same for their own button and panel, so exactly one panel is
        /// visible afterwards.
        /// </summary>
        private void ShowOtherInfo()
        {
            frmBusiness.cmdPanel2.BackColor = System.Drawing.SystemColors.Window;
            frmBusiness.cmdPanelEconomy.BackColor = System.Drawing.Color.Transparent;
            frmBusiness.cmdPanelServices.BackColor = System.Drawing.Color.Transparent;
            frmBusiness.panelOther.Visible = true;
            frmBusiness.panelEconomy.Visible = false;
            frmBusiness.panelServices.Visible = false;
        }

        private void ShowEconomyInfo()
        {
            frmBusiness.cmdPanel2.BackColor = System.Drawing.Color.Transparent;
            frmBusiness.cmdPanelEconomy.BackColor = System.Drawing.SystemColors.Window;
            frmBusiness.cmdPanelServices.BackColor = System.Drawing.Color.Transparent;

            // Repaints the economy button at once with its new color.
            frmBusiness.cmdPanelEconomy.Refresh();
            frmBusiness.panelEconomy.Visible = true;
            frmBusiness.panelOther.Visible = false;
            frmBusiness.panelServices.Visible = false;
        }
        private void ShowServicesInfo()
        {
            frmBusiness.cmdPanel2.BackColor = System.Drawing.Color.Transparent;
            frmBusiness.cmdPanelEconomy.BackColor = System.Drawing.Color.Transparent;
            frmBusiness.cmdPanelServices.BackColor = System.Drawing.SystemColors.Window;
            frmBusiness.panelServices.Visible = true;
            frmBusiness.panelOther.Visible = false;
            frmBusiness.panelEconomy.Visible = false;
        }
        /// <summary>
        /// The OCR ID box and its label follow the OCR checkbox; ValidateData checks the ID only
        /// while the box is visible.
        /// </summary>
        private void setTxtOCRID()
        {
            this.frmBusiness.txtOCRID.Visible = frmBusiness.chkUseOCR.Checked;
            this.frmBusiness.lblOCRID.Visible = this.frmBusiness.txtOCRID.Visible;
        }
        /// <summary>
        /// Selects export type 0 when the column is DBNull, otherwise the integer parsed from the
        /// column's text. It reads bmActor.Current, so a current row is required.
        /// </summary>
        private void setExportFileType()
        {
            if (((DataRowView)bmActor.Current)["ExportFileType"] == DBNull.Value)
            {
                this.frmBusiness.cboExportFileType.SelectedValue = 0;
                return;
            }
            this.frmBusiness.cboExportFileType.SelectedValue = int.Parse(((DataRowView)bmActor.Current)["ExportFileType"].ToString());
        }
        /// <summary>
        /// DBNull selects the Blank status; any other value is parsed from the column's text.
        /// </summary>
        private void SetInvoiceExportStatusType()
        {
            if (((DataRowView)bmActor.Current)["ExportInvoiceStatus"] == DBNull.Value)
            {
                this.frmBusiness.cboInvoiceExportStatus.SelectedValue = (int)OPUS.BusinessLogic.Enums.InvoiceStatusEnum.Blank;
                return;
            }
            this.frmBusiness.cboInvoiceExportStatus.SelectedValue = int.Parse(((DataRowView)bmActor.Current)["ExportInvoiceStatus"].ToString());
        }
        private void useEnterpriseSettings(bool use)
        {
            System.Drawing.Color c1 = System.Drawing.SystemColors.Window;
            System.Drawing.Color c2 = System.Drawing.SystemColors.Window;
            if (use)
            {
                c1 = System.Drawing.SystemColors.Control;
                c2 = System.Drawing.SystemColors.Window;
            }
            else
            {
                c1 = System.Drawing.SystemColors.Window;
                c2 = System.Drawing.SystemColors.Control;
            }
            frmBusiness.txtDaysToDue.BackColor = c1;
            frmBusiness.txtDaysToDue_E.BackColor = c2;
            frmBusiness.txtDaysDueToReminder1.BackColor = c1;
            frmBusiness.txtDaysDueToReminder1_E.BackColor = c2;
            frmBusiness.txtDaysDueToReminder2.BackColor = c1;
            frmBusiness.txtDaysDueToReminder2_E.BackColor = c2;
            frmBusiness.txtDaysToDeptRecovery.BackColor = c1;
            frmBusiness.txtDaysToDeptRecovery_E.BackColor = c2;
            frmBusiness.txtDaysReminder.BackColor = c1;
            frmBusiness.txtDaysReminder_E.BackColor = c2;
            frmBusiness.txtDaysBeforeInterest.BackColor = c1;
            frmBusiness.txtDaysBeforeInterest_E.BackColor = c2;
            frmBusiness.txtInvoiceFee.BackColor = c1;
            frmBusiness.txtInvoiceFee_E.BackColor = c2;
            frmBusiness.txtReminderFee.BackColor = c1;
            frmBusiness.txtReminderFee_E.BackColor = c2;
            frmBusiness.txtReminderFee2.BackColor = c1;
            frmBusiness.txtReminderFee2_E.BackColor = c2;
            frmBusiness.txtDeptRecoveryFee.BackColor = c1;
            frmBusiness.txtDeptRecoveryFee_E.BackColor = c2;
            frmBusiness.txtMinInterestFee.BackColor = c1;
            frmBusiness.txtMinInterestFee_E.BackColor = c2;
            frmBusiness.txtAbsenteeFee.BackColor = c1;
            frmBusiness.txtAbsenteeFee_E.BackColor = c2;
            frmBusiness.txtInterestRate.BackColor = c1;
            frmBusiness.txtInterestRate_E.BackColor = c2;
            frmBusiness.txtMinLoss.BackColor = c1;
            frmBusiness.txtMinLoss_E.BackColor = c2;
            // Each business checkbox and its _E twin are enabled in turn, never both at once.
            frmBusiness.chkInvoiceAdminfee.Enabled = !use;
            frmBusiness.chkInvoiceAdminfee_E.Enabled = use;
            frmBusiness.chkPatDealsWithDentInc.Enabled = !use;
            frmBusiness.chkPatDealsWithDentInc_E.Enabled = use;
            frmBusiness.chkPatDoNotDealWithHygInc.Enabled = !use;
            frmBusiness.chkPatDoNotDealWithHygInc_E.Enabled = use;
            frmBusiness.chkDirect.Enabled = !use;
            frmBusiness.chkDirect_E.Enabled = use;
            frmBusiness.chkUseAdminFee.Enabled = !use;
            frmBusiness.chkUseAdminFee_E.Enabled = use;
            frmBusiness.chkUseEKelaWarnings.Enabled = !use;
            frmBusiness.txtStandardAdminFee.BackColor = c1;
            frmBusiness.txtStandardAdminFee_E.BackColor = c2;

            //Autogenerated services
            frmBusiness.chkAutogenHygien.Enabled = !use;
            frmBusiness.txtAutogenProductNo.Enabled = !use;
            frmBusiness.lblAutogenProductNo.Enabled = !use;
            frmBusiness.txtAutogenAmount.Enabled = !use;
            frmBusiness.lblAutogenAmount.Enabled = !use;

            // The payment reject controls need enterprise settings off and Allow on BankOCRBase.
            bool enablePaymentReject = !use;
            if (!frmBusiness.PermissionProvider.HasAccess(OpusGlobal.Instance().Permission, Entity.BankOCRBase, Permission.Allow))
            {
                enablePaymentReject = false;
            }
            frmBusiness.chkPaymentReject.Enabled = enablePaymentReject;
            frmBusiness.dtpPaymentRejectDate.Enabled = enablePaymentReject;
        }
		/// <summary>
		/// Clears the controls under the loading flag, so handlers do not take the cleared values
		/// as edits.
		/// </summary>
		protected override void ClearControls()
		{
			loadingData = true;
			base.ClearControls();
			this.frmBusiness.cboEmployee.Text = "";
			this.frmBusiness.chkSMS.Checked = false;
			this.frmBusiness.txtSenderID.Text = "";
			loadingData = false;
		}
		/// <summary>
		/// Binds the controls to the Business table of _dsActor and fills the list combos. Bindings
		/// with formatting on and null value 0 show DBNull as 0 or unchecked; most write back on
		/// validation, chkRegistratedCompany on every change. The loading flag found on entry is
		/// restored at the end, so callers keep their own state.
		/// </summary>
		private void BindBusinessObjects()
		{
			bool loading = loadingData;
			loadingData = true;

			this.frmBusiness.txtReminderFee.DataBindings.Add("Text", _dsActor, tableName + ".ReminderFee");
			this.frmBusiness.txtDaysToDue.DataBindings.Add("Text", _dsActor, tableName + ".DaysToDue");
			this.frmBusiness.txtDaysDueToReminder1.DataBindings.Add("Text", _dsActor, tableName + ".DaysDueToReminder1");
			this.frmBusiness.txtDaysDueToReminder2.DataBindings.Add("Text", _dsActor, tableName + ".DaysDueToReminder2");
			this.frmBusiness.txtDaysToDeptRecovery.DataBindings.Add("Text", _dsActor, tableName + ".DaysToDeptRecovery");
			// Written on every change, so its value is current when it is read below for the
			// Norwegian registration default.
			this.frmBusiness.chkRegistratedCompany.DataBindings.Add("Checked", _dsActor, tableName + ".RegistratedCompany", true, DataSourceUpdateMode.OnPropertyChanged, 0);
			this.frmBusiness.txtAccountNumber2.DataBindings.Add("Text", _dsActor, tableName + ".AccountNumber");
			this.frmBusiness.txtMinInterestFee.DataBindings.Add("Text", _dsActor, tableName + ".MinInterestFee");
			this.frmBusiness.txtDaysBeforeInterest.DataBindings.Add("Text", _dsActor, tableName + ".DaysBeforeInterest");
			this.frmBusiness.chkUseOCR.DataBindings.Add("Checked", _dsActor, tableName + ".UseOCR", true, DataSourceUpdateMode.OnValidation, 0);
			this.frmBusiness.txtOCRID.DataBindings.Add("Text", _dsActor, tableName + ".OCRID");
			this.frmBusiness.txtDeptRecoveryFee.DataBindings.Add("Text", _dsActor, tableName + ".DeptRecoveryFee");
			this.frmBusiness.txtInvoiceFee.DataBindings.Add("Text", _dsActor, tableName + ".InvoiceFee");
			this.frmBusiness.txtInterestRate.DataBindings.Add("Text", _dsActor, tableName + ".InterestRate");
			// The stored value is the list position, as set up in frmBusiness_Load.
			this.frmBusiness.cboPaymReceiver.DataBindings.Add("SelectedIndex", _dsActor, tableName + ".PaymReceiver", true, DataSourceUpdateMode.OnValidation, 0);
			this.frmBusiness.txtDaysReminder.DataBindings.Add("Text", _dsActor, tableName + ".DaysReminder");
			this.frmBusiness.txtReminderFee2.DataBindings.Add("Text", _dsActor, tableName + ".ReminderFee2");
			this.frmBusiness.txtMinLoss.DataBindings.Add("Text", _dsActor, tableName + ".MinLoss");
			this.frmBusiness.txteKelaAmount.DataBindings.Add("Text", _dsActor, tableName + ".EKelaFee");
			this.frmBusiness.chkInvoiceAdminfee.DataBindings.Add("Checked", _dsActor, tableName + ".AdmFee", true, DataSourceUpdateMode.OnValidation, 0);
			this.frmBusiness.chkInvoiceExtCheck.DataBindings.Add("Checked", _dsActor, tableName + ".InvoiceExtCheck", true, DataSourceUpdateMode.OnValidation, 0);
			this.frmBusiness.txtAbsenteeFee.DataBindings.Add("Text", _dsActor, tableName + ".AbsenteeFee");
			// Changes of this checkbox reach useEnterpriseSettings through
			// chkUseEnterpriseSettings_CheckChanged.
			this.frmBusiness.chkUseEnterpriseSettings.DataBindings.Add("Checked", _dsActor, tableName + ".useEnterpriseEcoSettings", true, DataSourceUpdateMode.OnValidation, 0);

			this.frmBusiness.txtSupplierNo.DataBindings.Add("Text", _dsActor, tableName + ".SupplierNo");
			this.frmBusiness.txtClinicNo.DataBindings.Add("Text", _dsActor, tableName + ".ClinicNo");
			this.frmBusiness.chkSFM.DataBindings.Add("Checked", _dsActor, tableName + ".SFM", true, DataSourceUpdateMode.OnValidation, 0);
			this.frmBusiness.txtResponsibility.DataBindings.Add("Text", _dsActor, tableName + ".ResponsibilityNo");
			this.frmBusiness.txtCostCenter.DataBindings.Add("Text", _dsActor, tableName + ".CostCenter");
			this.frmBusiness.txtIBAN.DataBindings.Add("Text", _dsActor, tableName + ".IBANNr");
			this.frmBusiness.txtBIC.DataBindings.Add("Text", _dsActor, tableName + ".BICCode");
			this.frmBusiness.chkUseAdminFee.DataBindings.Add("Checked", _dsActor, tableName + ".UseAdminFee", true, DataSourceUpdateMode.OnValidation, 0);
			this.frmBusiness.txtStandardAdminFee.DataBindings.Add("Text", _dsActor, tableName + ".StandardAdminFee");
            // May be null when the price lists cannot be fetched. ValueMember makes SelectedValue,
            // and so the stored setting, the pricelist GUID.
            this.frmBusiness.cboPricelist.DataSource = GetDSPriceList();
			this.frmBusiness.cboPricelist.DisplayMember = "Name";
			this.frmBusiness.cboPricelist.ValueMember = PriceList.PriceListGUID;
			this.frmBusiness.txtExportFilePath.DataBindings.Add("Text", _dsActor, tableName + ".ExportFilePath");
			// The export formats must be the DataSource before setExportFileType selects one of
			// them by ID.
			this.frmBusiness.cboExportFileType.DataSource = OPUS.BusinessLogic.Facade.Economy.InvoiceExport.GetAllExportFormats();
			this.frmBusiness.cboExportFileType.ValueMember = "ID";
			this.frmBusiness.cboExportFileType.DisplayMember = "DisplayName";
			this.frmBusiness.dtpExportInvoiceDate.DataBindings.Add("Value", _dsActor, tableName + ".ExportInvoiceDate", true, DataSourceUpdateMode.OnValidation, 0);     
			this.frmBusiness.chkRollbackFeesForCredicare.DataBindings.Add("Checked", _dsActor, tableName + ".RollbackFeesForCredicare", true, DataSourceUpdateMode.OnValidation, 0);
            // Sweden with SFMDocMang hides the company-specific texts box and leaves it unbound.
            if (_opusCountry == OpusCountry.Sweden && OpusGlobal.Instance().App.MinorType == MinorApplicationType.SFMDocMang)
            {
                this.frmBusiness.chkUseCompanySpecificTexts.Visible = false;
            }
            else
            {
                this.frmBusiness.chkUseCompanySpecificTexts.DataBindings.Add("Checked", _dsActor, tableName + ".UseCompanySpecificReportTexts");
            }
            setExportFileType();
			// Runs after the pricelist DataSource is set, so the stored GUID can be matched.
			this.setCboPricelistIndex();
		    ShowDtpExportInvoiceDate();

		    // A null selection stands for the Blank format when choosing which statuses to list.
		    var exportFormatEnum = this.frmBusiness.cboExportFileType.SelectedValue == null ? OPUS.BusinessLogic.Enums.ExportFormatEnum.Blank : (OPUS.BusinessLogic.Enums.ExportFormatEnum)this.frmBusiness.cboExportFileType.SelectedValue;

			// The status list depends on the export format; cboExpotFileType_IndexChanged refills
			// it when the format changes.
			this.frmBusiness.cboInvoiceExportStatus.DataSource = OPUS.BusinessLogic.Facade.Economy.InvoiceExport.GetAllStatusFormats(exportFormatEnum);
			this.frmBusiness.cboInvoiceExportStatus.ValueMember = "ID";
			this.frmBusiness.cboInvoiceExportStatus.DisplayMember = "DisplayName";
			this.SetInvoiceExportStatusType();

			// Set before the PaymentRejectDate binding, which assigns Value; a DateTimePicker
			// throws when given a value later than MaxDate.
			this.frmBusiness.dtpPaymentRejectDate.MaxDate = DateTime.Now;

			// Load booking modell list.
            OPUS.UI.General.LoadComboBox.LoadCboBookingList(this.frmBusiness.cboBookingModellist, BookingmodelListSelection.ActorList, GetCurrentActorID(), true);

            // Load booking modell list internet.
            OPUS.UI.General.LoadComboBox.LoadCboBookingListInternet(this.frmBusiness.cboBookingmodellistInternet, BookingmodelListSelection.ActorList, GetCurrentActorID(), true);

            // Load preblock modell list.
			OPUS.UI.General.LoadComboBox.LoadCboPreblock(this.frmBusiness.cboPreblockmodellist, PreblockmodelListSelection.ActorList, GetCurrentActorID(), true);

			// Load cboCATType.
			setCboCATType();

			// Load Treatmentlist.
			OPUS.UI.General.LoadComboBox.LoadCboTreatmentList(this.frmBusiness.cboTreatmentlist, TreatmentListSelection.ActorAndEnterprise, GetCurrentActorID());

			// Change the GUI.
			ChangeGuiIfBusinessHasNoEnterprise();

			// Bellaren
			this.frmBusiness.txtBellarenCostCenter.DataBindings.Add("Text", _dsActor, tableName + ".BellarenCostCenter");
			
            // Autogenerated service
			this.frmBusiness.chkAutogenHygien.DataBindings.Add("Checked", _dsActor, tableName + ".AutogenHygien", true, DataSourceUpdateMode.OnValidation, 0);
			// DBNull shows as 0.
			this.frmBusiness.txtAutogenAmount.DataBindings.Add("Text", _dsActor, tableName + ".AutogenAmount", true, DataSourceUpdateMode.OnValidation, 0);
            this.frmBusiness.txtAutogenProductNo.DataBindings.Add("Text", _dsActor, tableName + ".AutogenProductNo", true, DataSourceUpdateMode.OnValidation, 0);

			this.frmBusiness.dtpPaymentRejectDate.DataBindings.Add("Value", _dsActor, tableName + ".PaymentRejectDate", true, DataSourceUpdateMode.OnValidation, DBNull.Value);
			this.frmBusiness.chkPaymentReject.DataBindings.Add("Checked", _dsActor, tableName + ".PaymentReject", true, DataSourceUpdateMode.OnValidation, 0);

            this.frmBusiness.txtSubunitNumber.DataBindings.Add("Text", _dsActor, tableName + ".SubunitNumber");
            this.frmBusiness.txtOrgNrHealthID.DataBindings.Add("Text", _dsActor, tableName + ".OrgNrHealthID");

            // Where the column exists the box is bound; otherwise it is checked when the web
            // service reports the flag or the registered-company box is checked.
            if (_dsActor.Tables[tableName].Columns.Contains(Business.NorwegianRegisteredCompany))
            {
                this.frmBusiness.chkNorwegianRegisteredCompany.DataBindings.Add("Checked", _dsActor, tableName + ".NorwegianRegisteredCompany", true, DataSourceUpdateMode.OnValidation, 0);
            }
            else
            {
                // For example, a false answer from the service with chkRegistratedCompany checked
                // still checks this box.
                this.frmBusiness.chkNorwegianRegisteredCompany.Checked = IsNorwegianRegisteredCompany(_currentActorID) || frmBusiness.chkRegistratedCompany.Checked;
            }

			// Restores the caller's loading state.
			loadingData = loading;
		}
		/// <summary>
		/// Unparsable eKela amount changes nothing; a positive amount always checks the warnings
		/// box; otherwise the box copies chkDirect. For 0 with chkDirect checked, the warnings
		/// become checked.
		/// </summary>
		private void chkDirect_CheckedChanged(object sender, System.EventArgs e)
		{
			double ekelaAmount;
			if (!double.TryParse(this.frmBusiness.txteKelaAmount.Text, out ekelaAmount)) return;

			if (ekelaAmount > 0.0)
			{
				this.frmBusiness.chkUseEKelaWarnings.Checked = true;
				return;
			}
			this.frmBusiness.chkUseEKelaWarnings.Checked = this.frmBusiness.chkDirect.Checked;
		}
		/// <summary>
		/// A positive amount checks and disables the warnings box; zero or a negative amount
		/// enables it but leaves its check as it was; unparsable text changes nothing.
		/// </summary>
		private void txteKelaAmount_TextChanged(object sender, System.EventArgs e)
		{
			double ekelaAmount;
			if (!double.TryParse(this.frmBusiness.txteKelaAmount.Text, out ekelaAmount)) return;

			this.frmBusiness.chkUseEKelaWarnings.Enabled = !(ekelaAmount > 0.0);
			if (ekelaAmount > 0)
			{
				this.frmBusiness.chkUseEKelaWarnings.Checked = true;
			}
		}

        /// <summary>
        /// Selects the item whose ID, as text, equals the stored special county setting; with no
        /// match the selection stays, and with several matches the last one wins.
        /// </summary>
        private void setcboSpecialCounty()
        {
            OpusSetting opusSetting = new OpusSetting(false);
            
            string specialCounty = opusSetting.GetSetting(8600, 1, SettingType.Business).ToString();
            foreach (CboItemOpus item in this.frmBusiness.cboSpecialCounty.Items)
            {
                if (item.ID.ToString() == specialCounty)
                {
                    this.frmBusiness.cboSpecialCounty.SelectedItem = item;
                }
            }
        }
        /// <summary>
        /// Lists active MainActor rows of the ActorType given in the query, sorted by name, behind
        /// a first item of ID 0; SaveBusiness treats index 0 as no county and deletes the setting.
        /// </summary>
        private void loadcboSpecialCounty()
        {
            this.frmBusiness.cboSpecialCounty.Items.Clear();
            string sql = "SELECT ActorID,";
            sql += " DisplayedName";
            sql += " FROM MainActor";
            sql += " WHERE Active = 1";
            sql += " AND ActorType = -7";
            sql += " ORDER BY DisplayedName";

            // Runs the text query directly through DatabaseFactory rather than the web service.
            DataSet ds = OPUS.BusinessLogic.DA.DatabaseFactory.ExecuteDataSet(sql, null, null, null, 30, CommandType.Text);
            this.frmBusiness.cboSpecialCounty.Items.Add(new CboItemOpus(0, "Inget"));
            foreach (DataRow dr in ds.Tables[0].Rows)
            {
                this.frmBusiness.cboSpecialCounty.Items.Add(new CboItemOpus((int)dr["ActorID"], dr["DisplayedName"].ToString()));
            }
            this.frmBusiness.cboSpecialCounty.ValueMember = "ID";
            this.frmBusiness.cboSpecialCounty.DisplayMember = "DisplayedName";
        }

		/// <summary>
		/// The three items must stay in this order, since setCboDefaultTreatmentLocation selects by
		/// index from TreatmentLocation.ToSelectedIndex.
		/// </summary>
		private void LoadCboDefaultTreatmentLocation()
		{
			frmBusiness.grpDefaultTreatmentLocation.Text = Resources.frmBusiness_grpDefaultTreatmentLocation_Text;
			frmBusiness.cboDefaultTreatmentLocation.Items.Clear();
			frmBusiness.cboDefaultTreatmentLocation.Items.Add(Resources.frmBusiness_cboDefaultTreatmentLocation_Item1_Text);		//bundet til klinikk eller stol
			frmBusiness.cboDefaultTreatmentLocation.Items.Add(Resources.frmBusiness_cboDefaultTreatmentLocation_Item2_Text);		//ikke bundet
			frmBusiness.cboDefaultTreatmentLocation.Items.Add(Resources.frmBusiness_cboDefaultTreatmentLocation_Item3_Text);		//Fast ansatt på klinikk
		}
		/// <summary>
		/// Reads DefaultTreatmentLocation from the first Business row, passing null when the table
		/// is missing or empty, and lets TreatmentLocation.ToSelectedIndex map it to an index.
		/// </summary>
		private void setCboDefaultTreatmentLocation()
		{
			object valueObject = null;
			DataTable bsTable = _dsActor.Tables[tableName];
			if (bsTable != null && bsTable.Rows.Count > 0)
			{
				valueObject = bsTable.Rows[0][Business.DefaultTreatmentLocation];
			}
			this.frmBusiness.cboDefaultTreatmentLocation.SelectedIndex = TreatmentLocation.ToSelectedIndex(valueObject);
		}

        /// <summary>
        /// Item ID 0 means none and IDs 20 to 24 are the ages; SaveBusiness uses SelectedIndex
        /// above 0 and the item ID as the age to store.
        /// </summary>
        private void LoadCboExtendedChildDental()
        {
            
            this.frmBusiness.cboExtendedChildDental.Items.Clear();
            this.frmBusiness.cboExtendedChildDental.Items.Add(new CboItemOpus(0, "Ingen"));
            this.frmBusiness.cboExtendedChildDental.Items.Add(new CboItemOpus(20, "20"));
            this.frmBusiness.cboExtendedChildDental.Items.Add(new CboItemOpus(21, "21"));
            this.frmBusiness.cboExtendedChildDental.Items.Add(new CboItemOpus(22, "22"));
            this.frmBusiness.cboExtendedChildDental.Items.Add(new CboItemOpus(23, "23"));
            this.frmBusiness.cboExtendedChildDental.Items.Add(new CboItemOpus(24, "24"));

            this.frmBusiness.cboExtendedChildDental.ValueMember = "ID";
            this.frmBusiness.cboExtendedChildDental.DisplayMember = "DisplayedName";            
        }
        /// <summary>
        /// Matches the stored setting as text against each item ID, so a stored 22 selects the item
        /// 22 and no match leaves the selection as it was.
        /// </summary>
        private void setCboExtendedChildDental()
        {
            OpusSetting opusSetting = new OpusSetting(false);

            string age = opusSetting.GetSetting(8500, 1, SettingType.Business).ToString();
            foreach (CboItemOpus item in this.frmBusiness.cboExtendedChildDental.Items)
            {
                if (item.ID.ToString() == age)
                {
                    this.frmBusiness.cboExtendedChildDental.SelectedItem = item;
                }
            }
        }

        #region Checkbox setting
        /// <summary>
        /// Copies the checkbox into PatDealsWithDentInc on user clicks with a current row;
        /// chkDirect is refreshed from the column in Position_Changed.
        /// </summary>
        private void chkPatDealsWithDentInc_Click(object sender, System.EventArgs e)
        {
            if (!loadingData && bmActor.Position >= 0)
            {
                DataRowView drv = (DataRowView)bmActor.Current;
                if (this.frmBusiness.chkPatDealsWithDentInc.Checked == true)
                {
                    drv["PatDealsWithDentInc"] = true;              
                }
                else
                {
                    drv["PatDealsWithDentInc"] = false;
                }
            }
        }
        /// <summary>
        /// Copies the checkbox into PatDoNotDealWithHygInc on user clicks with a current row.
        /// </summary>
        private void chkPatDoNotDealWithHygInc_Click(object sender, System.EventArgs e)
        {
            if (!loadingData && bmActor.Position >= 0)
            {
                DataRowView drv = (DataRowView)bmActor.Current;
                if (this.frmBusiness.chkPatDoNotDealWithHygInc.Checked == true)
                {
                    drv["PatDoNotDealWithHygInc"] = true;
                }
                else
                {
                    drv["PatDoNotDealWithHygInc"] = false;
                }
            }
        }
        #endregion

        /// <summary>
        /// Fills each of the 15 economy columns that is DBNull in the current row with the default
        /// from a new BusinessHandler; a value already there, even 0, is kept. An InvoiceFee of
        /// DBNull becomes the handler's default, while 0 stays 0.
        /// </summary>
        private void setBusinessDefaultValues()
        {
            BusinessHandler handler = new BusinessHandler();
            DataRowView drv = (DataRowView)bmActor.Current;
            if (drv == null)
                return;

            if (drv[Business.DaysToDue] == DBNull.Value)
                drv[Business.DaysToDue] = handler.Data.DaysToDue;

            if (drv[Business.DaysDueToReminder1] == DBNull.Value)
                drv[Business.DaysDueToReminder1] = handler.Data.DaysDueToReminder1;

            if (drv[Business.DaysDueToReminder2] == DBNull.Value)
                drv[Business.DaysDueToReminder2] = handler.Data.DaysDueToReminder2;

            if (drv[Business.DaysToDeptRecovery] == DBNull.Value)
                drv[Business.DaysToDeptRecovery] = handler.Data.DaysToDeptRecovery;

            if (drv[Business.DaysReminder] == DBNull.Value)
                drv[Business.DaysReminder] = handler.Data.DaysReminder;

            if (drv[Business.DaysBeforeInterest] == DBNull.Value)
                drv[Business.DaysBeforeInterest] = handler.Data.DaysBeforeInterest;

            if (drv[Business.InvoiceFee] == DBNull.Value)
                drv[Business.InvoiceFee] = handler.Data.InvoiceFee;

            if (drv[Business.ReminderFee] == DBNull.Value)
                drv[Business.ReminderFee] = handler.Data.ReminderFee;

            if (drv[Business.ReminderFee2] == DBNull.Value)
                drv[Business.ReminderFee2] = handler.Data.ReminderFee2;

            if (drv[Business.DeptRecoveryFee] == DBNull.Value)
                drv[Business.DeptRecoveryFee] = handler.Data.DeptRecoveryFee;

            if (drv[Business.MinInterestFee] == DBNull.Value)
                drv[Business.MinInterestFee] = handler.Data.MinInterestFee;

            if (drv[Business.AbsenteeFee] == DBNull.Value)
                drv[Business.AbsenteeFee] = handler.Data.AbsenteeFee;

            if (drv[Business.InterestRate] == DBNull.Value)
                drv[Business.InterestRate] = handler.Data.InterestRate;

            if (drv[Business.MinLoss] == DBNull.Value)
                drv[Business.MinLoss] = handler.Data.MinLoss;

            if (drv[Business.StandardAdminFee] == DBNull.Value)
                drv[Business.StandardAdminFee] = handler.Data.StandardAdminFee;
        }
        /// <summary>
        /// A key press in the clinic number box while it is read-only asks for today's code, which
        /// can unlock it.
        /// </summary>
        public void frmBusiness_txtClinicNo_KeyPressed(object sender, EventArgs e)
        {
            if (this.frmBusiness.txtClinicNo.ReadOnly == true)
            {
                ShowTodaysCode();
            }
        }

        /// <summary>
        /// Shows the enterprise's economy values in the _E fields by finding the enterprise row for
        /// the business's Enterprise_ID with Rows.Find on the table's primary key. When no row is
        /// found the fields keep their text. The loading flag is saved in a local of the same name
        /// and restored afterwards, and errors go to HandleError.
        /// </summary>
        private void fillEnterpriseEcoFields()
        {
            bool loadingData = this.loadingData;
            this.loadingData = true;

            try
            {
                if (bmActor.Current != null)
                {
                    DataRow drEco = dsActor.Tables[tableCompanyEcoSettings].Rows.Find(((DataRowView)bmActor.Current)["Enterprise_ID"]);
                    if (drEco != null)
                    {
                        this.frmBusiness.txtDaysToDue_E.Text = Functions.NotDBNullString(drEco[Business.DaysToDue]);
                        this.frmBusiness.txtDaysDueToReminder1_E.Text = Functions.NotDBNullString(drEco[Business.DaysDueToReminder1]);
                        this.frmBusiness.txtDaysDueToReminder2_E.Text = Functions.NotDBNullString(drEco[Business.DaysDueToReminder2]);
                        this.frmBusiness.txtDaysToDeptRecovery_E.Text = Functions.NotDBNullString(drEco[Business.DaysToDeptRecovery]);
                        this.frmBusiness.txtDaysReminder_E.Text = Functions.NotDBNullString(drEco[Business.DaysReminder]);
                        this.frmBusiness.txtDaysBeforeInterest_E.Text = Functions.NotDBNullString(drEco[Business.DaysBeforeInterest]);
                        this.frmBusiness.txtInvoiceFee_E.Text = Functions.NotDBNullString(drEco[Business.InvoiceFee]);
                        this.frmBusiness.txtReminderFee_E.Text = Functions.NotDBNullString(drEco[Business.ReminderFee]);
                        this.frmBusiness.txtReminderFee2_E.Text = Functions.NotDBNullString(drEco[Business.ReminderFee2]);
                        this.frmBusiness.txtDeptRecoveryFee_E.Text = Functions.NotDBNullString(drEco[Business.DeptRecoveryFee]);
                        this.frmBusiness.txtMinInterestFee_E.Text = Functions.NotDBNullString(drEco[Business.MinInterestFee]);
                        this.frmBusiness.txtAbsenteeFee_E.Text = Functions.NotDBNullString(drEco[Business.AbsenteeFee]);
                        this.frmBusiness.txtInterestRate_E.Text = Functions.NotDBNullString(drEco[Business.InterestRate]);
                        this.frmBusiness.txtMinLoss_E.Text = Functions.NotDBNullString(drEco[Business.MinLoss]);
                        this.frmBusiness.chkInvoiceAdminfee_E.Checked = Functions.NotDBNullBool(drEco[Business.AdmFee]);
                        this.frmBusiness.chkPatDealsWithDentInc_E.Checked = Functions.NotDBNullBool(drEco[Business.patDealsWithDentInc]);
                        // chkDirect_E shows the opposite of the enterprise's dentist-income value,
                        // as chkDirect does for the business.
                        this.frmBusiness.chkDirect_E.Checked = !Functions.NotDBNullBool(drEco[Business.patDealsWithDentInc]);

                        // Autogenerated services
                        if (string.IsNullOrWhiteSpace(this.frmBusiness.txtAutogenAmount.Text))
                        {
                            this.frmBusiness.txtAutogenAmount.Text = (0.0M).ToString("0.00");
                        }
                        if (string.IsNullOrWhiteSpace(this.frmBusiness.txtAutogenProductNo.Text))
                        {
                            this.frmBusiness.txtAutogenProductNo.Text = "0";
                        }
                    }
                }
            }
            catch (Exception exc)
            {
                HandleError(exc);
            }

            // Restored after the catch as well, so an error does not leave loading switched on.
            this.loadingData = loadingData;
        }

        /// <summary>
        /// Sets the account radio buttons from AccountType: DBNull counts as 1 and selects
        /// optPlus2, 2 selects optBank2, and other values change nothing. Errors, such as having no
        /// current row, are ignored.
        /// </summary>
        private void bmActor_CurrentChanged(object sender, EventArgs e)
        {
            string accountType = "1";
            try
            {
                if (((DataRowView)bmActor.Current)["AccountType"] != DBNull.Value)
                {
                    accountType = ((DataRowView)bmActor.Current)["AccountType"].ToString();
                }
                switch (accountType)
                {
                    case "1":
                        this.frmBusiness.optPlus2.Checked = true;
                        break;
                    case "2":
                        this.frmBusiness.optBank2.Checked = true;
                        break;
                }
            }
            catch
            {
            }
        }
        /// <summary>
        /// Stores AccountType 2 as a short for a user click; the value matches the text compared in
        /// bmActor_CurrentChanged.
        /// </summary>
        public void optBank2_Click(object sender, EventArgs e)
        {
            if (!loadingData)
            {
                try
                {
                    ((DataRowView)bmActor.Current).Row["AccountType"] = (short)2;
                }
                catch (Exception exc)
                {
                    HandleError(exc);
                }
            }
        }
        /// <summary>
        /// Stores AccountType 1 as a short for a user click.
        /// </summary>
        public void optPlus2_Click(object sender, EventArgs e)
        {
            if (!loadingData)
            {
                try
                {
                    ((DataRowView)bmActor.Current).Row["AccountType"] = (short)1;
                }
                catch (Exception exc)
                {
                    HandleError(exc);
                }
            }
        }
        /// <summary>
        /// Takes the export status from the button text starting at its eighth character: a tail of
        /// 2 stores status 2, any tail other than 0 to 3 stores nothing, and text shorter than 7
        /// characters throws, which goes to HandleError.
        /// </summary>
        public void optExportInvoiceStatus0_Click(object sender, EventArgs e)
        {
            if (!loadingData)
            {
                try
                {
                    switch ((sender as OpusRadioButton).Text.Substring(7))
                    {
                        case "0":
                            ((DataRowView)bmActor.Current).Row["ExportInvoiceStatus"] = (OPUS.BusinessLogic.Enums.InvoiceStatusEnum)0;
                            break;
                        case "1":
                            ((DataRowView)bmActor.Current).Row["ExportInvoiceStatus"] = (OPUS.BusinessLogic.Enums.InvoiceStatusEnum)1;
                            break;
                        case "2":
                            ((DataRowView)bmActor.Current).Row["ExportInvoiceStatus"] = (OPUS.BusinessLogic.Enums.InvoiceStatusEnum)2;
                            break;
                        case "3":
                            ((DataRowView)bmActor.Current).Row["ExportInvoiceStatus"] = (OPUS.BusinessLogic.Enums.InvoiceStatusEnum)3;
                            break;
                        default:
                            break;
                    }
                }
                catch (Exception exc)
                {
                    HandleError(exc);
                }
            }
        }
        /// <summary>
        /// Stores the new export type, refills the status list for that format and reselects the
        /// stored status, since the old status may not exist in the new list.
        /// </summary>
        public void cboExpotFileType_IndexChanged(object sender, EventArgs e)
        {
            if (!loadingData)
            {
                try
                {
                    DataRowView drv = (DataRowView)bmActor.Current;
                    OpusComboBox cbo = (sender as OpusComboBox);
                    drv.Row["ExportFileType"] = cbo.SelectedValue;
                    PopulateInvoiceExportStatus();
                    SetInvoiceExportStatusType();
                }
                catch (Exception exc)
                {
                    HandleError(exc);
                }
            }
        }
        public void cboInvoiceExportStatus_IndexChanged(object sender, EventArgs e)
        {
            if (!loadingData)
            {
                try
                {
                    OpusComboBox cbo = (sender as OpusComboBox);
                    ((DataRowView)bmActor.Current).Row["ExportInvoiceStatus"] = ((int)cbo.SelectedValue == -2) ? DBNull.Value : cbo.SelectedValue;
                    // Status -2 is stored as DBNull above; the export date picker is then shown or
                    // hidden for the new status.
                    ShowDtpExportInvoiceDate();
                }
                catch (Exception exc)
                {
                    HandleError(exc);
                }
            }
        }
        /// <summary>
        /// Only marks dirty; SaveBusiness reads the combo directly.
        /// </summary>
        public void cboExtendedChildDental_IndexChanged(object sender, System.EventArgs e)
        {
            if (!this._loadingData)
                this._dirty = true;
        }
        /// <summary>
        /// Only marks dirty; SaveBusiness reads the combo directly for SFMDocMang.
        /// </summary>
        public void cboSpecialCounty_IndexChanged(object sender, System.EventArgs e)
        {
            if (!this._loadingData)
                this._dirty = true;
        }
        /// <summary>
        /// Supplier ID 1 hides the second supplier's panel and any other ID shows it; every user
        /// change marks the form dirty.
        /// </summary>
        public void cboSmsSupplier_IndexChanged(object sender, System.EventArgs e)
        {
            if (_loadingData)
                return;

            _dirty = true;
            if (frmBusiness.cboSmsSupplier.SelectedItem != null)
            {
                if (((CboItemOpus)frmBusiness.cboSmsSupplier.SelectedItem).ID == 1)
                {
                    frmBusiness.pnlSmsLinkMobility.Visible = false;
                }
                else
                {
                    frmBusiness.pnlSmsLinkMobility.Visible = true;
                }
            }
        }

        /// <summary>
        /// Marks dirty after loading; the text reaches the row only through ValidateData.
        /// </summary>
        private void txtChildAllowance_TextChanged(object sender, EventArgs e)
        {
            if (!_loadingData)
                this._dirty = true;
        }

        /// <summary>
        /// Marks dirty after loading; no column is written here.
        /// </summary>
        private void txtKelaId_TextChanged(object sender, EventArgs e)
        {
            if (!_loadingData)
                this._dirty = true;            
        }
        /// <summary>
        /// Credit stores CardType 1 and debit 2; SetOptionCardType reads 0 or 2 back as debit.
        /// </summary>
        private void OptCardType_Changed(object sender, EventArgs e)
        {
            if (!_loadingData)
            {
                this._dirty = true;
                DataRowView drv = (DataRowView)bmActor.Current;
                if (frmBusiness.optCreditCard.Checked)
                {
                    //when changing from debit to credit, change the value field            
                    drv.Row["CardType"] = (short)1;
                }
                else if (frmBusiness.optDebitCard.Checked)
                {
                    //when changing from credit to debit, change the value field
                    drv.Row["CardType"] = (short)2;
                }
            }            
        }

        /// <summary>
        /// When the user checks SFM, organization number, address, postal code, city, work phone,
        /// email and txtEmailPRIVILIX must all be filled, and the subunit branch applies the same
        /// fields. If any is empty a warning is shown and SFM is set false in the row.
        /// </summary>
        private void chkSFM_Click(object sender, EventArgs e)
        {
            if (!_loadingData)
            {
                if (frmBusiness.chkSFM.Checked)
                {               
                    DataRowView drv = (DataRowView)bmActor.Current;
                    // The work phone is read from the first Business row of opusPhone1's data
                    // source, not from this class's binding.
                    string workNumber = Convert.ToString(frmBusiness.opusPhone1.DataSource.Tables["Business"].Rows[0]["Work"]);

                    if (string.IsNullOrEmpty(frmBusiness.txtSubunitNumber.Text))
                    {
                        if (string.IsNullOrEmpty(frmBusiness.txtOrgNo.Text) || string.IsNullOrEmpty(frmBusiness.txtAddress1.Text) || string.IsNullOrEmpty(frmBusiness.txtPostalCode.Text) || string.IsNullOrEmpty(frmBusiness.txtCity.Text) || string.IsNullOrEmpty(workNumber) || string.IsNullOrEmpty(frmBusiness.txtEmail.Text) || string.IsNullOrEmpty(frmBusiness.txtEmailPRIVILIX.Text))
                        {
                            UserMessage.ShowWarning(Resources.frmBusinessBase_SfmMissingInfoOrganization);
                            drv.Row["SFM"] = false;
                            return;
                        }
                    }
                    else
                    {
                        if (string.IsNullOrEmpty(frmBusiness.txtOrgNo.Text) || string.IsNullOrEmpty(frmBusiness.txtAddress1.Text) || string.IsNullOrEmpty(frmBusiness.txtPostalCode.Text) || string.IsNullOrEmpty(frmBusiness.txtCity.Text) || string.IsNullOrEmpty(workNumber) || string.IsNullOrEmpty(frmBusiness.txtEmail.Text) || string.IsNullOrEmpty(frmBusiness.txtSubunitNumber.Text) || string.IsNullOrEmpty(frmBusiness.txtEmailPRIVILIX.Text))
                        {
                            UserMessage.ShowWarning(Resources.frmBusinessBase_SfmMissingInfoSubOrganization);
                            drv.Row["SFM"] = false;
                            return;
                        }
                    }                
                }                
            }
        }

        /// <summary>
        /// Like bmActor_CurrentChanged, but DBNull leaves the radios unchanged, as does having no
        /// current row; errors are ignored.
        /// </summary>
        private void setOptAccountTypeValues()
        {
            string accountType = "-1";
            try
            {
                if (bmActor.Position < 0)
                    return;
                if (((DataRowView)bmActor.Current)["AccountType"] != DBNull.Value)
                {
                    accountType = ((DataRowView)bmActor.Current)["AccountType"].ToString();
                }
                switch (accountType)
                {
                    case "1":
                        this.frmBusiness.optPlus2.Checked = true;
                        break;
                    case "2":
                        this.frmBusiness.optBank2.Checked = true;
                        break;
                }
            }
            catch
            {
            }
        }
        
        /// <summary>
        /// DBNull selects the Blank status, otherwise the parsed column value; the same rule as
        /// SetInvoiceExportStatusType.
        /// </summary>
        private void SetOptExportInvoiceStatus()
        {
            if (((DataRowView)bmActor.Current)["ExportInvoiceStatus"] == DBNull.Value)
            {
                this.frmBusiness.cboInvoiceExportStatus.SelectedValue = (int)OPUS.BusinessLogic.Enums.InvoiceStatusEnum.Blank;
                return;
            }
            this.frmBusiness.cboInvoiceExportStatus.SelectedValue = int.Parse(((DataRowView)bmActor.Current)["ExportInvoiceStatus"].ToString());
        }
        /// <summary>
        /// CardType 0 or 2 selects debit; any other value, such as 1, selects credit.
        /// </summary>
        private void SetOptionCardType()
        {
            DataRowView dr = (DataRowView)bmActor.Current;
            short cardType = OpusConvertDBNull.NullToShort(dr.Row["CardType"]);
            if ((cardType == 0) || (cardType == 2))
            {
                frmBusiness.optDebitCard.Checked = true;
            }
            else
            {
                frmBusiness.optCreditCard.Checked = true;
            }
        }        
        /// <summary>
        /// Five fixed types with IDs 0 to 4, where 0 is none; setCboCATType selects one by the
        /// stored CATType. The loading flag makes cboCATType_SelectedIndexChanged return while the
        /// DataSource is assigned.
        /// </summary>
        private void fillCboCATType()
        {
            bool loading = this.loadingData;
            this.loadingData = true;
            List<CboItemOpus> listCATTypes = new List<CboItemOpus>();
            listCATTypes.Add(new CboItemOpus(0, "Ingen"));
            listCATTypes.Add(new CboItemOpus(1, "SpectraCard"));
            listCATTypes.Add(new CboItemOpus(2, "PosPay"));
            listCATTypes.Add(new CboItemOpus(3, "BBS"));
            listCATTypes.Add(new CboItemOpus(4, "Strålfors"));
            this.frmBusiness.cboCATType.DataSource = listCATTypes;
            this.frmBusiness.cboCATType.ValueMember = "ID";
            this.frmBusiness.cboCATType.DisplayMember = "DisplayedName";
            this.loadingData = loading;
        }
        /// <summary>
        /// Builds the list with a first item of ID -1 for none, then every available logical
        /// terminal; cboAvailablePT_SelectedIndexChanged treats index 0 as removing the link. The
        /// loading flag makes that handler return while the DataSource is set.
        /// </summary>
        private void FillCboAvailablePT()
        {
            bool loading = this.loadingData;
            this.loadingData = true;
            List<CboItemOpus> list = new List<CboItemOpus>();
            list.Add(new CboItemOpus(-1, "Ingen"));
            int businessId = _opusGlobal.ActiveBusiness.ActorID;
            int computerId = _opusGlobal.ActiveComputer.ComputerID;

            _dsAvailablePT = _opusGlobal.MainWebService.GetAvailablePayTerminalLogical(businessId, computerId);
            if (_dsAvailablePT.Tables[PayTerminalLogical._name].Rows.Count > 0)
            {
                foreach (DataRow row in _dsAvailablePT.Tables[PayTerminalLogical._name].Select())
	            {
                    list.Add(new CboItemOpus((int)row["PTLogicalID"], row["Name"].ToString()));
	            }
            }
            this.frmBusiness.cboAvailablePT.DataSource = list;
            this.frmBusiness.cboAvailablePT.ValueMember = "ID";
            this.frmBusiness.cboAvailablePT.DisplayMember = "DisplayedName";
            this.loadingData = loading;
        }
        /// <summary>
        /// Fetches the link for the active business and computer. When one exists it shows the
        /// physical terminal ID and merchant ID and selects the terminal; otherwise it shows the
        /// no-terminal text. The loading flag makes the selection return early in the index
        /// handler.
        /// </summary>
        private void LoadPayTerminalLink()
        {
            bool loading = this.loadingData;
            this.loadingData = true;

            DataRow drLogical = null;

            int businessId = _opusGlobal.ActiveBusiness.ActorID;
            int computerId = _opusGlobal.ActiveComputer.ComputerID;
            
            _dsPTLink = _opusGlobal.MainWebService.GetPayTerminalLink(businessId, computerId);
            if (_dsPTLink.Tables[PayTerminalLink._name].Rows.Count > 0)      
            {                
                int id = (int)_dsPTLink.Tables[PayTerminalLink._name].Rows[0][PayTerminalLink.PTLogicalID];
                // Needs _dsAvailablePT loaded by FillCboAvailablePT.
                drLogical = _dsAvailablePT.Tables[PayTerminalLogical._name].Rows.Find(id);

                this.frmBusiness.txtCatShopID.Text = GetTerminalID(id);
                this.frmBusiness.txtCATTermID.Text = drLogical["MerchantID"].ToString();
                this.frmBusiness.cboAvailablePT.SelectedValue = id;
            }
            else
            {
                this.frmBusiness.txtCatShopID.Text = "Ingen";
                this.frmBusiness.txtCATTermID.Text = "";
            }

            this.loadingData = loading;
        }
        /// <summary>
        /// Fetches all terminals and follows the logical terminal to its physical one to return
        /// that TerminalID. A missing logical row leaves physID 0, and a missing physical row
        /// returns an empty string; for example, logical 5 pointing to physical 2 returns the
        /// TerminalID of physical row 2.
        /// </summary>
        private string GetTerminalID(int logID)
        {
            string id = "";
            int physID = 0;
            DataRow drLogical = null;
            DataRow drPhysical = null;
            DataSet ds = _opusGlobal.MainWebService.GetPayTerminals();

            drLogical = ds.Tables[PayTerminalLogical._name].Rows.Find(logID);
            if (drLogical != null)
            {
                physID = (int)drLogical[PayTerminalLogical.PTPhysicalID];
            }
            
            drPhysical = ds.Tables[PayTerminalPhysical._name].Rows.Find(physID);
            if (drPhysical != null)
            {
                id = drPhysical[PayTerminalPhysical.TerminalID].ToString();
            }

            return id;
        }

        #region Certificate
        /// <summary>
        /// Opens the text of the order-certificate label from its http scheme prefix to the end.
        /// The label must contain that prefix, since IndexOf returning -1 makes Substring throw.
        /// </summary>
        public void linkCertificateURL_Click(object sender, EventArgs e)
        {
            int i = this.frmBusiness.lblOrderCertificate.Text.IndexOf("http://");
            System.Diagnostics.Process.Start(this.frmBusiness.lblOrderCertificate.Text.Substring(i, this.frmBusiness.lblOrderCertificate.Text.Length - i));
        }
        /// <summary>
        /// Hands the click to the global certificate viewer.
        /// </summary>
        public void cmdCertificateInfo_Click(object sender, System.EventArgs e)
        {
            _opusGlobal.OpenCertificate(sender, e);
        }
        /// <summary>
        /// When no certificate exists the password box is cleared with the loading flag raised, so
        /// txtCertificatePasswordKey_TextChanged does not treat the clearing as an edit, and the
        /// password, info and delete controls are disabled.
        /// </summary>
        private void SetCertificateButtons(bool exist)
        {
            if (exist)
            {
                this.frmBusiness.lblCertificateExist.Text = Resources.frmBusinessBase_lblCertificateExist_Text;
                this.frmBusiness.txtCertificatePasswordKey.Enabled = true;
                this.frmBusiness.cmdCertificateInfo.Enabled = true;
                this.frmBusiness.cmdDeleteCertificate.Enabled = true;
            }
            else
            {
                this.frmBusiness.lblCertificateExist.Text = Resources.frmBusinessBase_lblCertificateExistNone_Text;
                this._loadingData = true;
                this.frmBusiness.txtCertificatePasswordKey.Text = "";
                this._loadingData = false;
                this.frmBusiness.txtCertificatePasswordKey.Enabled = false;
                this.frmBusiness.cmdCertificateInfo.Enabled = false;
                this.frmBusiness.cmdDeleteCertificate.Enabled = false;
            }
        }
        /// <summary>
        /// Looks at the first child Certificate row of the current business. Only a row with
        /// certificate data of type ClientAuthentication enables the controls and shows its
        /// password, decrypted from the stored bytes; any other case disables them. If the set has
        /// no Certificate table, nothing is changed.
        /// </summary>
        private void SetCertificate()
        {
            string password = "";
            DataRowView drv = (DataRowView)bmActor.Current;
            if (_dsActor.Tables.Contains("Certificate"))
            {
                DataView dv = drv.CreateChildView("Certificate");
                if (dv.Count > 0)
                {
                    DataRowView drvCertif = dv[0];
                    if (drvCertif["Certificate"] != DBNull.Value)
                    {
                        // The column holds a short, compared with the enum's int value.
                        if ((short)drvCertif["CertificateType"] == (int)CertificateType.ClientAuthentication)
                        {
                            if (drvCertif["PasswordKey"] != DBNull.Value)
                            {
                                // Reverses the storage path in
                                // txtCertificatePasswordKey_TextChanged: the bytes become text
                                // with Encoding.Default and are then decrypted with the Blowfish
                                // helper.
                                byte[] buffer = (byte[])drvCertif["PasswordKey"];
                                string ttt = System.Text.Encoding.Default.GetString(buffer);
                                password = OPUS.Crypto.Blowfish.Decrypt("CRYPTO_KEY_PLACEHOLDER", ttt);
                                this.frmBusiness.txtCertificatePasswordKey.Text = password;
                            }
                            else
                            {
                                this.frmBusiness.txtCertificatePasswordKey.Text = "";
                            }
                            SetCertificateButtons(true);
                        }
                        else
                        {
                            SetCertificateButtons(false);
                        }
                    }
                    else
                    {
                        SetCertificateButtons(false);
                    }
                }
                else
                {
                    SetCertificateButtons(false);
                }
            }
        }
        /// <summary>
        /// Lets the user pick a .p12 or .pfx file and reads it into memory. An existing certificate
        /// row gets the new bytes and its stored password is shown again; otherwise a new
        /// ClientAuthentication row is added for the business with a new GUID. Errors are shown to
        /// the user, and the stream is closed afterwards.
        /// </summary>
        public void cmdAddCertificate_Click(object sender, System.EventArgs e)
        {
            System.Windows.Forms.OpenFileDialog openFileDialog1 = new System.Windows.Forms.OpenFileDialog();
            openFileDialog1.InitialDirectory = "c:\\";
            openFileDialog1.Filter = "certificate files (*.p12;*.pfx)|*.p12;*.pfx";
            openFileDialog1.FilterIndex = 2;
            openFileDialog1.RestoreDirectory = true;

            if (openFileDialog1.ShowDialog() == System.Windows.Forms.DialogResult.OK)
            {
                System.IO.Stream myStream;
                if ((myStream = openFileDialog1.OpenFile()) != null)
                {
                    try
                    {
                        System.IO.FileInfo fi = new System.IO.FileInfo(openFileDialog1.FileName);
                        int Bufferlength = (int)fi.Length;
                        byte[] Buffer = new byte[Bufferlength];
                        // The buffer is sized from the file length so the whole file is read in
                        // one call.
                        int count = myStream.Read(Buffer, 0, Bufferlength);

                        if (bmActor.Position >= 0)
                        {
                            if (_dsActor.Tables.Contains("Certificate"))
                            {
                                DataRowView drv = (DataRowView)bmActor.Current;
                                DataView dv = drv.CreateChildView("Certificate");
                                if (dv.Count > 0)
                                {
                                    DataRowView drvCertificate = dv[0];
                                    drvCertificate["Certificate"] = Buffer;
                                    if (drvCertificate["PasswordKey"] != DBNull.Value)
                                    {
                                        byte[] buffer = (byte[])drvCertificate["PasswordKey"];
                                        string ttt = System.Text.Encoding.Default.GetString(buffer);
                                        string password = OPUS.Crypto.Blowfish.Decrypt("CRYPTO_KEY_PLACEHOLDER", ttt);
                                        // Raised so that showing the stored password is not saved
                                        // back as an edit.
                                        this._loadingData = true;
                                        this.frmBusiness.txtCertificatePasswordKey.Text = password;
                                        this._loadingData = false;
                                    }
                                }
                                else
                                {
                                    // Links the new row to the business through BusinessActor_ID,
                                    // so CreateChildView finds it next time.
                                    DataRow newCertificatRow = dsActor.Tables["Certificate"].NewRow();
                                    newCertificatRow["CertificateGUID"] = System.Guid.NewGuid();
                                    newCertificatRow["BusinessActor_ID"] = ((DataRowView)bmActor.Current)["ActorID"];
                                    newCertificatRow["CertificateType"] = CertificateType.ClientAuthentication;
                                    newCertificatRow["Certificate"] = Buffer;
                                    _dsActor.Tables["Certificate"].Rows.Add(newCertificatRow);
                                }
                                SetCertificateButtons(true);
                            }
                        }
                        // Marks dirty even when no row was changed.
                        _dirty = true;
                    }
                    catch (Exception ex)
                    {
                        UserMessage.ShowError(ex.Message);
                    }
                    myStream.Close();
                }
            }
        }
        /// <summary>
        /// Marks the first certificate row deleted; it remains in the data set as a deleted row
        /// until the actor data set's changes are saved.
        /// </summary>
        public void cmdDeleteCertificate_Click(object sender, System.EventArgs e)
        {
            if (bmActor.Position >= 0)
            {
                if (_dsActor.Tables.Contains("Certificate"))
                {
                    DataRowView drv = (DataRowView)bmActor.Current;
                    DataView dv = drv.CreateChildView("Certificate");
                    if (dv.Count > 0)
                    {
                        dv[0].Delete();
                        SetCertificateButtons(false);
                    }
                }
                _dirty = true;
            }
        }
        /// <summary>
        /// On user edits, a non-empty password is encrypted, turned into bytes with
        /// Encoding.Default and stored in the first certificate row; an empty box stores DBNull.
        /// The form is marked dirty even when there is no certificate row.
        /// </summary>
        public void txtCertificatePasswordKey_TextChanged(object sender, System.EventArgs e)
        {
            if (!this._loadingData)
            {
                if (bmActor.Position >= 0)
                {
                    if (_dsActor.Tables.Contains("Certificate"))
                    {
                        DataRowView drv = (DataRowView)bmActor.Current;
                        DataView dv = drv.CreateChildView("Certificate");
                        if (dv.Count > 0)
                        {
                            DataRowView drvCertificate = dv[0];

                            if (this.frmBusiness.txtCertificatePasswordKey.TextLength != 0)
                            {
                                string password = this.frmBusiness.txtCertificatePasswordKey.Text;
                                password = Convert.ToString(OPUS.Crypto.Blowfish.Encrypt("CRYPTO_KEY_PLACEHOLDER", password));
                                byte[] buffer = System.Text.Encoding.Default.GetBytes(password);
                                drvCertificate["PasswordKey"] = buffer;
                            }
                            else
                            {
                                drvCertificate["PasswordKey"] = DBNull.Value;
                            }
                        }
                    }
                }
                _dirty = true;
            }
        }

        #endregion Certificate

        #region TandenTestRoundTrip
        /// <summary>
        /// Fetches and reads round-trip responses with the method set chosen by FKServiceVersion;
        /// each version uses the methods numbered one higher, V1 using _V2 up to V7 using _V8. An
        /// unmatched version returns ds unchanged.
        /// </summary>
        private DataSet TestRoundTripGetData2(OpusGlobal opusGlobal, DataSet ds)
        {
            if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V1)
            {
                opusGlobal.DentalWebService.TandenGetMessage_V2(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo);
                ds = opusGlobal.DentalWebService.TandenGetTestRoundTripResponse_V2(opusGlobal.ActiveBusiness.ActorID);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V2)
            {
                opusGlobal.DentalWebService.TandenGetMessage_V3(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo);
                ds = opusGlobal.DentalWebService.TandenGetTestRoundTripResponse_V3(opusGlobal.ActiveBusiness.ActorID);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V3)
            {
                opusGlobal.DentalWebService.TandenGetMessage_V4(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo);
                ds = opusGlobal.DentalWebService.TandenGetTestRoundTripResponse_V4(opusGlobal.ActiveBusiness.ActorID);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V4)
            {
                opusGlobal.DentalWebService.TandenGetMessage_V5(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo);
                ds = opusGlobal.DentalWebService.TandenGetTestRoundTripResponse_V5(opusGlobal.ActiveBusiness.ActorID);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V5)
            {
                opusGlobal.DentalWebService.TandenGetMessage_V6(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo);
                ds = opusGlobal.DentalWebService.TandenGetTestRoundTripResponse_V6(opusGlobal.ActiveBusiness.ActorID);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V6)
            {
                opusGlobal.DentalWebService.TandenGetMessage_V7(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo);
                ds = opusGlobal.DentalWebService.TandenGetTestRoundTripResponse_V7(opusGlobal.ActiveBusiness.ActorID);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V7)
            {
                opusGlobal.DentalWebService.TandenGetMessage_V8(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo);
                ds = opusGlobal.DentalWebService.TandenGetTestRoundTripResponse_V8(opusGlobal.ActiveBusiness.ActorID);
            }
            return ds;
        }
        #endregion TandenTestRoundTrip

        #region TandenTestConnectivity
        #endregion

        #region Export
        /// <summary>
        /// The export group is visible only with Allow on BusinessBase for the active business.
        /// </summary>
        private void setBusinessExportPermission()
        {
            this.frmBusiness.grpExport.Visible = OpusGlobal.Instance().ActiveBusinessHandler.Permission.HasAccess(OPUS.Main.Entity.BusinessBase, Permission.Allow);
        }
        #endregion Export


        #region SMS methods
        #region SMS GUI events
        
        /// <summary>
        /// Opens a fixed address through the shell.
        /// </summary>
        public void linkSMSInfo_Click(object sender, EventArgs e)
        {
            System.Diagnostics.Process.Start("http://sms-info.example/no");
        }
        /// <summary>
        /// Shows or hides the SMS supplier, sender ID and tool controls. Hiding also hides the
        /// second supplier's panel; showing makes it visible only for supplier ID 2 and otherwise
        /// leaves it as it was. A supplier must be selected when show is true, because the selected
        /// item is cast.
        /// </summary>
        public void ShowSMSID(bool show)
        {
            this.frmBusiness.lblSmsSupplier.Visible = show;
            this.frmBusiness.cboSmsSupplier.Visible = show;
            this.frmBusiness.lblSenderID.Visible = show;
            this.frmBusiness.txtSenderID.Visible = show;
            this.frmBusiness.cmdSMSTool.Visible = show;
            if (!show)
            {
                this.frmBusiness.pnlSmsLinkMobility.Visible = false;
            }
            else
            {
                if (((CboItemOpus)frmBusiness.cboSmsSupplier.SelectedItem).ID == 2)
                {
                    frmBusiness.pnlSmsLinkMobility.Visible = true;
                }
            }
        }
        /// <summary>
        /// Ignored while loading; otherwise the SMS fields follow the checkbox.
        /// </summary>
        public void chkSMS_Click(object sender, EventArgs e)
        {
            if (_loadingData) return;

            ShowSMSID(this.frmBusiness.chkSMS.Checked);
        }
        #endregion SMS GUI events

        #region SMS Admin stuff (=can be moved to other class)

        /// <summary>
        /// Loads the SMS settings for the current business into _dsSMS. A row whose UseSMS is
        /// DBNull counts as no settings: SMS is unchecked and the first supplier selected, so
        /// ShowSMSID always finds a selection.
        /// </summary>
        private void SetSMS()
        {
            SMS sms = new SMS();
            DataRowView drv = (DataRowView)bmActor.Current;
            Int32 businessID = (Int32)drv["ActorID"];
            bool hasSmsSettings = false;

            _dsSMS = sms.GetSMSSettings(businessID);
            if (_dsSMS.Tables["SMSSettings"].Rows.Count != 0)
            {
                DataRow drSms = _dsSMS.Tables["SMSSettings"].Rows[0];
                if (drSms["UseSMS"] != DBNull.Value)
                {
                    SetSmsSettingsFromDataRow(drSms);
                    hasSmsSettings = true;
                }
            }

            if (!hasSmsSettings)
            {
                this.frmBusiness.chkSMS.Checked = false;
                this.frmBusiness.cboSmsSupplier.SelectedItem = this.frmBusiness.cboSmsSupplier.Items[0]; //21st
            }

            ShowSMSID(this.frmBusiness.chkSMS.Checked);
        }
        private void SetSmsSettingsFromDataRow(DataRow drSms)
        {
            // UseSMS is read as a short and compared with SMS_State.UseSMS.
            OPUS.Main.SMS_State useSMS = (OPUS.Main.SMS_State)OpusConvertDBNull.NullToShort(drSms["UseSMS"]);
            this.frmBusiness.chkSMS.Checked = (useSMS == OPUS.Main.SMS_State.UseSMS);

            int supplierID = OpusConvertDBNull.NullToShort(drSms["SMS_SupplierId"]);
            // Out-of-range supplier IDs fall back to 1: 0 or 3 select the first item, 2 the
            // second.
            if (supplierID<1 || supplierID>2)
                supplierID = 1;
            this.frmBusiness.cboSmsSupplier.SelectedItem = this.frmBusiness.cboSmsSupplier.Items[supplierID - 1];

            string senderID = "";
            byte[] pass = OpusConvertDBNull.NullToByteArray(drSms["SenderID"]);
            // An empty byte array means no sender ID; otherwise the bytes are decoded with
            // Encoding.Default and decrypted.
            if (pass.Length!=0)
            {
                string text = System.Text.Encoding.Default.GetString(pass);
                senderID = OPUS.Crypto.Blowfish.Decrypt("CRYPTO_KEY_PLACEHOLDER", text);
            }
            this.frmBusiness.txtSenderID.Text = senderID;

            string userName = OpusConvertDBNull.NullToString(drSms["LinkMobilityUserName"]);
            this.frmBusiness.txtLinkMobilityUserName.Text = userName;

            string serviceId = "";
            // DBNull shows as empty text rather than 0.
            if (drSms["LinkMobilityServiceId"] != DBNull.Value)
            {
                serviceId = OpusConvertDBNull.NullToInt(drSms["LinkMobilityServiceId"]).ToString();
            }
            this.frmBusiness.txtLinkMobilityServiceId.Text = serviceId ;

            string linkPassword = "";
            // Decoded the same way as the sender ID.
            byte[] lp = OpusConvertDBNull.NullToByteArray(drSms["LinkMobilityPassword"]);
            if (lp.Length!=0)
            {
                string lltext = System.Text.Encoding.Default.GetString(lp);
                linkPassword = OPUS.Crypto.Blowfish.Decrypt("CRYPTO_KEY_PLACEHOLDER", lltext);
            }
            this.frmBusiness.txtLinkMobilityPassword.Text = linkPassword;
        }

        /// <summary>
        /// Writes the signature device choice only when it differs from the linked device. ID 0
        /// deletes an existing link; a device with no link adds one for this business and computer;
        /// otherwise the link is changed. GetChanges with a single row state sends only that kind
        /// of change, and the combo is refilled afterwards so _originalSignatureDeviceID matches
        /// the stored link.
        /// </summary>
        private void SaveSignatureDevice()
        {
            CboItemOpus item = (CboItemOpus)this.frmBusiness.cboSignatureDevice.SelectedItem;
            int signatureDeviceID = item.ID;
            if (signatureDeviceID == _originalSignatureDeviceID)
                return;
            BusinessModifier businessModifier = new OPUS.DataAccess.Main.BusinessModifier();
            businessModifier.LoginInfo = _opusGlobal.LoginInfo;
            if (signatureDeviceID == 0)
            {   // should not be connected to signature device
                if (_dsSignatureDevice.Tables["lnkSignatureDeviceBusiness"].Rows.Count > 0)
                {   // delete connection
                    _dsSignatureDevice.Tables["lnkSignatureDeviceBusiness"].Rows[0].Delete();
                    DataSet dsDelete = _dsSignatureDevice.GetChanges(DataRowState.Deleted);
                    businessModifier.UpdateSignatureDeviceBusiness(dsDelete);
                }
            }
            else
            {
                if (_dsSignatureDevice.Tables["lnkSignatureDeviceBusiness"].Rows.Count == 0)
                {   // no connection, add connection
                    DataRow drwAdd = _dsSignatureDevice.Tables["lnkSignatureDeviceBusiness"].NewRow();
                    drwAdd["SignatureDevice_ID"] = signatureDeviceID;
                    drwAdd["Business_ID"] = _currentActorID;
                    drwAdd["Computer_ID"] = _computerID;
                    _dsSignatureDevice.Tables["lnkSignatureDeviceBusiness"].Rows.Add(drwAdd);
                    DataSet dsAdd = _dsSignatureDevice.GetChanges(DataRowState.Added);
                    businessModifier.UpdateSignatureDeviceBusiness(dsAdd);
                }
                else
                {   // change connection
                    _dsSignatureDevice.Tables["lnkSignatureDeviceBusiness"].Rows[0]["SignatureDevice_ID"] = signatureDeviceID;
                    DataSet dsChange = _dsSignatureDevice.GetChanges(DataRowState.Modified);
                    businessModifier.UpdateSignatureDeviceBusiness(dsChange);
                }

            }
            // Reloads from the service, which also resets the link table and the original ID.
            FillCboSignatureDevice(_currentActorID);
        }

        /// <summary>
        /// Copies the SMS controls into the single SMSSettings row, creating it when absent, and
        /// sends the changes. The sender ID and the password are encrypted and stored as
        /// Encoding.Default bytes. The service ID is stored only when it parses as an int, so 42
        /// stores 42 while empty text or abc stores DBNull.
        /// </summary>
        private void SaveSMS()
        {
            if (_dsSMS == null)
                return;

            //store password from text field as byte array
            string pass = this.frmBusiness.txtSenderID.Text;
            string t = Convert.ToString(OPUS.Crypto.Blowfish.Encrypt("CRYPTO_KEY_PLACEHOLDER", pass));
            byte[] senderID = System.Text.Encoding.Default.GetBytes(t);

            //store link password
            string linkPass = this.frmBusiness.txtLinkMobilityPassword.Text;
            t = Convert.ToString(OPUS.Crypto.Blowfish.Encrypt("CRYPTO_KEY_PLACEHOLDER", linkPass));
            byte[] linkPassword = System.Text.Encoding.Default.GetBytes(t);

            int useSMS = this.frmBusiness.chkSMS.Checked ? (int)OPUS.Main.SMS_State.UseSMS : (int)OPUS.Main.SMS_State.NoSMS;
            // A supplier must be selected, since the item is cast; SetSMS makes sure one is.
            int supplierID = ((CboItemOpus)this.frmBusiness.cboSmsSupplier.SelectedItem).ID;
            int serviceID = 0;
            string sServiceID = this.frmBusiness.txtLinkMobilityServiceId.Text;
            bool hasServiceID = (!string.IsNullOrWhiteSpace(sServiceID) && (int.TryParse(sServiceID, out serviceID)));

            string userName = this.frmBusiness.txtLinkMobilityUserName.Text;

            DataRow drSms = null;
           
            if (_dsSMS.Tables["SMSSettings"].Rows.Count == 0)
            {
                drSms = _dsSMS.Tables["SMSSettings"].NewRow();
                // A new row starts with its creation time and zeros for Blocked and both guardian
                // flags.
                drSms["Business_ID"] = _currentActorID;
                drSms["Created"] = DateTime.Now;
                drSms["Blocked"] = 0;
                drSms["SMSGuardian1"] = 0;
                drSms["SMSGuardian2"] = 0;
                _dsSMS.Tables["SMSSettings"].Rows.Add(drSms);
            }
            else
            {
                drSms = _dsSMS.Tables["SMSSettings"].Rows[0];
                // An existing row with DBNull in Blocked gets 0.
                if (drSms["Blocked"] == DBNull.Value)
                    drSms["Blocked"] = 0;
            }

            drSms["UseSMS"] = useSMS;
            drSms["SMS_SupplierId"] = supplierID;
            drSms["SenderID"] = senderID;
            if(hasServiceID)
                drSms["LinkMobilityServiceId"] = serviceID;
            else
                drSms["LinkMobilityServiceId"] = DBNull.Value;
            drSms["LinkMobilityUserName"] = userName;
            drSms["LinkMobilityPassword"] = linkPassword;

            // Clears the fields of the supplier not in use before the changes are sent.
            drSms = ToggleSMSSupplierData(drSms);

            SMS sms = new SMS();
            sms.SaveSMSSettings(_dsSMS.GetChanges());
        }
        /// <summary>
        /// Chooses by display text: the first supplier clears the three second-supplier fields, the
        /// second clears the sender ID, and any other text clears nothing. Returns the same row.
        /// </summary>
        private DataRow ToggleSMSSupplierData(DataRow drSms)
        {
            string supplierName = ((CboItemOpus)this.frmBusiness.cboSmsSupplier.SelectedItem).DisplayedName;
            if (supplierName=="21st")
            {
                drSms["LinkMobilityUserName"] = DBNull.Value;
                drSms["LinkMobilityPassword"] = DBNull.Value;
                drSms["LinkMobilityServiceId"] = DBNull.Value;
            }
            else if (supplierName == "Link Mobility")
            {
                drSms["SenderID"] = DBNull.Value;
            }
            return drSms;
        }

        /// <summary>
        /// Checks only when SMS is on; when the check passes, the error marker on the sender ID box
        /// is cleared.
        /// </summary>
        private bool ValidateSMS()
        {
            bool valid = true;
            if (this.frmBusiness.chkSMS.Checked)
            {
                //If the regular expression pattern matches our text, return false/invalid.
                if (this.frmBusiness.txtSenderID.Text.Length != 0 && new Regex("[a-zA-Z0-9]{16}").Match(this.frmBusiness.txtSenderID.Text).Success)
                {
                    this.frmBusiness.ErrorProvider.SetError(this.frmBusiness.txtSenderID, "You must enter a registration code of 16 characters (a-z, 0-9)");
                    valid = false;
                }

                if (valid)
                {
                    this.frmBusiness.ErrorProvider.SetError(this.frmBusiness.txtSenderID, "");
                }
            }

            return valid;
        }
        #endregion SMS Admin stuff (=can be moved to other class)
        #endregion SMS methods

        #region SMS Management tool
        /// <summary>
        /// Opens the SMS settings tool as a modal dialog.
        /// </summary>
        public void cmdSMSTool_Click(object sender, EventArgs e)
        {
            frmSMSSetting frm = new frmSMSSetting();
            frm.ShowDialog();
        }
        #endregion SMS Management tool

        #region Todays Code
        /// <summary>
        /// The clinic number is read-only once the row holds one; ShowTodaysCode can unlock it.
        /// </summary>
        private void LockClinicalNo()
        {
            if (((DataRowView)bmActor.Current)["ClinicNo"] != DBNull.Value)
            {
                this.frmBusiness.txtClinicNo.ReadOnly = true;
            }
            else
            {
                this.frmBusiness.txtClinicNo.ReadOnly = false;
            }
        }
        /// <summary>
        /// Shows BLID times 6 in the prompt and unlocks the clinic number only when the input
        /// equals that number times today's OLE Automation date, which is a whole number of days.
        /// For BLID 5 the prompt shows 30 and the expected input is 30 times that day number. Empty
        /// input returns silently; unparsable input counts as 0 and shows the wrong-code warning.
        /// </summary>
        private void ShowTodaysCode()
        {
            OpusGlobal opusGlobal = OpusGlobal.Instance();
            string message = Resources.frmBusinessBase_Todays_code_message + "\n" + Resources.frmPatientBase_Todays_code_code + (opusGlobal.ActiveBusiness.BLID * 6).ToString();
            double correctCode = opusGlobal.ActiveBusiness.BLID * 6 * System.DateTime.Today.ToOADate();
            string sCode = UserMessage.InputBox(this.frmBusiness, Resources.frmPatientBase_Todays_code, message, "", HorizontalAlignment.Left, BoxType.NumericOnly);

            if (sCode != "")
            {
                double enteredCode = 0;
                double.TryParse(sCode, out enteredCode);
                if (correctCode != enteredCode)
                {
                    UserMessage.ShowWarning("Fel kod angiven!");
                    return;
                }
                else
                {
                    frmBusiness.txtClinicNo.ReadOnly = false;
                }
            }
        }
        #endregion

        /// <summary>
        /// The export date picker is shown only for the manual credit invoice status.
        /// </summary>
        private void ShowDtpExportInvoiceDate()
        {
            var isVisible = false;
            if (this.frmBusiness.cboInvoiceExportStatus.SelectedValue != null)
            {
                isVisible = (int)this.frmBusiness.cboInvoiceExportStatus.SelectedValue == (int)OPUS.BusinessLogic.Enums.InvoiceStatusEnum.ManuelCreditInvoice;
            }
            this.frmBusiness.dtpExportInvoiceDate.Visible = isVisible;
        }

        /// <summary>
        /// Signature for the callback stored in OpenCfgCATForm.
        /// </summary>
        public delegate void OpenCfgCATFormDelegate(Form sender, int businessID, CATType catType, string termID);

	    /// <summary>
	    /// Refills the status list for the chosen export format; with no format selected the list
	    /// is left as it is.
	    /// </summary>
	    private void PopulateInvoiceExportStatus()
	    {
            if (this.frmBusiness.cboExportFileType.SelectedValue != null)
            {
                this.frmBusiness.cboInvoiceExportStatus.DataSource = OPUS.BusinessLogic.Facade.Economy.InvoiceExport.GetAllStatusFormats((OPUS.BusinessLogic.Enums.ExportFormatEnum)this.frmBusiness.cboExportFileType.SelectedValue);
            }
	    }

        /// <summary>
        /// Runs a round-trip test: shows a status window, sends a test request and reads responses
        /// through TestRoundTripGetData, and looks for a response with the same request ID. If none
        /// is found it waits 5 seconds more and checks once again with TestRoundTripGetData2 before
        /// warning. All waits block the UI thread, about 10 seconds in the worst case; errors close
        /// the status window and go to HandleError.
        /// </summary>
        public void testRoundTrip_Click(object sender, System.EventArgs e)
        {
			frmSynchronousStatusInfo frmStatus = new frmSynchronousStatusInfo(1); //1 = Running

            try
            {
                OpusGlobal opusGlobal = OpusGlobal.Instance();
                DataSet ds = null;
                frmStatus.Show();
				// Lets the status window paint before the thread blocks on the web calls and
				// waits.
				Application.DoEvents();

                Guid requestID = Guid.Empty;
                TestRoundTripGetData(opusGlobal, ref ds, ref requestID);

                Guid requestIDreceived = Guid.Empty;
                // Placeholders until a matching response is found.
                DateTime receivedTime = new DateTime(1901, 1, 1);
                for (int i = 0; i < ds.Tables["TestRoundTripResponse"].Rows.Count; i++)
                {
                    if ((Guid)ds.Tables["TestRoundTripResponse"].Rows[i]["RequestID"] == requestID)
                    {
                        requestIDreceived = (Guid)ds.Tables["TestRoundTripResponse"].Rows[i]["RequestID"];
                        receivedTime = (DateTime)ds.Tables["TestRoundTripResponse"].Rows[i]["ReceivedTime"];
                        this.frmBusiness.Cursor = Cursors.Default;
						frmStatus.Close();
                        UserMessage.ShowInformation("Answer from Försäkringskassan " + receivedTime.ToShortDateString() + " " + receivedTime.ToShortTimeString() + "\n" + "(requestID: " + requestIDreceived.ToString() + ")");
                        return;
                    }
                }

                // Second and last try.
                System.Threading.Thread.Sleep(5000);

                ds = TestRoundTripGetData2(opusGlobal, ds);

                for (int i = 0; i < ds.Tables["TestRoundTripResponse"].Rows.Count; i++)
                {
                    if ((Guid)ds.Tables["TestRoundTripResponse"].Rows[i]["RequestID"] == requestID)
                    {
                        requestIDreceived = (Guid)ds.Tables["TestRoundTripResponse"].Rows[i]["RequestID"];
                        receivedTime = (DateTime)ds.Tables["TestRoundTripResponse"].Rows[i]["ReceivedTime"];
                        this.frmBusiness.Cursor = Cursors.Default;
                        UserMessage.ShowInformation("Answer from Försäkringskassan " + receivedTime.ToShortDateString() + " " + receivedTime.ToShortTimeString() + "\n" + "(requestID: " + requestIDreceived.ToString() + ")");
						frmStatus.Close();
                        return;
                    }
                }
                this.frmBusiness.Cursor = Cursors.Default;
				frmStatus.Close();
                UserMessage.ShowWarning("Answer from webservice not received!!");
            }
            catch (Exception ex)
            {
				frmStatus.Close();
                HandleError(ex);
            }
        }
        /// <summary>
        /// Sends the test request with the active business and employee data through the method set
        /// for FKServiceVersion, numbered one higher as in TestRoundTripGetData2, waits 5 seconds,
        /// asks the service to fetch messages and returns the responses together with the request
        /// ID. An unmatched version leaves ds null, so the caller's table access throws and reaches
        /// its error handler.
        /// </summary>
        private void TestRoundTripGetData(OpusGlobal opusGlobal, ref DataSet ds, ref Guid requestID)
        {
            if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V1)
            {
                requestID = opusGlobal.DentalWebService.TandenTestRoundTrip_V2(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo, opusGlobal.ActiveEmployee.DisplayedPersonalNo);
                System.Threading.Thread.Sleep(5000);
                opusGlobal.DentalWebService.TandenGetMessage_V2(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo);
                ds = opusGlobal.DentalWebService.TandenGetTestRoundTripResponse_V2(opusGlobal.ActiveBusiness.ActorID);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V2)
            {
                requestID = opusGlobal.DentalWebService.TandenTestRoundTrip_V3(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo, opusGlobal.ActiveEmployee.DisplayedPersonalNo);
                System.Threading.Thread.Sleep(5000);
                opusGlobal.DentalWebService.TandenGetMessage_V3(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo);
                ds = opusGlobal.DentalWebService.TandenGetTestRoundTripResponse_V3(opusGlobal.ActiveBusiness.ActorID);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V3)
            {
                requestID = opusGlobal.DentalWebService.TandenTestRoundTrip_V4(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo, opusGlobal.ActiveEmployee.DisplayedPersonalNo);
                System.Threading.Thread.Sleep(5000);
                opusGlobal.DentalWebService.TandenGetMessage_V4(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo);
                ds = opusGlobal.DentalWebService.TandenGetTestRoundTripResponse_V4(opusGlobal.ActiveBusiness.ActorID);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V4)
            {
                requestID = opusGlobal.DentalWebService.TandenTestRoundTrip_V5(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo, opusGlobal.ActiveEmployee.DisplayedPersonalNo);
                System.Threading.Thread.Sleep(5000);
                opusGlobal.DentalWebService.TandenGetMessage_V5(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo);
                ds = opusGlobal.DentalWebService.TandenGetTestRoundTripResponse_V5(opusGlobal.ActiveBusiness.ActorID);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V5)
            {
                requestID = opusGlobal.DentalWebService.TandenTestRoundTrip_V6(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo, opusGlobal.ActiveEmployee.DisplayedPersonalNo);
                System.Threading.Thread.Sleep(5000);
                opusGlobal.DentalWebService.TandenGetMessage_V6(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo);
                ds = opusGlobal.DentalWebService.TandenGetTestRoundTripResponse_V6(opusGlobal.ActiveBusiness.ActorID);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V6)
            {
                requestID = opusGlobal.DentalWebService.TandenTestRoundTrip_V7(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo, opusGlobal.ActiveEmployee.DisplayedPersonalNo);
                System.Threading.Thread.Sleep(5000);
                opusGlobal.DentalWebService.TandenGetMessage_V7(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo);
                ds = opusGlobal.DentalWebService.TandenGetTestRoundTripResponse_V7(opusGlobal.ActiveBusiness.ActorID);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V7)
            {
                requestID = opusGlobal.DentalWebService.TandenTestRoundTrip_V8(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo, opusGlobal.ActiveEmployee.DisplayedPersonalNo);
                System.Threading.Thread.Sleep(5000);
                opusGlobal.DentalWebService.TandenGetMessage_V8(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo, opusGlobal.ActiveBusiness.ClinicNo);
                ds = opusGlobal.DentalWebService.TandenGetTestRoundTripResponse_V8(opusGlobal.ActiveBusiness.ActorID);
            }
		}
		/// <summary>
		/// Reports success whenever TandenTestConnectivity returns without an exception; the
		/// returned request ID is not inspected.
		/// </summary>
		public void testConnection_Click(object sender, System.EventArgs e)
		{
			frmSynchronousStatusInfo frmStatus = new frmSynchronousStatusInfo(1); //1 = Running

			try
			{

				OpusGlobal opusGlobal = OpusGlobal.Instance();
				frmStatus.Show();
				Application.DoEvents();

				Guid requestID = Guid.Empty;
				TandenTestConnectivity(opusGlobal, ref requestID);

				frmStatus.Close();
				this.frmBusiness.Cursor = Cursors.Default;
				UserMessage.ShowInformation("Connection to Försäkringskassan OK!");
				frmStatus.Close();
			}
			catch (Exception ex)
			{
                frmStatus.Close();
				HandleError(ex);
			}
		}

		/// <summary>
		/// Calls the connectivity test for FKServiceVersion with the method numbered one higher, V1
		/// using _V2 up to V7 using _V8; an unmatched version leaves requestID empty.
		/// </summary>
		private void TandenTestConnectivity(OpusGlobal opusGlobal, ref Guid requestID)
		{
            if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V1)
            {
                requestID = opusGlobal.DentalWebService.TandenTestConnectivity_V2(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V2)
            {
                requestID = opusGlobal.DentalWebService.TandenTestConnectivity_V3(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V3)
            {
                requestID = opusGlobal.DentalWebService.TandenTestConnectivity_V4(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V4)
            {
                requestID = opusGlobal.DentalWebService.TandenTestConnectivity_V5(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V5)
            {
                requestID = opusGlobal.DentalWebService.TandenTestConnectivity_V6(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V6)
            {
                requestID = opusGlobal.DentalWebService.TandenTestConnectivity_V7(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo);
            }
            else if (opusGlobal.App.FKServiceVersion == OPUS.BusinessLogic.Enums.FKServiceVersion.V7)
            {
                requestID = opusGlobal.DentalWebService.TandenTestConnectivity_V8(opusGlobal.ActiveBusiness.ActorID, opusGlobal.ActiveBusiness.OrgNo);
            }
		}
    }
}
