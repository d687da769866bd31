/*
 * Loads the external-service settings rows from the main web service, decrypts the passwords of
 * listed services, and builds one tab per row, each holding a settings control bound to a shared
 * DataView. Each service type gets a licensed flag from its own permission, country or license
 * check, then the tabs are sorted and some are filtered out before display. Saving re-encrypts the
 * listed passwords in place, validates, uploads the whole DataSet, and then always decrypts them
 * again. Cancel commits pending edits and offers to save before closing.
 */
using System;
using System.Collections;
using System.Data;
using System.Linq;
using System.Collections.Generic;
using System.Windows.Forms;
using OPUS.UI.General;
using OPUS.UI.Main.Helper;
using OPUS.UI.Main.ExternalService;
using OPUS.DataAccess.Main.ExternalService;
using OPUS.BusinessLogic.Controllers;
using OPUS.BusinessLogic.Extensions;
using OPUS.Crypto;
using OPUS.Main;
using ExternalServiceTypeID = OPUS.DataAccess.Main.ExternalService.ExternalServiceImplemenatation.ExternalServiceTypeID;

namespace OPUS.UI.Main {
    public partial class frmExternalService : frmBase {
        /// <summary>
        /// Filled by whichever constructor runs; InitializeData expects a table named
        /// "ExternalService" in it.
        /// </summary>
        private DataSet _dsExternalServices;
        /// <summary>
        /// Replaced in InitializeData by a view over the ExternalService table. The same instance
        /// is handed by ref to every tab control and read by the save and cancel handlers, so edits
        /// made in any tab show up here.
        /// </summary>
        private DataView dv = new DataView();
        /// <summary>
        /// One page per service row, including pages later kept off the tab control;
        /// ValidateBeforeSave searches this array rather than the visible tabs.
        /// </summary>
        private TabPage[] tabPages;
        private OPUS.Global.OpusGlobal _opusGlobal = OPUS.Global.OpusGlobal.Instance();
        private OPUS.Main.OpusCountry _opusCountry = OPUS.Global.OpusGlobal.Instance().App.Country;
        /// <summary>
        /// Services whose Password column holds encrypted text; only rows whose ExternalServiceGUID
        /// is in this list are decrypted on load and encrypted around a save.
        /// </summary>
        private List<Guid> _serviceWithEncryptedPassword = new List<Guid> {
                                                                               new Guid("E1F2897D-78A7-4B93-852D-34E79EBCF344")
                                                                           };
        /// <summary>
        /// The same key is used for decryption and encryption, so both directions stay consistent.
        /// </summary>
        private const string _chryptoIDKey = "YOUR_CRYPTO_KEY";

        /// <summary>
        /// Loads every external service, then builds the form.
        /// </summary>
        public frmExternalService() {
            _dsExternalServices = _opusGlobal.MainWebService.GetExternalServices();
            InitializeData();
        }
        /// <summary>
        /// Loads the services filtered by validity and owner.
        /// </summary>
        public frmExternalService(ExternalServiceValidFor IsValidFor, Int32 OwnerId) {
            _dsExternalServices = _opusGlobal.MainWebService.GetExternalServices(IsValidFor, OwnerId);
            InitializeData();
        }
        /// <summary>
        /// Loads the services matching one service GUID, validity and owner.
        /// </summary>
        public frmExternalService(Guid ExternalServiceGuid, ExternalServiceValidFor IsValidFor, Int32 OwnerId) {
            _dsExternalServices = _opusGlobal.MainWebService.GetExternalServices(ExternalServiceGuid, IsValidFor, OwnerId);
            InitializeData();

        }
        /// <summary>
        /// InitializeComponent must run first because InitializeTabPages adds pages to the tab
        /// control it creates.
        /// </summary>
        private void InitializeData() {
            InitializeComponent();
            // Decrypts in the DataSet itself, so the tab controls show and edit plain passwords;
            // the cast to Guid requires a non-null ExternalServiceGUID in every row.
            foreach (DataRow dataRowReadAndDecrypt in _dsExternalServices.Tables["ExternalService"].Rows) {
                if (_serviceWithEncryptedPassword.Contains((Guid)dataRowReadAndDecrypt["ExternalServiceGUID"])) {
                    dataRowReadAndDecrypt["Password"] = Blowfish.Decrypt(_chryptoIDKey, Convert.ToString(dataRowReadAndDecrypt["Password"]));
                }

            }
            // Created after decryption so the view exposes the decrypted values.
            dv = new DataView(_dsExternalServices.Tables["ExternalService"]);
            InitializeTabPages();
            Translate();
            HidePanelButtons();
        }

