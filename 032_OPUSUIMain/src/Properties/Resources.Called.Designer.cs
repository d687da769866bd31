namespace OPUS.UI.Main.Properties {
    // Names the code reads that no Resources piece declares; their values are in Resources.resx.
    public partial class Resources {
        public static global::System.Drawing.Bitmap Binocular {
            get {
                object obj = ResourceManager.GetObject("Binocular", resourceCulture);
                return ((global::System.Drawing.Bitmap)(obj));
            }
        }
        public static global::System.Drawing.Bitmap Delete {
            get {
                object obj = ResourceManager.GetObject("Delete", resourceCulture);
                return ((global::System.Drawing.Bitmap)(obj));
            }
        }
        public static global::System.Drawing.Bitmap Done {
            get {
                object obj = ResourceManager.GetObject("Done", resourceCulture);
                return ((global::System.Drawing.Bitmap)(obj));
            }
        }
        public static string EArchiveSync_SessionError {
            get {
                return ResourceManager.GetString("EArchiveSync_SessionError", resourceCulture);
            }
        }
        public static string EArchiveSync_SessionHasExpired {
            get {
                return ResourceManager.GetString("EArchiveSync_SessionHasExpired", resourceCulture);
            }
        }
        public static string EArchiveSync_SessionIsLocked {
            get {
                return ResourceManager.GetString("EArchiveSync_SessionIsLocked", resourceCulture);
            }
        }
        public static string EPrescriptionNorway_PatientHasPrescriptionDraftInElectronicRemittance {
            get {
                return ResourceManager.GetString("EPrescriptionNorway_PatientHasPrescriptionDraftInElectronicRemittance", resourceCulture);
            }
        }
        public static string EPrescriptionNorway_PatientHasPrescriptionDraftInElectronicRemittanceResponse {
            get {
                return ResourceManager.GetString("EPrescriptionNorway_PatientHasPrescriptionDraftInElectronicRemittanceResponse", resourceCulture);
            }
        }
        public static string EPrescriptionNorway_PatientHasPrescriptionDraftInRemittance {
            get {
                return ResourceManager.GetString("EPrescriptionNorway_PatientHasPrescriptionDraftInRemittance", resourceCulture);
            }
        }
        public static string EPrescriptionNorway_PatientHasPrescriptionDraftInRemittanceResponse {
            get {
                return ResourceManager.GetString("EPrescriptionNorway_PatientHasPrescriptionDraftInRemittanceResponse", resourceCulture);
            }
        }
        public static string Event_FluorineCoating {
            get {
                return ResourceManager.GetString("Event_FluorineCoating", resourceCulture);
            }
        }
        public static global::System.Drawing.Bitmap Excel {
            get {
                object obj = ResourceManager.GetObject("Excel", resourceCulture);
                return ((global::System.Drawing.Bitmap)(obj));
            }
        }
        public static global::System.Drawing.Bitmap First {
            get {
                object obj = ResourceManager.GetObject("First", resourceCulture);
                return ((global::System.Drawing.Bitmap)(obj));
            }
        }
        public static string ResText_DeleteFailed {
            get {
                return ResourceManager.GetString("ResText_DeleteFailed", resourceCulture);
            }
        }
        public static string ResText_SaveChanges {
            get {
                return ResourceManager.GetString("ResText_SaveChanges", resourceCulture);
            }
        }
        public static string ResText_UndoFailed {
            get {
                return ResourceManager.GetString("ResText_UndoFailed", resourceCulture);
            }
        }
        public static string chkGuardianAccess_Text {
            get {
                return ResourceManager.GetString("chkGuardianAccess_Text", resourceCulture);
            }
        }
        public static string chkGuardianAccess_Tooltip {
            get {
                return ResourceManager.GetString("chkGuardianAccess_Tooltip", resourceCulture);
            }
        }
        public static string cmdChoose_Text {
            get {
                return ResourceManager.GetString("cmdChoose_Text", resourceCulture);
            }
        }
        public static string cmdOK_Text {
            get {
                return ResourceManager.GetString("cmdOK_Text", resourceCulture);
            }
        }
        public static string cmdPopulationRegister_Text {
            get {
                return ResourceManager.GetString("cmdPopulationRegister_Text", resourceCulture);
            }
        }
        public static string cmdPriceGroups_Text {
            get {
                return ResourceManager.GetString("cmdPriceGroups_Text", resourceCulture);
            }
        }
        public static string cmdSearchHNH_Text {
            get {
                return ResourceManager.GetString("cmdSearchHNH_Text", resourceCulture);
            }
        }
        public static string ctrlBusinessServices_Description {
            get {
                return ResourceManager.GetString("ctrlBusinessServices_Description", resourceCulture);
            }
        }
        public static string ctrlBusinessServices_Expire {
            get {
                return ResourceManager.GetString("ctrlBusinessServices_Expire", resourceCulture);
            }
        }
        public static string ctrlBusinessServices_HideInactiveServices {
            get {
                return ResourceManager.GetString("ctrlBusinessServices_HideInactiveServices", resourceCulture);
            }
        }
        public static string ctrlBusinessServices_Provider {
            get {
                return ResourceManager.GetString("ctrlBusinessServices_Provider", resourceCulture);
            }
        }
        public static string ctrlBusinessServices_Service {
            get {
                return ResourceManager.GetString("ctrlBusinessServices_Service", resourceCulture);
            }
        }
        public static string ctrlBusinessServices_Services {
            get {
                return ResourceManager.GetString("ctrlBusinessServices_Services", resourceCulture);
            }
        }
        public static string ctrlBusinessServices_ShowInactiveProviders {
            get {
                return ResourceManager.GetString("ctrlBusinessServices_ShowInactiveProviders", resourceCulture);
            }
        }
        public static string ctrlBusinessServices_WarningMissingHerId {
            get {
                return ResourceManager.GetString("ctrlBusinessServices_WarningMissingHerId", resourceCulture);
            }
        }
        public static string ctrlBusinessServices_WarningMissingServiceType {
            get {
                return ResourceManager.GetString("ctrlBusinessServices_WarningMissingServiceType", resourceCulture);
            }
        }
        public static string ctrlCommunicationParty_chkExpires_Text {
            get {
                return ResourceManager.GetString("ctrlCommunicationParty_chkExpires_Text", resourceCulture);
            }
        }
        public static string ctrlCommunicationParty_chkHide_Text {
            get {
                return ResourceManager.GetString("ctrlCommunicationParty_chkHide_Text", resourceCulture);
            }
        }
        public static string ctrlCommunicationParty_frmServices_Text {
            get {
                return ResourceManager.GetString("ctrlCommunicationParty_frmServices_Text", resourceCulture);
            }
        }
        public static string ctrlCommunicationParty_lblBusinessType_Text {
            get {
                return ResourceManager.GetString("ctrlCommunicationParty_lblBusinessType_Text", resourceCulture);
            }
        }
        public static string ctrlCommunicationParty_lblDescription_Text {
            get {
                return ResourceManager.GetString("ctrlCommunicationParty_lblDescription_Text", resourceCulture);
            }
        }
        public static string ctrlCommunicationParty_lblHerId_Text {
            get {
                return ResourceManager.GetString("ctrlCommunicationParty_lblHerId_Text", resourceCulture);
            }
        }
        public static string ctrlCommunicationParty_lblService_Text {
            get {
                return ResourceManager.GetString("ctrlCommunicationParty_lblService_Text", resourceCulture);
            }
        }
        public static string ctrlCommunicationParty_lblServices_Text {
            get {
                return ResourceManager.GetString("ctrlCommunicationParty_lblServices_Text", resourceCulture);
            }
        }
        public static string ctrlOffice_lblOfficeName_Text {
            get {
                return ResourceManager.GetString("ctrlOffice_lblOfficeName_Text", resourceCulture);
            }
        }
        public static string ctrlOffices_description {
            get {
                return ResourceManager.GetString("ctrlOffices_description", resourceCulture);
            }
        }
        public static string ctrlPermissionRow_chkAll_Text {
            get {
                return ResourceManager.GetString("ctrlPermissionRow_chkAll_Text", resourceCulture);
            }
        }
        public static string ctrlPermissionRow_chkFullControl_Text {
            get {
                return ResourceManager.GetString("ctrlPermissionRow_chkFullControl_Text", resourceCulture);
            }
        }
        public static string ctrlPermissionRow_chkOwn_Text {
            get {
                return ResourceManager.GetString("ctrlPermissionRow_chkOwn_Text", resourceCulture);
            }
        }
        public static string ctrlRoom_lblRoomName_Text {
            get {
                return ResourceManager.GetString("ctrlRoom_lblRoomName_Text", resourceCulture);
            }
        }
        public static string ctrlUserGroup_labelUserGroupName_Text {
            get {
                return ResourceManager.GetString("ctrlUserGroup_labelUserGroupName_Text", resourceCulture);
            }
        }
        public static string ctrlWebServiceTabBusiness {
            get {
                return ResourceManager.GetString("ctrlWebServiceTabBusiness", resourceCulture);
            }
        }
        public static string ctrlWebServiceTabCertificate {
            get {
                return ResourceManager.GetString("ctrlWebServiceTabCertificate", resourceCulture);
            }
        }
        public static string ctrlWebServiceTabEmployee {
            get {
                return ResourceManager.GetString("ctrlWebServiceTabEmployee", resourceCulture);
            }
        }
        public static string ctrlWebServiceTabInfo {
            get {
                return ResourceManager.GetString("ctrlWebServiceTabInfo", resourceCulture);
            }
        }
        public static string ctrlWebServiceTabSettingsValidFor {
            get {
                return ResourceManager.GetString("ctrlWebServiceTabSettingsValidFor", resourceCulture);
            }
        }
        public static string ctrlWebServiceTabUser {
            get {
                return ResourceManager.GetString("ctrlWebServiceTabUser", resourceCulture);
            }
        }
        public static string ctrlWebServiceTab_BellarenDivision {
            get {
                return ResourceManager.GetString("ctrlWebServiceTab_BellarenDivision", resourceCulture);
            }
        }
        public static string ctrlWebServiceTab_BellarenExternalID {
            get {
                return ResourceManager.GetString("ctrlWebServiceTab_BellarenExternalID", resourceCulture);
            }
        }
        public static string ctrlWebServiceTab_BellarenUserName {
            get {
                return ResourceManager.GetString("ctrlWebServiceTab_BellarenUserName", resourceCulture);
            }
        }
        public static string ctrlWebServiceTab_BellarenVoucherType {
            get {
                return ResourceManager.GetString("ctrlWebServiceTab_BellarenVoucherType", resourceCulture);
            }
        }
        public static string ctrlWebServiceTab_ExternalAccountingSystem {
            get {
                return ResourceManager.GetString("ctrlWebServiceTab_ExternalAccountingSystem", resourceCulture);
            }
        }
        public static string ctrlWebServiceTab_MerchantID {
            get {
                return ResourceManager.GetString("ctrlWebServiceTab_MerchantID", resourceCulture);
            }
        }
        public static string ctrlWebServiceTab_UpdateFromDefaultUrl_ToolTip {
            get {
                return ResourceManager.GetString("ctrlWebServiceTab_UpdateFromDefaultUrl_ToolTip", resourceCulture);
            }
        }
        public static string ctrlWizardComputer_label2_Text {
            get {
                return ResourceManager.GetString("ctrlWizardComputer_label2_Text", resourceCulture);
            }
        }
        public static string ctrlWizardComputer_m_subtitleLabel_Text {
            get {
                return ResourceManager.GetString("ctrlWizardComputer_m_subtitleLabel_Text", resourceCulture);
            }
        }
        public static string ctrlWizardComputer_m_titleLabel_Text {
            get {
                return ResourceManager.GetString("ctrlWizardComputer_m_titleLabel_Text", resourceCulture);
            }
        }
        public static string ctrlWizardOffice_label2_Text {
            get {
                return ResourceManager.GetString("ctrlWizardOffice_label2_Text", resourceCulture);
            }
        }
        public static string ctrlWizardOffice_m_subtitleLabel_Text {
            get {
                return ResourceManager.GetString("ctrlWizardOffice_m_subtitleLabel_Text", resourceCulture);
            }
        }
        public static string ctrlWizardOffice_m_titleLabel_Text {
            get {
                return ResourceManager.GetString("ctrlWizardOffice_m_titleLabel_Text", resourceCulture);
            }
        }
        public static string ctrlWizardOffice_resNoOffice {
            get {
                return ResourceManager.GetString("ctrlWizardOffice_resNoOffice", resourceCulture);
            }
        }
        public static string ctrlWizardSettings_cmdPrinter_Text {
            get {
                return ResourceManager.GetString("ctrlWizardSettings_cmdPrinter_Text", resourceCulture);
            }
        }
        public static string ctrlWizardSettings_label3_Text {
            get {
                return ResourceManager.GetString("ctrlWizardSettings_label3_Text", resourceCulture);
            }
        }
        public static string ctrlWizardSettings_m_subtitleLabel_Text {
            get {
                return ResourceManager.GetString("ctrlWizardSettings_m_subtitleLabel_Text", resourceCulture);
            }
        }
        public static string ctrlWizardSettings_m_titleLabel_Text {
            get {
                return ResourceManager.GetString("ctrlWizardSettings_m_titleLabel_Text", resourceCulture);
            }
        }
        public static string ctrlWizardWelcome_label1_Text {
            get {
                return ResourceManager.GetString("ctrlWizardWelcome_label1_Text", resourceCulture);
            }
        }
        public static string ctrlWizardWelcome_label2_Text {
            get {
                return ResourceManager.GetString("ctrlWizardWelcome_label2_Text", resourceCulture);
            }
        }
        public static string ctrlWizardWelcome_m_titleLabel_Text {
            get {
                return ResourceManager.GetString("ctrlWizardWelcome_m_titleLabel_Text", resourceCulture);
            }
        }
        public static string dialogChangePassword_Text {
            get {
                return ResourceManager.GetString("dialogChangePassword_Text", resourceCulture);
            }
        }
        public static string frmChangePassword_chkDeletePassword_Text {
            get {
                return ResourceManager.GetString("frmChangePassword_chkDeletePassword_Text", resourceCulture);
            }
        }
        public static string frmChangePassword_lblNewPassword_Text {
            get {
                return ResourceManager.GetString("frmChangePassword_lblNewPassword_Text", resourceCulture);
            }
        }
        public static string frmChangePassword_lblOldPassword_Text {
            get {
                return ResourceManager.GetString("frmChangePassword_lblOldPassword_Text", resourceCulture);
            }
        }
        public static string frm71ReadinessCheck_Title {
            get {
                return ResourceManager.GetString("frm71ReadinessCheck_Title", resourceCulture);
            }
        }
        public static string frm71UserReadinessCheck_ApprovedUsers {
            get {
                return ResourceManager.GetString("frm71UserReadinessCheck_ApprovedUsers", resourceCulture);
            }
        }
        public static string frm71UserReadinessCheck_ExpiryDate {
            get {
                return ResourceManager.GetString("frm71UserReadinessCheck_ExpiryDate", resourceCulture);
            }
        }
        public static string frm71UserReadinessCheck_HideSystemUsers {
            get {
                return ResourceManager.GetString("frm71UserReadinessCheck_HideSystemUsers", resourceCulture);
            }
        }
        public static string frm71UserReadinessCheck_ShowOnlyWarnings {
            get {
                return ResourceManager.GetString("frm71UserReadinessCheck_ShowOnlyWarnings", resourceCulture);
            }
        }
        public static string frm71UserReadinessCheck_UserWarnings {
            get {
                return ResourceManager.GetString("frm71UserReadinessCheck_UserWarnings", resourceCulture);
            }
        }
        public static string frm71UserReadinessCheck_WarningDuplicateBoth {
            get {
                return ResourceManager.GetString("frm71UserReadinessCheck_WarningDuplicateBoth", resourceCulture);
            }
        }
        public static string frm71UserReadinessCheck_WarningDuplicateEmail {
            get {
                return ResourceManager.GetString("frm71UserReadinessCheck_WarningDuplicateEmail", resourceCulture);
            }
        }
        public static string frm71UserReadinessCheck_WarningDuplicateSSN {
            get {
                return ResourceManager.GetString("frm71UserReadinessCheck_WarningDuplicateSSN", resourceCulture);
            }
        }
        public static string frm71UserReadinessCheck_colWarning {
            get {
                return ResourceManager.GetString("frm71UserReadinessCheck_colWarning", resourceCulture);
            }
        }
        public static string frmActorGroup_Text {
            get {
                return ResourceManager.GetString("frmActorGroup_Text", resourceCulture);
            }
        }
        public static string frmActorGroup_msgDeleteGroup1 {
            get {
                return ResourceManager.GetString("frmActorGroup_msgDeleteGroup1", resourceCulture);
            }
        }
        public static string frmAddToTreatmentLists_BtnClose {
            get {
                return ResourceManager.GetString("frmAddToTreatmentLists_BtnClose", resourceCulture);
            }
        }
        public static string frmAddToTreatmentLists_BtnSave {
            get {
                return ResourceManager.GetString("frmAddToTreatmentLists_BtnSave", resourceCulture);
            }
        }
        public static string frmAddToTreatmentLists_Title {
            get {
                return ResourceManager.GetString("frmAddToTreatmentLists_Title", resourceCulture);
            }
        }
        public static string frmAnnouncementImport_Filter {
            get {
                return ResourceManager.GetString("frmAnnouncementImport_Filter", resourceCulture);
            }
        }
        public static string frmAnnouncementImport_FrameAgeGroup {
            get {
                return ResourceManager.GetString("frmAnnouncementImport_FrameAgeGroup", resourceCulture);
            }
        }
        public static string frmAnnouncementImport_FrameAgeGroup_All {
            get {
                return ResourceManager.GetString("frmAnnouncementImport_FrameAgeGroup_All", resourceCulture);
            }
        }
        public static string frmAnnouncementImport_FrameAgeGroup_From {
            get {
                return ResourceManager.GetString("frmAnnouncementImport_FrameAgeGroup_From", resourceCulture);
            }
        }
        public static string frmAnnouncementImport_FrameAgeGroup_To {
            get {
                return ResourceManager.GetString("frmAnnouncementImport_FrameAgeGroup_To", resourceCulture);
            }
        }
        public static string frmAnnouncementImport_Header {
            get {
                return ResourceManager.GetString("frmAnnouncementImport_Header", resourceCulture);
            }
        }
        public static string frmAnnouncementImport_Import {
            get {
                return ResourceManager.GetString("frmAnnouncementImport_Import", resourceCulture);
            }
        }
        public static string frmAnnouncementImport_ReadFile {
            get {
                return ResourceManager.GetString("frmAnnouncementImport_ReadFile", resourceCulture);
            }
        }
        public static string frmAnnouncement_Address {
            get {
                return ResourceManager.GetString("frmAnnouncement_Address", resourceCulture);
            }
        }
        public static string frmAnnouncement_Administrative {
            get {
                return ResourceManager.GetString("frmAnnouncement_Administrative", resourceCulture);
            }
        }
        public static string frmAnnouncement_Amount_Rows {
            get {
                return ResourceManager.GetString("frmAnnouncement_Amount_Rows", resourceCulture);
            }
        }
        public static string frmAnnouncement_Amount_RowsWithPatients {
            get {
                return ResourceManager.GetString("frmAnnouncement_Amount_RowsWithPatients", resourceCulture);
            }
        }
        public static string frmAnnouncement_Auto {
            get {
                return ResourceManager.GetString("frmAnnouncement_Auto", resourceCulture);
            }
        }
        public static string frmAnnouncement_Close {
            get {
                return ResourceManager.GetString("frmAnnouncement_Close", resourceCulture);
            }
        }
        public static string frmAnnouncement_CustomerNo {
            get {
                return ResourceManager.GetString("frmAnnouncement_CustomerNo", resourceCulture);
            }
        }
        public static string frmAnnouncement_Deceased {
            get {
                return ResourceManager.GetString("frmAnnouncement_Deceased", resourceCulture);
            }
        }
        public static string frmAnnouncement_FirstName {
            get {
                return ResourceManager.GetString("frmAnnouncement_FirstName", resourceCulture);
            }
        }
        public static string frmAnnouncement_Guardian {
            get {
                return ResourceManager.GetString("frmAnnouncement_Guardian", resourceCulture);
            }
        }
        public static string frmAnnouncement_Guardian2_Name {
            get {
                return ResourceManager.GetString("frmAnnouncement_Guardian2_Name", resourceCulture);
            }
        }
        public static string frmAnnouncement_Guardian2_PersonalNo {
            get {
                return ResourceManager.GetString("frmAnnouncement_Guardian2_PersonalNo", resourceCulture);
            }
        }
        public static string frmAnnouncement_Guardian_Address {
            get {
                return ResourceManager.GetString("frmAnnouncement_Guardian_Address", resourceCulture);
            }
        }
        public static string frmAnnouncement_Guardian_Address2 {
            get {
                return ResourceManager.GetString("frmAnnouncement_Guardian_Address2", resourceCulture);
            }
        }
        public static string frmAnnouncement_Guardian_City {
            get {
                return ResourceManager.GetString("frmAnnouncement_Guardian_City", resourceCulture);
            }
        }
        public static string frmAnnouncement_Guardian_PersonalNo {
            get {
                return ResourceManager.GetString("frmAnnouncement_Guardian_PersonalNo", resourceCulture);
            }
        }
        public static string frmAnnouncement_Guardian_PostalCode {
            get {
                return ResourceManager.GetString("frmAnnouncement_Guardian_PostalCode", resourceCulture);
            }
        }
        public static string frmAnnouncement_ImportDone {
            get {
                return ResourceManager.GetString("frmAnnouncement_ImportDone", resourceCulture);
            }
        }
        public static string frmAnnouncement_Info_Message_OldFile {
            get {
                return ResourceManager.GetString("frmAnnouncement_Info_Message_OldFile", resourceCulture);
            }
        }
        public static string frmAnnouncement_Lastname {
            get {
                return ResourceManager.GetString("frmAnnouncement_Lastname", resourceCulture);
            }
        }
        public static string frmAnnouncement_Manual {
            get {
                return ResourceManager.GetString("frmAnnouncement_Manual", resourceCulture);
            }
        }
        public static string frmAnnouncement_MovedIn {
            get {
                return ResourceManager.GetString("frmAnnouncement_MovedIn", resourceCulture);
            }
        }
        public static string frmAnnouncement_MovedOut {
            get {
                return ResourceManager.GetString("frmAnnouncement_MovedOut", resourceCulture);
            }
        }
        public static string frmAnnouncement_Name {
            get {
                return ResourceManager.GetString("frmAnnouncement_Name", resourceCulture);
            }
        }
        public static string frmAnnouncement_PersonalNo {
            get {
                return ResourceManager.GetString("frmAnnouncement_PersonalNo", resourceCulture);
            }
        }
        public static string frmAnnouncement_QuittedToActive {
            get {
                return ResourceManager.GetString("frmAnnouncement_QuittedToActive", resourceCulture);
            }
        }
        public static string frmAnnouncement_Search {
            get {
                return ResourceManager.GetString("frmAnnouncement_Search", resourceCulture);
            }
        }
        public static string frmAnnouncement_Unknown {
            get {
                return ResourceManager.GetString("frmAnnouncement_Unknown", resourceCulture);
            }
        }
        public static string frmBusiness_Amount {
            get {
                return ResourceManager.GetString("frmBusiness_Amount", resourceCulture);
            }
        }
        public static string frmBusiness_AutogenHygien {
            get {
                return ResourceManager.GetString("frmBusiness_AutogenHygien", resourceCulture);
            }
        }
        public static string frmBusiness_AutogenHygienMustBePositive {
            get {
                return ResourceManager.GetString("frmBusiness_AutogenHygienMustBePositive", resourceCulture);
            }
        }
        public static string frmBusiness_BellarenCostCenter {
            get {
                return ResourceManager.GetString("frmBusiness_BellarenCostCenter", resourceCulture);
            }
        }
        public static string frmBusiness_ChildAllowanceNotValid {
            get {
                return ResourceManager.GetString("frmBusiness_ChildAllowanceNotValid", resourceCulture);
            }
        }
        public static string frmBusiness_ChkEnterprisePricelist_Text {
            get {
                return ResourceManager.GetString("frmBusiness_ChkEnterprisePricelist_Text", resourceCulture);
            }
        }
        public static string frmBusiness_ChkEnterpriseTreatmentlist_Text {
            get {
                return ResourceManager.GetString("frmBusiness_ChkEnterpriseTreatmentlist_Text", resourceCulture);
            }
        }
        public static string frmBusiness_Dimension {
            get {
                return ResourceManager.GetString("frmBusiness_Dimension", resourceCulture);
            }
        }
        public static string frmBusiness_DimensionCostCenter {
            get {
                return ResourceManager.GetString("frmBusiness_DimensionCostCenter", resourceCulture);
            }
        }
        public static string frmBusiness_ErrMsg1_Text {
            get {
                return ResourceManager.GetString("frmBusiness_ErrMsg1_Text", resourceCulture);
            }
        }
        public static string frmBusiness_ErrMsgKID1_Text {
            get {
                return ResourceManager.GetString("frmBusiness_ErrMsgKID1_Text", resourceCulture);
            }
        }
        public static string frmBusiness_btnCheckConnectivity_Text {
            get {
                return ResourceManager.GetString("frmBusiness_btnCheckConnectivity_Text", resourceCulture);
            }
        }
        public static string frmBusiness_cboDefaultTreatmentLocation_Item1_Text {
            get {
                return ResourceManager.GetString("frmBusiness_cboDefaultTreatmentLocation_Item1_Text", resourceCulture);
            }
        }
        public static string frmBusiness_cboDefaultTreatmentLocation_Item2_Text {
            get {
                return ResourceManager.GetString("frmBusiness_cboDefaultTreatmentLocation_Item2_Text", resourceCulture);
            }
        }
        public static string frmBusiness_cboDefaultTreatmentLocation_Item3_Text {
            get {
                return ResourceManager.GetString("frmBusiness_cboDefaultTreatmentLocation_Item3_Text", resourceCulture);
            }
        }
        public static string frmBusiness_cboPaymReceiver_Item1_Text {
            get {
                return ResourceManager.GetString("frmBusiness_cboPaymReceiver_Item1_Text", resourceCulture);
            }
        }
        public static string frmBusiness_cboPaymReceiver_Item2_Text {
            get {
                return ResourceManager.GetString("frmBusiness_cboPaymReceiver_Item2_Text", resourceCulture);
            }
        }
        public static string frmBusiness_chkAdmFee_Text {
            get {
                return ResourceManager.GetString("frmBusiness_chkAdmFee_Text", resourceCulture);
            }
        }
        public static string frmBusiness_chkDirect_Text {
            get {
                return ResourceManager.GetString("frmBusiness_chkDirect_Text", resourceCulture);
            }
        }
        public static string frmBusiness_chkEnterpriseBookingmodellistInternet_Text {
            get {
                return ResourceManager.GetString("frmBusiness_chkEnterpriseBookingmodellistInternet_Text", resourceCulture);
            }
        }
        public static string frmBusiness_chkEnterpriseBookingmodellist_Text {
            get {
                return ResourceManager.GetString("frmBusiness_chkEnterpriseBookingmodellist_Text", resourceCulture);
            }
        }
        public static string frmBusiness_chkEnterprisepreblockmodellist_Text {
            get {
                return ResourceManager.GetString("frmBusiness_chkEnterprisepreblockmodellist_Text", resourceCulture);
            }
        }
        public static string frmBusiness_chkExportInvoicesForAllBussines_Text {
            get {
                return ResourceManager.GetString("frmBusiness_chkExportInvoicesForAllBussines_Text", resourceCulture);
            }
        }
        public static string frmBusiness_chkInvoiceExtCheck_Text {
            get {
                return ResourceManager.GetString("frmBusiness_chkInvoiceExtCheck_Text", resourceCulture);
            }
        }
        public static string frmBusiness_chkNorwegianRegisteredCompany_Text {
            get {
                return ResourceManager.GetString("frmBusiness_chkNorwegianRegisteredCompany_Text", resourceCulture);
            }
        }
        public static string frmBusiness_chkRegistratedCompany_Text {
            get {
                return ResourceManager.GetString("frmBusiness_chkRegistratedCompany_Text", resourceCulture);
            }
        }
        public static string frmBusiness_chkRollbackFeesForeCredicare_Text {
            get {
                return ResourceManager.GetString("frmBusiness_chkRollbackFeesForeCredicare_Text", resourceCulture);
            }
        }
        public static string frmBusiness_chkSFM {
            get {
                return ResourceManager.GetString("frmBusiness_chkSFM", resourceCulture);
            }
        }
        public static string frmBusiness_chkSFMTooltip {
            get {
                return ResourceManager.GetString("frmBusiness_chkSFMTooltip", resourceCulture);
            }
        }
        public static string frmBusiness_chkUseEnterpriseEcoSettings_Text {
            get {
                return ResourceManager.GetString("frmBusiness_chkUseEnterpriseEcoSettings_Text", resourceCulture);
            }
        }
        public static string frmBusiness_chkUseKID_Text {
            get {
                return ResourceManager.GetString("frmBusiness_chkUseKID_Text", resourceCulture);
            }
        }
        public static string frmBusiness_chkUseOCR_Text {
            get {
                return ResourceManager.GetString("frmBusiness_chkUseOCR_Text", resourceCulture);
            }
        }
        public static string frmBusiness_cmdEnterprise_Text {
            get {
                return ResourceManager.GetString("frmBusiness_cmdEnterprise_Text", resourceCulture);
            }
        }
        public static string frmBusiness_cmdPanel2_Text {
            get {
                return ResourceManager.GetString("frmBusiness_cmdPanel2_Text", resourceCulture);
            }
        }
        public static string frmBusiness_cmdPanel3_Text {
            get {
                return ResourceManager.GetString("frmBusiness_cmdPanel3_Text", resourceCulture);
            }
        }
        public static string frmBusiness_cmdPanelServices_Text {
            get {
                return ResourceManager.GetString("frmBusiness_cmdPanelServices_Text", resourceCulture);
            }
        }
        public static string frmBusiness_gbExportRules_Text {
            get {
                return ResourceManager.GetString("frmBusiness_gbExportRules_Text", resourceCulture);
            }
        }
        public static string frmBusiness_grpContact_Text {
            get {
                return ResourceManager.GetString("frmBusiness_grpContact_Text", resourceCulture);
            }
        }
        public static string frmBusiness_grpDefaultTreatmentLocation_Text {
            get {
                return ResourceManager.GetString("frmBusiness_grpDefaultTreatmentLocation_Text", resourceCulture);
            }
        }
        public static string frmBusiness_grpTestWebService_Text {
            get {
                return ResourceManager.GetString("frmBusiness_grpTestWebService_Text", resourceCulture);
            }
        }
        public static string frmBusiness_lblAbsenteeFee_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblAbsenteeFee_Text", resourceCulture);
            }
        }
        public static string frmBusiness_lblAccountNumber_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblAccountNumber_Text", resourceCulture);
            }
        }
        public static string frmBusiness_lblBookingModellist_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblBookingModellist_Text", resourceCulture);
            }
        }
        public static string frmBusiness_lblBookingmodellistInternet_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblBookingmodellistInternet_Text", resourceCulture);
            }
        }
        public static string frmBusiness_lblCATShopID_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblCATShopID_Text", resourceCulture);
            }
        }
        public static string frmBusiness_lblCATTermID_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblCATTermID_Text", resourceCulture);
            }
        }
        public static string frmBusiness_lblCATType_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblCATType_Text", resourceCulture);
            }
        }
        public static string frmBusiness_lblChildAllowance_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblChildAllowance_Text", resourceCulture);
            }
        }
        public static string frmBusiness_lblClinicNo_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblClinicNo_Text", resourceCulture);
            }
        }
        public static string frmBusiness_lblCostCenter_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblCostCenter_Text", resourceCulture);
            }
        }
        public static string frmBusiness_lblDaysBeforeInterest_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblDaysBeforeInterest_Text", resourceCulture);
            }
        }
        public static string frmBusiness_lblDaysDueToReminder1_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblDaysDueToReminder1_Text", resourceCulture);
            }
        }
        public static string frmBusiness_lblDaysDueToReminder2_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblDaysDueToReminder2_Text", resourceCulture);
            }
        }
        public static string frmBusiness_lblDaysReminder_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblDaysReminder_Text", resourceCulture);
            }
        }
        public static string frmBusiness_lblDaysToDeptRecovery_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblDaysToDeptRecovery_Text", resourceCulture);
            }
        }
        public static string frmBusiness_lblDaysToDue_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblDaysToDue_Text", resourceCulture);
            }
        }
        public static string frmBusiness_lblDeptRecoveryFee_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblDeptRecoveryFee_Text", resourceCulture);
            }
        }
        public static string frmBusiness_lbleKelaAmount_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lbleKelaAmount_Text", resourceCulture);
            }
        }
        public static string frmMacro_ErrMsg_NameCannotBeEmpty {
            get {
                return ResourceManager.GetString("frmMacro_ErrMsg_NameCannotBeEmpty", resourceCulture);
            }
        }
        public static string frmMacro_Errmsg_NoTreatmentList {
            get {
                return ResourceManager.GetString("frmMacro_Errmsg_NoTreatmentList", resourceCulture);
            }
        }
        public static string frmMacro_ErrorSaving {
            get {
                return ResourceManager.GetString("frmMacro_ErrorSaving", resourceCulture);
            }
        }
        public static string frmMacro_Error_DuplicateItems {
            get {
                return ResourceManager.GetString("frmMacro_Error_DuplicateItems", resourceCulture);
            }
        }
        public static string frmMacro_Form_Text {
            get {
                return ResourceManager.GetString("frmMacro_Form_Text", resourceCulture);
            }
        }
        public static string frmMacro_HeaderGroup_CreatedBy {
            get {
                return ResourceManager.GetString("frmMacro_HeaderGroup_CreatedBy", resourceCulture);
            }
        }
        public static string frmMacro_HeaderGroup_Date {
            get {
                return ResourceManager.GetString("frmMacro_HeaderGroup_Date", resourceCulture);
            }
        }
        public static string frmMacro_HeaderGroup_Name {
            get {
                return ResourceManager.GetString("frmMacro_HeaderGroup_Name", resourceCulture);
            }
        }
        public static string frmMacro_Header_Text {
            get {
                return ResourceManager.GetString("frmMacro_Header_Text", resourceCulture);
            }
        }
        public static string frmMacro_Information_AddToTreatmentGroup {
            get {
                return ResourceManager.GetString("frmMacro_Information_AddToTreatmentGroup", resourceCulture);
            }
        }
        public static string frmMacro_MacroGroup_MacroUsedInTreatmentGroup {
            get {
                return ResourceManager.GetString("frmMacro_MacroGroup_MacroUsedInTreatmentGroup", resourceCulture);
            }
        }
        public static string frmMacro_MacroGroup_TreatmentsInGroup {
            get {
                return ResourceManager.GetString("frmMacro_MacroGroup_TreatmentsInGroup", resourceCulture);
            }
        }
        public static string frmMacro_PermissionDenied {
            get {
                return ResourceManager.GetString("frmMacro_PermissionDenied", resourceCulture);
            }
        }
        public static string frmMacro_Question_DeleteMacro {
            get {
                return ResourceManager.GetString("frmMacro_Question_DeleteMacro", resourceCulture);
            }
        }
        public static string frmMacro_Question_SelectMacroToDelete {
            get {
                return ResourceManager.GetString("frmMacro_Question_SelectMacroToDelete", resourceCulture);
            }
        }
        public static string frmMacro_ToolTips_Delete {
            get {
                return ResourceManager.GetString("frmMacro_ToolTips_Delete", resourceCulture);
            }
        }
        public static string frmMacro_ToolTips_MacroTreatmentListMinus {
            get {
                return ResourceManager.GetString("frmMacro_ToolTips_MacroTreatmentListMinus", resourceCulture);
            }
        }
        public static string frmMacro_ToolTips_MacroTreatmentListPlus {
            get {
                return ResourceManager.GetString("frmMacro_ToolTips_MacroTreatmentListPlus", resourceCulture);
            }
        }
        public static string frmMacro_ToolTips_New {
            get {
                return ResourceManager.GetString("frmMacro_ToolTips_New", resourceCulture);
            }
        }
        public static string frmMacro_ToolTips_Save {
            get {
                return ResourceManager.GetString("frmMacro_ToolTips_Save", resourceCulture);
            }
        }
        public static string frmMacro_ToolTips_TreatmentsInMacroMinus {
            get {
                return ResourceManager.GetString("frmMacro_ToolTips_TreatmentsInMacroMinus", resourceCulture);
            }
        }
        public static string frmMacro_ToolTips_TreatmentsInMacroPlus {
            get {
                return ResourceManager.GetString("frmMacro_ToolTips_TreatmentsInMacroPlus", resourceCulture);
            }
        }
        public static string frmMacro_gridTreatmentLists_Column_Group {
            get {
                return ResourceManager.GetString("frmMacro_gridTreatmentLists_Column_Group", resourceCulture);
            }
        }
        public static string frmMacro_gridTreatmentLists_Column_ListName {
            get {
                return ResourceManager.GetString("frmMacro_gridTreatmentLists_Column_ListName", resourceCulture);
            }
        }
        public static string frmMacro_gridTreatmentLists_Column_Priority {
            get {
                return ResourceManager.GetString("frmMacro_gridTreatmentLists_Column_Priority", resourceCulture);
            }
        }
        public static string frmMacro_gridTreatments_Column_Name {
            get {
                return ResourceManager.GetString("frmMacro_gridTreatments_Column_Name", resourceCulture);
            }
        }
        public static string frmMacro_gridTreatments_Column_ProductCode {
            get {
                return ResourceManager.GetString("frmMacro_gridTreatments_Column_ProductCode", resourceCulture);
            }
        }
        public static string frmMainActorBase_chkAddressDiffer_Text {
            get {
                return ResourceManager.GetString("frmMainActorBase_chkAddressDiffer_Text", resourceCulture);
            }
        }
        public static string frmMainActorBase_grbStatus_Text {
            get {
                return ResourceManager.GetString("frmMainActorBase_grbStatus_Text", resourceCulture);
            }
        }
        public static string frmMainActorBase_lblMunicipality_Text {
            get {
                return ResourceManager.GetString("frmMainActorBase_lblMunicipality_Text", resourceCulture);
            }
        }
        public static string frmMaterialArticleIDHeader {
            get {
                return ResourceManager.GetString("frmMaterialArticleIDHeader", resourceCulture);
            }
        }
        public static string frmMaterialArticleNameHeader {
            get {
                return ResourceManager.GetString("frmMaterialArticleNameHeader", resourceCulture);
            }
        }
        public static string frmMaterialArticleNumberHeader {
            get {
                return ResourceManager.GetString("frmMaterialArticleNumberHeader", resourceCulture);
            }
        }
        public static string frmMaterialBatchIDHeader {
            get {
                return ResourceManager.GetString("frmMaterialBatchIDHeader", resourceCulture);
            }
        }
        public static string frmMaterialExpireDateHeader {
            get {
                return ResourceManager.GetString("frmMaterialExpireDateHeader", resourceCulture);
            }
        }
        public static string frmMaterialGroupsHeader {
            get {
                return ResourceManager.GetString("frmMaterialGroupsHeader", resourceCulture);
            }
        }
        public static string frmMaterialInUseHeader {
            get {
                return ResourceManager.GetString("frmMaterialInUseHeader", resourceCulture);
            }
        }
        public static string frmMaterialManufacturerHeader {
            get {
                return ResourceManager.GetString("frmMaterialManufacturerHeader", resourceCulture);
            }
        }
        public static string frmMaterialManufacturingDateHeader {
            get {
                return ResourceManager.GetString("frmMaterialManufacturingDateHeader", resourceCulture);
            }
        }
        public static string frmMaterialOpusRegDateHeader {
            get {
                return ResourceManager.GetString("frmMaterialOpusRegDateHeader", resourceCulture);
            }
        }
        public static string frmMaterialPrintOutText {
            get {
                return ResourceManager.GetString("frmMaterialPrintOutText", resourceCulture);
            }
        }
        public static string frmMaterial_ConfirmDelete {
            get {
                return ResourceManager.GetString("frmMaterial_ConfirmDelete", resourceCulture);
            }
        }
        public static string frmMaterial_ResetMaterialLinkedTreatment {
            get {
                return ResourceManager.GetString("frmMaterial_ResetMaterialLinkedTreatment", resourceCulture);
            }
        }
        public static string frmMaterial_Tab_Bonding {
            get {
                return ResourceManager.GetString("frmMaterial_Tab_Bonding", resourceCulture);
            }
        }
        public static string frmMaterial_Tab_Etch {
            get {
                return ResourceManager.GetString("frmMaterial_Tab_Etch", resourceCulture);
            }
        }
        public static string frmMaterial_Text_AddBonding {
            get {
                return ResourceManager.GetString("frmMaterial_Text_AddBonding", resourceCulture);
            }
        }
        public static string frmMaterial_Text_AddCement {
            get {
                return ResourceManager.GetString("frmMaterial_Text_AddCement", resourceCulture);
            }
        }
        public static string frmMaterial_Text_AddEtch {
            get {
                return ResourceManager.GetString("frmMaterial_Text_AddEtch", resourceCulture);
            }
        }
        public static string frmMaterial_Text_AddIrrigation {
            get {
                return ResourceManager.GetString("frmMaterial_Text_AddIrrigation", resourceCulture);
            }
        }
        public static string frmMaterial_Text_AddLiner {
            get {
                return ResourceManager.GetString("frmMaterial_Text_AddLiner", resourceCulture);
            }
        }
        public static string frmMaterial_Text_AddMaterial {
            get {
                return ResourceManager.GetString("frmMaterial_Text_AddMaterial", resourceCulture);
            }
        }
        public static string frmMaterial_Text_AddSystem {
            get {
                return ResourceManager.GetString("frmMaterial_Text_AddSystem", resourceCulture);
            }
        }
        public static string frmMaterial_Text_AddTopFilling {
            get {
                return ResourceManager.GetString("frmMaterial_Text_AddTopFilling", resourceCulture);
            }
        }
        public static string frmMaterial_TreatmentGroup {
            get {
                return ResourceManager.GetString("frmMaterial_TreatmentGroup", resourceCulture);
            }
        }
        public static string frmMaterials_Tab_Cement {
            get {
                return ResourceManager.GetString("frmMaterials_Tab_Cement", resourceCulture);
            }
        }
        public static string frmMaterials_Tab_Irrigation {
            get {
                return ResourceManager.GetString("frmMaterials_Tab_Irrigation", resourceCulture);
            }
        }
        public static string frmMaterials_Tab_Liner {
            get {
                return ResourceManager.GetString("frmMaterials_Tab_Liner", resourceCulture);
            }
        }
        public static string frmMaterials_Tab_Material {
            get {
                return ResourceManager.GetString("frmMaterials_Tab_Material", resourceCulture);
            }
        }
        public static string frmMaterials_Tab_System {
            get {
                return ResourceManager.GetString("frmMaterials_Tab_System", resourceCulture);
            }
        }
        public static string frmMaterials_Tab_TopFilling {
            get {
                return ResourceManager.GetString("frmMaterials_Tab_TopFilling", resourceCulture);
            }
        }
        public static string frmMergePatientsWizard_AuditComment {
            get {
                return ResourceManager.GetString("frmMergePatientsWizard_AuditComment", resourceCulture);
            }
        }
        public static string frmMergePatientsWizard_ConfirmMerge_Header {
            get {
                return ResourceManager.GetString("frmMergePatientsWizard_ConfirmMerge_Header", resourceCulture);
            }
        }
        public static string frmMergePatientsWizard_ConfirmMerge_IntoPatient {
            get {
                return ResourceManager.GetString("frmMergePatientsWizard_ConfirmMerge_IntoPatient", resourceCulture);
            }
        }
        public static string frmMergePatientsWizard_ConfirmMerge_Question {
            get {
                return ResourceManager.GetString("frmMergePatientsWizard_ConfirmMerge_Question", resourceCulture);
            }
        }
        public static string frmMergePatientsWizard_ConfirmMerge_Warning {
            get {
                return ResourceManager.GetString("frmMergePatientsWizard_ConfirmMerge_Warning", resourceCulture);
            }
        }
        public static string frmMergePatientsWizard_JournalMovedTo {
            get {
                return ResourceManager.GetString("frmMergePatientsWizard_JournalMovedTo", resourceCulture);
            }
        }
        public static string frmMergePatientsWizard_JournalSetAsPrimary {
            get {
                return ResourceManager.GetString("frmMergePatientsWizard_JournalSetAsPrimary", resourceCulture);
            }
        }
        public static string frmMergePatientsWizard_MergeSuccess_Header {
            get {
                return ResourceManager.GetString("frmMergePatientsWizard_MergeSuccess_Header", resourceCulture);
            }
        }
        public static string frmMergePatientsWizard_Page4ConfirmSubtitle {
            get {
                return ResourceManager.GetString("frmMergePatientsWizard_Page4ConfirmSubtitle", resourceCulture);
            }
        }
        public static string frmMergePatientsWizard_Page4ConfirmTitle {
            get {
                return ResourceManager.GetString("frmMergePatientsWizard_Page4ConfirmTitle", resourceCulture);
            }
        }
        public static string frmMergePatientsWizard_Text {
            get {
                return ResourceManager.GetString("frmMergePatientsWizard_Text", resourceCulture);
            }
        }
        public static string frmMessageBox_Cancel {
            get {
                return ResourceManager.GetString("frmMessageBox_Cancel", resourceCulture);
            }
        }
        public static string frmMessageBox_OK {
            get {
                return ResourceManager.GetString("frmMessageBox_OK", resourceCulture);
            }
        }
        public static string frmNSB_ErrMsg_DateNotValid {
            get {
                return ResourceManager.GetString("frmNSB_ErrMsg_DateNotValid", resourceCulture);
            }
        }
        public static string frmNSB_NSBOpt0_Text {
            get {
                return ResourceManager.GetString("frmNSB_NSBOpt0_Text", resourceCulture);
            }
        }
        public static string frmNSB_NSBOpt1_Text {
            get {
                return ResourceManager.GetString("frmNSB_NSBOpt1_Text", resourceCulture);
            }
        }
        public static string frmNSB_NSBOpt2_Text {
            get {
                return ResourceManager.GetString("frmNSB_NSBOpt2_Text", resourceCulture);
            }
        }
        public static string frmNSB_NSBOpt3_Text {
            get {
                return ResourceManager.GetString("frmNSB_NSBOpt3_Text", resourceCulture);
            }
        }
        public static string frmNSB_NSBOpt4_Text {
            get {
                return ResourceManager.GetString("frmNSB_NSBOpt4_Text", resourceCulture);
            }
        }
        public static string frmNSB_Text {
            get {
                return ResourceManager.GetString("frmNSB_Text", resourceCulture);
            }
        }
        public static string frmNSB_label10_Text {
            get {
                return ResourceManager.GetString("frmNSB_label10_Text", resourceCulture);
            }
        }
        public static string frmNSB_label5_Text {
            get {
                return ResourceManager.GetString("frmNSB_label5_Text", resourceCulture);
            }
        }
        public static string frmNSB_label8_Text {
            get {
                return ResourceManager.GetString("frmNSB_label8_Text", resourceCulture);
            }
        }
        public static string frmNewPriceList_ChkOpenPrices_Text {
            get {
                return ResourceManager.GetString("frmNewPriceList_ChkOpenPrices_Text", resourceCulture);
            }
        }
        public static string frmNewPriceList_NameError {
            get {
                return ResourceManager.GetString("frmNewPriceList_NameError", resourceCulture);
            }
        }
        public static string frmNewPriceList_PercentMustBeNumberError {
            get {
                return ResourceManager.GetString("frmNewPriceList_PercentMustBeNumberError", resourceCulture);
            }
        }
        public static string frmNewPriceList_PercentOutOfRange {
            get {
                return ResourceManager.GetString("frmNewPriceList_PercentOutOfRange", resourceCulture);
            }
        }
        public static string frmNewPriceList_Text {
            get {
                return ResourceManager.GetString("frmNewPriceList_Text", resourceCulture);
            }
        }
        public static string frmNewPriceList_grpGeneral_Text {
            get {
                return ResourceManager.GetString("frmNewPriceList_grpGeneral_Text", resourceCulture);
            }
        }
        public static string frmNewPriceList_grpSources_Text {
            get {
                return ResourceManager.GetString("frmNewPriceList_grpSources_Text", resourceCulture);
            }
        }
        public static string frmNewPriceList_lblIncrease_Text {
            get {
                return ResourceManager.GetString("frmNewPriceList_lblIncrease_Text", resourceCulture);
            }
        }
        public static string frmNewPriceList_lblName_Text {
            get {
                return ResourceManager.GetString("frmNewPriceList_lblName_Text", resourceCulture);
            }
        }
        public static string frmNewPriceList_lblSourceList_Text {
            get {
                return ResourceManager.GetString("frmNewPriceList_lblSourceList_Text", resourceCulture);
            }
        }
        public static string frmNewPriceList_lblStartDate_Text {
            get {
                return ResourceManager.GetString("frmNewPriceList_lblStartDate_Text", resourceCulture);
            }
        }
        public static string frmOfficeSettings_Text {
            get {
                return ResourceManager.GetString("frmOfficeSettings_Text", resourceCulture);
            }
        }
        public static string frmOrganization_lblEnterpriseName_Text {
            get {
                return ResourceManager.GetString("frmOrganization_lblEnterpriseName_Text", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportErrors_Date {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportErrors_Date", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportErrors_Description {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportErrors_Description", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportErrors_ErrorText {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportErrors_ErrorText", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportErrors_Text {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportErrors_Text", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_AutoDeleteGuardians {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_AutoDeleteGuardians", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_AutomaticImport {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_AutomaticImport", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_CheckSettingsExternalServiceSSB {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_CheckSettingsExternalServiceSSB", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_Close {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Close", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_EnableFullSync {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_EnableFullSync", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_EnableFullSync_ToolTip {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_EnableFullSync_ToolTip", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_Friday {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Friday", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_Header {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Header", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_InactiveEmployeeFound {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_InactiveEmployeeFound", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_IncorrectAgeSelection {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_IncorrectAgeSelection", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_ManualFullSync {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_ManualFullSync", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_Monday {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Monday", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_NewPatient {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_NewPatient", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_NewPatient_ToolTip {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_NewPatient_ToolTip", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_QuestionManualFullSync {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_QuestionManualFullSync", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_Saturday {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Saturday", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_Save {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Save", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_StartTime {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_StartTime", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_Sunday {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Sunday", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_SyncError {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_SyncError", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_SyncInProgress {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_SyncInProgress", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_Thursday {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Thursday", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_Tuesday {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Tuesday", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_UpdateInfo {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_UpdateInfo", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_Wednesday {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_Wednesday", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_btnClearErrors {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_btnClearErrors", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_btnStopSync {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_btnStopSync", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_btnStopSyncInfo {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_btnStopSyncInfo", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_btnViewErrors {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_btnViewErrors", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_grpAgeGroup {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_grpAgeGroup", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_grpInfo {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_grpInfo", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_lblFullSync {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_lblFullSync", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_lblServiceEnd {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_lblServiceEnd", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_lblServiceStart {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_lblServiceStart", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_lblTo {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_lblTo", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_optAge {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_optAge", resourceCulture);
            }
        }
        public static string frmPRIVILIXImportSettings_optAll {
            get {
                return ResourceManager.GetString("frmPRIVILIXImportSettings_optAll", resourceCulture);
            }
        }
        public static string ctrlComputer_Activate {
            get {
                return ResourceManager.GetString("ctrlComputer_Activate", resourceCulture);
            }
        }
        public static string ctrlComputer_Activate_ToolTip {
            get {
                return ResourceManager.GetString("ctrlComputer_Activate_ToolTip", resourceCulture);
            }
        }
        public static string ctrlComputer_ClearAllSettings {
            get {
                return ResourceManager.GetString("ctrlComputer_ClearAllSettings", resourceCulture);
            }
        }
        public static string ctrlComputer_ClearAllSettings_ToolTip {
            get {
                return ResourceManager.GetString("ctrlComputer_ClearAllSettings_ToolTip", resourceCulture);
            }
        }
        public static string ctrlComputer_Delete_ToolTip {
            get {
                return ResourceManager.GetString("ctrlComputer_Delete_ToolTip", resourceCulture);
            }
        }
        public static string ctrlComputer_InactivateAndClearSettings {
            get {
                return ResourceManager.GetString("ctrlComputer_InactivateAndClearSettings", resourceCulture);
            }
        }
        public static string ctrlComputer_NotUniqueAliasName {
            get {
                return ResourceManager.GetString("ctrlComputer_NotUniqueAliasName", resourceCulture);
            }
        }
        public static string ctrlComputer_NotUniqueComputerName {
            get {
                return ResourceManager.GetString("ctrlComputer_NotUniqueComputerName", resourceCulture);
            }
        }
        public static string ctrlComputer_NotValidEmptyAliasName {
            get {
                return ResourceManager.GetString("ctrlComputer_NotValidEmptyAliasName", resourceCulture);
            }
        }
        public static string ctrlComputer_NotValidEmptyComputerName {
            get {
                return ResourceManager.GetString("ctrlComputer_NotValidEmptyComputerName", resourceCulture);
            }
        }
        public static string ctrlComputer_OkToInactivateOrClearSettings {
            get {
                return ResourceManager.GetString("ctrlComputer_OkToInactivateOrClearSettings", resourceCulture);
            }
        }
        public static string ctrlComputer_lblAliasName_Text {
            get {
                return ResourceManager.GetString("ctrlComputer_lblAliasName_Text", resourceCulture);
            }
        }
        public static string frmPatient_CertificateNrDemanded {
            get {
                return ResourceManager.GetString("frmPatient_CertificateNrDemanded", resourceCulture);
            }
        }
        public static string frmPatient_CertificateNrNotValid {
            get {
                return ResourceManager.GetString("frmPatient_CertificateNrNotValid", resourceCulture);
            }
        }
        public static string frmPatient_SpecialConditionDemanded {
            get {
                return ResourceManager.GetString("frmPatient_SpecialConditionDemanded", resourceCulture);
            }
        }
    }
}