        #region Initialize Controls

        /// <summary>
        /// The page array is sized to the row count, and i is both the array slot and the row
        /// position passed to each tab control; that position is taken before the sort reorders the
        /// pages.
        /// </summary>
        private void InitializeTabPages() {
            tabPages = new TabPage[_dsExternalServices.Tables["ExternalService"].Rows.Count];
            int i = 0;

            foreach (DataRow dataRow in _dsExternalServices.Tables["ExternalService"].Rows) {
                DisplayFields displayFields = (DisplayFields)dataRow["DisplayFields"];

                bool licensed = false;

                bool hasPermsiison = false;
                // ServiceID must be stored as a 16-bit integer for this unboxing cast to succeed.
                ExternalServiceTypeID externalServiceTypeId = (ExternalServiceTypeID)(Int16)dataRow["ServiceID"];
                // licensed starts false, so a type with no case here, or a check that fails, gives
                // an unlicensed tab.
                switch (externalServiceTypeId) {
                    case ExternalServiceTypeID.OPUSWeb:
                    case ExternalServiceTypeID.EhelseSSL:
                        licensed = (_opusGlobal.App.EconomyType == EconomyType.Chnegeit && _opusGlobal.App.MajorType == MajorApplicationType.Lavtrofast);
                        break;
                    case ExternalServiceTypeID.EhelseTLS:
                        licensed = (_opusCountry == OpusCountry.Finland);
                        break;
                    case ExternalServiceTypeID.Dentalweb:
                    case ExternalServiceTypeID.DentalwebV2:
                        licensed = permissionProvider.HasAccess(_opusGlobal.Permission, OPUS.Main.Entity.DentalpleieWeb, OPUS.Main.Permission.Admin);
                        break;
                    case ExternalServiceTypeID.OPUSMedHealth:
                        licensed = (_opusGlobal.App.EconomyType == EconomyType.Remisys_MedHealth);
                        break;
                    case ExternalServiceTypeID.ForskrivningsModul:
                    case ExternalServiceTypeID.OpusFake_Tillitsrammeverket:
                        licensed = _opusGlobal.App.Permission.HasAccess(Entity.Norge_Opus_Connect, Permission.Modify);
                        break;
                    case ExternalServiceTypeID.Dentalweb_Norge_Avtaleregister:
                        licensed = permissionProvider.HasAccess(_opusGlobal.Permission, Entity.NorwegianIntegrations, Permission.Modify);
                        break;
                    case ExternalServiceTypeID.Dentalweb_Norge_HelfoERV:
                        licensed = permissionProvider.HasAccess(_opusGlobal.Permission, Entity.NorwegianIntegrations, Permission.Modify);
                        break;
                    case ExternalServiceTypeID.HelseID:
                        // Both permission checks are always evaluated, and either one alone makes
                        // the service licensed.
                        Boolean modifyPermission = _opusGlobal.ActiveBusinessHandler.Permission.HasAccess(Entity.OPUSWeb, Permission.Modify);
                        hasPermsiison = _opusGlobal.App.Permission.HasAccess(Entity.Helfo_ERV, Permission.Modify);
                        if (modifyPermission | hasPermsiison) 
                            licensed = true;
                        break;
                    case ExternalServiceTypeID.LaboratoryIntegration:
                        licensed = _opusGlobal.App.Permission.HasAccess(Entity.Laboratory, Permission.Modify);
                        break;
                    case ExternalServiceTypeID.EreseptForskrivningsModul:
                        licensed = new EprescriptionController(new Rallavik.ERecept.Adapters.ProxyForskrivningsModulAdapter()).IsFMApiAvailable();
                        break;
                    case ExternalServiceTypeID.Tadek:
                        licensed = true;
                        break;
                    case ExternalServiceTypeID.TadekOrder:
                        licensed = true;
                        break;
                    case ExternalServiceTypeID.Dentalweb_Danmark:
                        if (_opusCountry == OpusCountry.Denmark) licensed = true;
                        break;
                    case ExternalServiceTypeID.Dentalweb_Norge_Oversiktskort:
                        // Licensed when any row in the first table of the license list has either
                        // overview entity together with a Permission value equal to Modify.
                        var dataToEvaluteForOversiktskort = _opusGlobal.MainWebService.GetPermissionLicenseList();
                        var hasAccess = dataToEvaluteForOversiktskort.Tables[0].AsEnumerable().Any(row => (((int)row["PermissionEntity_ID"]==((int)Entity.NorwegianDentalOverview) || (int)row["PermissionEntity_ID"]==((int)Entity.NorwegianNewOverview)) &&(short)row["Permission"] == ((int)Permission.Modify)));
                        if (hasAccess) licensed = true;
                        break;
                    case ExternalServiceTypeID.EdifactFraSkatteetatenV3:
                        licensed = permissionProvider.HasAccess(_opusGlobal.Permission, Entity.EdifactSkatteetaten, Permission.Modify);
                        break;
                    case ExternalServiceTypeID.Dentalweb_Norge_EformidlingBasisForderingV3:
                        licensed = permissionProvider.HasAccess(_opusGlobal.Permission, Entity.NorwegianIntegrations, Permission.Modify);
                        break;
                    case ExternalServiceTypeID.Dentalweb_Norge_EformidlingBasisForderingOppgjorsmeldingV3:
                        licensed = permissionProvider.HasAccess(_opusGlobal.Permission, Entity.EformidlingOppgjorsmelding, Permission.Modify);
                        break;
                    case ExternalServiceTypeID.PayExLisa:
                    case ExternalServiceTypeID.PayExJonas:
                    case ExternalServiceTypeID.PayExMock:
                    case ExternalServiceTypeID.PayExProduction:
                        // Same rule as HelseID: either permission alone is enough.
                        Boolean modifyPermissionForPayExservices = _opusGlobal.ActiveBusinessHandler.Permission.HasAccess(Entity.OPUSWeb, Permission.Modify);
                        hasPermsiison = _opusGlobal.App.Permission.HasAccess(Entity.Helfo_ERV, Permission.Modify);
                        if (modifyPermissionForPayExservices | hasPermsiison)
                            licensed = true;
                        break;
                    case ExternalServiceTypeID.OPUS_Online_Boking:
                        licensed = IsOptinEnabledInBELSAVEL();
                        break;
                    case ExternalServiceTypeID.OPUS_Laboratorie:
                        licensed = (_opusGlobal.ActiveBusinessHandler.BellarenEconomyLicense);
                        break;
                    case ExternalServiceTypeID.Azures_VALPro:
                        licensed = permissionProvider.HasAccess(_opusGlobal.Permission, Entity.VALPro, Permission.Modify);
                        break;
                    default:
                        break;
                }
                // The tab control receives the shared view by ref, its row position, the licensed
                // flag and the service type.
                ctrlWebServiceTab ctrlWebService = new ExternalService.ctrlWebServiceTab(displayFields, ref dv, i, licensed, permissionProvider, externalServiceTypeId);

                tabPages[i] = new TabPage("Tab_" + dataRow["ServiceName"].ToString());
                tabPages[i].Text = dataRow["ServiceName"].ToString();
                // The name "tp" plus the ServiceID is what the comparer and ValidateBeforeSave
                // match against.
                tabPages[i].Name = "tp" + dataRow["ServiceID"].ToString();
                // The Tag holds the service type for the filter below.
                tabPages[i].Tag = externalServiceTypeId;
                tabPages[i].Controls.Add(ctrlWebService);
                i++;
            }

            // The comparer decides order only by page name: for example, a page named for
            // EhelseTLS compares as -1 against any other page, so it tends to move forward.
            Array.Sort(tabPages, new TabPageComparer());

            foreach (TabPage tabPage in tabPages) {
                // A page is left off the control when it is OpusFake_Tillitsrammeverket,
                // ForskrivningsModul without Norge_Opus_Connect modify access,
                // Dentalweb_Norge_Oversiktskort outside Norway, PayExMock when IsReleasePayEx is
                // set, or EreseptForskrivningsModul when UseFM is false. Its row still stays in
                // the view and is saved with the rest.
                if ((ExternalServiceTypeID)tabPage.Tag != ExternalServiceTypeID.OpusFake_Tillitsrammeverket &&
                    !(((ExternalServiceTypeID)tabPage.Tag == ExternalServiceTypeID.ForskrivningsModul) && !_opusGlobal.App.Permission.HasAccess(Entity.Norge_Opus_Connect, Permission.Modify)) &&
                    !(((ExternalServiceTypeID)tabPage.Tag == ExternalServiceTypeID.Dentalweb_Norge_Oversiktskort) && (_opusCountry != OpusCountry.Norway)) &&
                    !((BusinessLogic.Const.General.IsReleasePayEx && (ExternalServiceTypeID)tabPage.Tag == ExternalServiceTypeID.PayExMock)) &&
                    !(BusinessLogic.Const.General.UseFM == false && (ExternalServiceTypeID)tabPage.Tag == ExternalServiceTypeID.EreseptForskrivningsModul)) {
                    opusTabControlWS.Controls.Add(tabPage);
                }
            }
        }

        #endregion
        /// <summary>
        /// Asks the optin controller about the active business's actor, and that answer becomes the
        /// licensed flag for the online booking tab.
        /// </summary>
        private bool IsOptinEnabledInBELSAVEL() {
            return new OptinController().IsOptinEnabledInBELSAVEL(OPUS.Global.OpusGlobal.Instance().ActiveBusiness.ActorID);
        }
        #region WinFEE Methods
        /// <summary>
        /// New, Delete and Print are hidden here; navigation and tool buttons are already hidden in
        /// InitializeComponent, which leaves Save and Cancel.
        /// </summary>
        private void HidePanelButtons() {
            btnPanel.New_Button.Visible = false;
            btnPanel.Delete_Button.Visible = false;
            btnPanel.Print_Button.Visible = false;
        }
        /// <summary>
        /// Passwords are encrypted before the upload because the DataSet is sent as it is; EndEdit
        /// commits each row so HasChanges sees the edits.
        /// </summary>
        private void btnPanel_SaveButton_Click(object sender, EventArgs e) {
            // Encrypt
            for (int i = 0; i < dv.Count; i++) {
                var dataEncrypt = dv[i];

                if (_serviceWithEncryptedPassword.Contains((Guid)dataEncrypt["ExternalServiceGUID"])) {
                    dataEncrypt["Password"] = Blowfish.Encrypt(_chryptoIDKey, Convert.ToString(dataEncrypt["Password"]));
                }
                dv[i].EndEdit();
            }

            // When nothing changed, no upload happens, and the encrypted values are not decrypted
            // again by this handler.
            if (dv.Table.DataSet.HasChanges()) {
                // The finally block decrypts even when validation or the upload throws. That keeps
                // the tabs showing plain text, and a later save does not encrypt an already
                // encrypted value a second time.
                try {
                    ValidateBeforeSave();
                    _opusGlobal.MainWebService.UpdateExternalServicesToSource(dv.Table.DataSet);
                }
                finally {
                    // Decrypte
                    for (int i = 0; i < dv.Count; i++) {
                        var dataEncrypt = dv[i];

                        if (_serviceWithEncryptedPassword.Contains((Guid)dataEncrypt["ExternalServiceGUID"])) {
                            dataEncrypt["Password"] = Blowfish.Decrypt(_chryptoIDKey, Convert.ToString(dataEncrypt["Password"]));
                        }
                        dv[i].EndEdit();
                    }
                }

            }
        }

        /// <summary>
        /// Runs after the save handler has encrypted listed passwords, so any Password read here
        /// for such a row is the encrypted form.
        /// </summary>
        private void ValidateBeforeSave() {
            // The modification check runs before the country test, so the e-prescription
            // controller is created on every save.
            if (IsEreceptNorwayRowModified() && _opusCountry == OpusCountry.Norway) {
                UpdateFM();
            }

            // Looks up rows with ServiceID 28; only the first match is normalized.
            DataRow[] tadekRow = dv.Table.Select("ServiceID = 28");
            if (tadekRow.Count() > 0) {
                Guid validOrderId;
                // A value that parses as a GUID is rewritten in the standard hyphenated form. For
                // example "{…}" with braces becomes the same digits without braces; anything else,
                // including an empty value, becomes "".
                if (Guid.TryParse(tadekRow[0]["ExternalOrderId"].ToString(), out validOrderId))
                    tadekRow[0]["ExternalOrderId"] = validOrderId.ToString();
                else
                    tadekRow[0]["ExternalOrderId"] = "";

                // Matches the page by its "tp" plus ServiceID name and pushes the normalized value
                // into that tab's control, so the screen agrees with the row.
                foreach (TabPage tap in tabPages)
                    if (tap.Name == "tp28")
                        ((ctrlWebServiceTab)tap.Controls[0]).OrderId = (string)tadekRow[0]["ExternalOrderId"];
            }
        }

        /// <summary>
        /// EndEdit first so pending edits count for HasChanges. The form closes whether the user
        /// answers yes or no, but if the save throws, Close is not reached.
        /// </summary>
        private void btnPanel_CancelButton_Click(object sender, EventArgs e) {
            for (int i = 0; i < dv.Count; i++)
                dv[i].EndEdit();

            if (dv.Table.DataSet.HasChanges()) {
                DialogResult dlgResult =
                    UserMessage.ShowWarningQuestion(Properties.Resources.frmExternalService_SaveQuestion);
                if (dlgResult == DialogResult.Yes)
                    btnPanel_SaveButton_Click(sender, e);
            }
            this.Close();
        }
        #endregion
        /// <summary>
        /// Only the window caption is localized here.
        /// </summary>
        public override void Translate() {
            this.Text = Properties.Resources.frmExternalService_Text;
        }



        #region Tabpage comparer
        /// <summary>
        /// Orders pages by name only, treating the EhelseTLS, OPUSWeb and EhelseSSL pages
        /// specially.
        /// </summary>
        private class TabPageComparer : IComparer {

            public int Compare(object x, object y) {
                TabPage ltp = (TabPage)x;
                TabPage rtp = (TabPage)y;
                string lx = ltp.Name;
                string ly = rtp.Name;
                // Page names built the same way as in InitializeTabPages, with the enum's numeric
                // value formatted without decimals.
                string tp1 = "tp" + String.Format("{0:0}", (short)ExternalServiceTypeID.EhelseSSL);
                string tp2 = "tp" + String.Format("{0:0}", (short)ExternalServiceTypeID.EhelseTLS);
                string tp3 = "tp" + String.Format("{0:0}", (short)ExternalServiceTypeID.OPUSWeb);

                // Identical names compare equal, and a left-hand EhelseTLS page always sorts
                // first. A left-hand OPUSWeb page sorts before an EhelseSSL page and after
                // anything else, and every other left-hand page returns 1.
                if (lx.Equals(ly)) return 0;
                if (lx.Equals(tp2)) return -1;
                if (lx.Equals(tp3))
                    if (ly.Equals(tp1)) return -1;
                    else return 1;
                return 1;
            }
        }
        #endregion

        /// <summary>
        /// F1 opens a compiled help file at a fixed local path, showing its index.
        /// </summary>
        private void frmExternalService_KeyUp(object sender, KeyEventArgs e) {
            if (e.KeyCode == Keys.F1)
                Help.ShowHelp((Control)sender, "file://c:\\Users\\helpuser\\Documents\\ExternalServiceHelp.chm", HelpNavigator.Index);
        }

        /// <summary>
        /// True only when the e-prescription row exists and is in the Modified state; an Added or
        /// Deleted row, or no row, returns false.
        /// </summary>
        private Boolean IsEreceptNorwayRowModified() {
            EprescriptionController eprescriptionController = new EprescriptionController(new Rallavik.ERecept.Adapters.ProxyForskrivningsModulAdapter());
            var ereseptRow = eprescriptionController.GetEReseptRowFromDataView(dv);
            if (ereseptRow == null) return false;
            if (ereseptRow.RowState == DataRowState.Modified) return true;
            return false;
        }

        /// <summary>
        /// Every failure path calls RejectChanges on the e-prescription row, so its edits are
        /// reverted and not uploaded as changes by the save that follows.
        /// </summary>
        private void UpdateFM() {
            EprescriptionController eprescriptionController = new EprescriptionController(new Rallavik.ERecept.Adapters.ProxyForskrivningsModulAdapter());
            var ereseptRow = eprescriptionController.GetEReseptRowFromDataView(dv);
            if (ereseptRow == null) return;
            // The user is written to the module only when its API answers; otherwise the row's
            // edits are dropped.
            if (!eprescriptionController.IsFMApiAvailable()) {
                ereseptRow.RejectChanges();
                return;
            }


            // A null or empty password cancels the row's edits instead of writing a user with no
            // password.
            if (ereseptRow["Password"] as string == null || string.IsNullOrEmpty(ereseptRow["Password"] as string)) {
                ereseptRow.RejectChanges();
                return;
            }

            // The user name and password come from the row, and the organization HerId comes from
            // the helper. A return code of None counts as success; any other code reverts the row
            // and shows the code's description.
            try {
                EPrescriptionNorwayFMHelper helper = new EPrescriptionNorwayFMHelper();
                OPUS.BusinessLogic.Entities.Eprescription.FMOrganization fmOrganization = helper.GetFMOrganization();
                OPUS.BusinessLogic.Entities.Eprescription.Response response =
                    eprescriptionController.WriteUserInfoWithEmptyLogin(ereseptRow["UserName"] as string, ereseptRow["Password"] as string, fmOrganization.HerId);
                if (response.ReturnCode == OPUS.BusinessLogic.Entities.Eprescription.EprescriptionErrorCode.None)
                    UserMessage.ShowInformation("User 'OpusFM' has been created/updated in E-resept Forskrivningsmodul.");
                else {
                    ereseptRow.RejectChanges();
                    UserMessage.ShowInformation("Failed to create/update user 'OpusFM' in E-resept Forskrivningsmodul" + Environment.NewLine + response.ReturnCode.GetDescription());
                }

            }
            catch (Exception ex) {
                ereseptRow.RejectChanges();
                HandleError(ex);
            }

        }
    }
}
