namespace OPUS.UI.Main.Properties {
    public partial class Resources {
        
        public static string frmExternalService_MaskinportenKeyLoaded {
            get {
                return ResourceManager.GetString("frmExternalService_MaskinportenKeyLoaded", resourceCulture);
            }
        }
        
        public static string frmExternalService_SaveQuestion {
            get {
                return ResourceManager.GetString("frmExternalService_SaveQuestion", resourceCulture);
            }
        }
        
        public static string frmExternalService_Text {
            get {
                return ResourceManager.GetString("frmExternalService_Text", resourceCulture);
            }
        }
        
        public static string frmExternalUser_btnNextPage_Text {
            get {
                return ResourceManager.GetString("frmExternalUser_btnNextPage_Text", resourceCulture);
            }
        }
        
        public static string frmExternalUser_btnPrevPage_Text {
            get {
                return ResourceManager.GetString("frmExternalUser_btnPrevPage_Text", resourceCulture);
            }
        }
        
        public static string frmExternalUser_btnSearch_Text {
            get {
                return ResourceManager.GetString("frmExternalUser_btnSearch_Text", resourceCulture);
            }
        }
        
        public static string frmExternalUser_grpBoxUserInfo_Text {
            get {
                return ResourceManager.GetString("frmExternalUser_grpBoxUserInfo_Text", resourceCulture);
            }
        }
        
        public static string frmExternalUser_grpBoxUsers_Text {
            get {
                return ResourceManager.GetString("frmExternalUser_grpBoxUsers_Text", resourceCulture);
            }
        }
        
        public static string frmExternalUser_lblDescpription_Text {
            get {
                return ResourceManager.GetString("frmExternalUser_lblDescpription_Text", resourceCulture);
            }
        }
        
        public static string frmExternalUser_lblDisplayName_Text {
            get {
                return ResourceManager.GetString("frmExternalUser_lblDisplayName_Text", resourceCulture);
            }
        }
        
        public static string frmExternalUser_lblDomains_Text {
            get {
                return ResourceManager.GetString("frmExternalUser_lblDomains_Text", resourceCulture);
            }
        }
        
        public static string frmExternalUser_lblEmail_Text {
            get {
                return ResourceManager.GetString("frmExternalUser_lblEmail_Text", resourceCulture);
            }
        }
        
        public static string frmExternalUser_lblGivenName_Text {
            get {
                return ResourceManager.GetString("frmExternalUser_lblGivenName_Text", resourceCulture);
            }
        }
        
        public static string frmExternalUser_lblOU_Text {
            get {
                return ResourceManager.GetString("frmExternalUser_lblOU_Text", resourceCulture);
            }
        }
        
        public static string frmExternalUser_lblPage_Text {
            get {
                return ResourceManager.GetString("frmExternalUser_lblPage_Text", resourceCulture);
            }
        }
        
        public static string frmExternalUser_lblSubOu_Text {
            get {
                return ResourceManager.GetString("frmExternalUser_lblSubOu_Text", resourceCulture);
            }
        }
        
        public static string frmExternalUser_lblSurName_Text {
            get {
                return ResourceManager.GetString("frmExternalUser_lblSurName_Text", resourceCulture);
            }
        }
        
        public static string frmExternalUser_msgRetriveFailed {
            get {
                return ResourceManager.GetString("frmExternalUser_msgRetriveFailed", resourceCulture);
            }
        }
        
        public static string frmExternalUser_tboDesc_Text {
            get {
                return ResourceManager.GetString("frmExternalUser_tboDesc_Text", resourceCulture);
            }
        }
        
        public static string frmExternalUser_txtBoxEmail_Text {
            get {
                return ResourceManager.GetString("frmExternalUser_txtBoxEmail_Text", resourceCulture);
            }
        }
        
        public static string frmExternalUser_txtDisplayName_Text {
            get {
                return ResourceManager.GetString("frmExternalUser_txtDisplayName_Text", resourceCulture);
            }
        }
        
        public static string frmFilter_Text {
            get {
                return ResourceManager.GetString("frmFilter_Text", resourceCulture);
            }
        }
        
        public static string frmFirmBase_fraEmployee_Text {
            get {
                return ResourceManager.GetString("frmFirmBase_fraEmployee_Text", resourceCulture);
            }
        }
        
        public static string frmFirmBase_fraFirmBaseNo_Text {
            get {
                return ResourceManager.GetString("frmFirmBase_fraFirmBaseNo_Text", resourceCulture);
            }
        }
        
        public static string frmFirmBase_grbStatus_Text {
            get {
                return ResourceManager.GetString("frmFirmBase_grbStatus_Text", resourceCulture);
            }
        }
        
        public static string frmFirmBase_grpVip_Text {
            get {
                return ResourceManager.GetString("frmFirmBase_grpVip_Text", resourceCulture);
            }
        }
        
        public static string frmFMNotifications_btnSearch {
            get {
                return ResourceManager.GetString("frmFMNotifications_btnSearch", resourceCulture);
            }
        }
        
        public static string frmFMNotifications_chkAdministrationNotifications_Text {
            get {
                return ResourceManager.GetString("frmFMNotifications_chkAdministrationNotifications_Text", resourceCulture);
            }
        }
        
        public static string frmFMNotifications_colNotHandled_Text {
            get {
                return ResourceManager.GetString("frmFMNotifications_colNotHandled_Text", resourceCulture);
            }
        }
        
        public static string frmFMNotifications_colNotification_Text {
            get {
                return ResourceManager.GetString("frmFMNotifications_colNotification_Text", resourceCulture);
            }
        }
        
        public static string frmFMNotifications_colPatient_Text {
            get {
                return ResourceManager.GetString("frmFMNotifications_colPatient_Text", resourceCulture);
            }
        }
        
        public static string frmFMNotifications_colSender_Text {
            get {
                return ResourceManager.GetString("frmFMNotifications_colSender_Text", resourceCulture);
            }
        }
        
        public static string frmFMNotifications_colSsn_Text {
            get {
                return ResourceManager.GetString("frmFMNotifications_colSsn_Text", resourceCulture);
            }
        }
        
        public static string frmFMNotifications_grpSelection_Text {
            get {
                return ResourceManager.GetString("frmFMNotifications_grpSelection_Text", resourceCulture);
            }
        }
        
        public static string frmFMNotifications_Text {
            get {
                return ResourceManager.GetString("frmFMNotifications_Text", resourceCulture);
            }
        }
        
        public static string frmForeignSocialSecurity_CloseDocument {
            get {
                return ResourceManager.GetString("frmForeignSocialSecurity_CloseDocument", resourceCulture);
            }
        }
        
        public static string frmForeignSocialSecurity_ControlDate {
            get {
                return ResourceManager.GetString("frmForeignSocialSecurity_ControlDate", resourceCulture);
            }
        }
        
        public static string frmForeignSocialSecurity_Country {
            get {
                return ResourceManager.GetString("frmForeignSocialSecurity_Country", resourceCulture);
            }
        }
        
        public static string frmForeignSocialSecurity_Delete {
            get {
                return ResourceManager.GetString("frmForeignSocialSecurity_Delete", resourceCulture);
            }
        }
        
        public static string frmForeignSocialSecurity_Details {
            get {
                return ResourceManager.GetString("frmForeignSocialSecurity_Details", resourceCulture);
            }
        }
        
        public static string frmForeignSocialSecurity_Document {
            get {
                return ResourceManager.GetString("frmForeignSocialSecurity_Document", resourceCulture);
            }
        }
        
        public static string frmForeignSocialSecurity_Documents {
            get {
                return ResourceManager.GetString("frmForeignSocialSecurity_Documents", resourceCulture);
            }
        }
        
        public static string frmForeignSocialSecurity_DocumentType {
            get {
                return ResourceManager.GetString("frmForeignSocialSecurity_DocumentType", resourceCulture);
            }
        }
        
        public static string frmForeignSocialSecurity_Empty {
            get {
                return ResourceManager.GetString("frmForeignSocialSecurity_Empty", resourceCulture);
            }
        }
        
        public static string frmForeignSocialSecurity_IdStatus {
            get {
                return ResourceManager.GetString("frmForeignSocialSecurity_IdStatus", resourceCulture);
            }
        }
        
        public static string frmForeignSocialSecurity_IsCurrent {
            get {
                return ResourceManager.GetString("frmForeignSocialSecurity_IsCurrent", resourceCulture);
            }
        }
        
        public static string frmForeignSocialSecurity_Nation {
            get {
                return ResourceManager.GetString("frmForeignSocialSecurity_Nation", resourceCulture);
            }
        }
        
        public static string frmForeignSocialSecurity_NewDocument {
            get {
                return ResourceManager.GetString("frmForeignSocialSecurity_NewDocument", resourceCulture);
            }
        }
        
        public static string frmForeignSocialSecurity_NoSelection {
            get {
                return ResourceManager.GetString("frmForeignSocialSecurity_NoSelection", resourceCulture);
            }
        }
        
        public static string frmForeignSocialSecurity_ReadOnly {
            get {
                return ResourceManager.GetString("frmForeignSocialSecurity_ReadOnly", resourceCulture);
            }
        }
        
        public static string frmForeignSocialSecurity_Registered {
            get {
                return ResourceManager.GetString("frmForeignSocialSecurity_Registered", resourceCulture);
            }
        }
        
        public static string frmForeignSocialSecurity_Save {
            get {
                return ResourceManager.GetString("frmForeignSocialSecurity_Save", resourceCulture);
            }
        }
        
        public static string frmForeignSocialSecurity_SaveWithWarnings {
            get {
                return ResourceManager.GetString("frmForeignSocialSecurity_SaveWithWarnings", resourceCulture);
            }
        }
        
        public static string frmForeignSocialSecurity_SetCurrent {
            get {
                return ResourceManager.GetString("frmForeignSocialSecurity_SetCurrent", resourceCulture);
            }
        }
        
        public static string frmForeignSocialSecurity_Status {
            get {
                return ResourceManager.GetString("frmForeignSocialSecurity_Status", resourceCulture);
            }
        }
        
        public static string frmGroups_errMsg_NoItemsSelected {
            get {
                return ResourceManager.GetString("frmGroups_errMsg_NoItemsSelected", resourceCulture);
            }
        }
        
        public static string frmGroups_lblOrtho_Text {
            get {
                return ResourceManager.GetString("frmGroups_lblOrtho_Text", resourceCulture);
            }
        }
        
        public static string frmGroups_lblOther_Text {
            get {
                return ResourceManager.GetString("frmGroups_lblOther_Text", resourceCulture);
            }
        }
        
        public static string frmGroups_lblSurfaceRelated_Text {
            get {
                return ResourceManager.GetString("frmGroups_lblSurfaceRelated_Text", resourceCulture);
            }
        }
        
        public static string frmGroups_lblToothRelated_Text {
            get {
                return ResourceManager.GetString("frmGroups_lblToothRelated_Text", resourceCulture);
            }
        }
        
        public static string frmGroups_Text {
            get {
                return ResourceManager.GetString("frmGroups_Text", resourceCulture);
            }
        }
        
        public static string frmGuardian_Text {
            get {
                return ResourceManager.GetString("frmGuardian_Text", resourceCulture);
            }
        }
        
        public static string frmGuardians_chkEconomicResp_Text {
            get {
                return ResourceManager.GetString("frmGuardians_chkEconomicResp_Text", resourceCulture);
            }
        }
        
        public static string frmGuardians_opusCheckBox1_Text {
            get {
                return ResourceManager.GetString("frmGuardians_opusCheckBox1_Text", resourceCulture);
            }
        }
        
        public static string frmHealthID_CertificateAlreadyLoaded {
            get {
                return ResourceManager.GetString("frmHealthID_CertificateAlreadyLoaded", resourceCulture);
            }
        }
        
        public static string frmHealthID_HealthIDLoaded {
            get {
                return ResourceManager.GetString("frmHealthID_HealthIDLoaded", resourceCulture);
            }
        }
        
        public static string frmHealthID_InvalidHealthID {
            get {
                return ResourceManager.GetString("frmHealthID_InvalidHealthID", resourceCulture);
            }
        }
        
        public static string frmHealthID_lblAuthorizationURL {
            get {
                return ResourceManager.GetString("frmHealthID_lblAuthorizationURL", resourceCulture);
            }
        }
        
        public static string frmHealthID_lblClientName {
            get {
                return ResourceManager.GetString("frmHealthID_lblClientName", resourceCulture);
            }
        }
        
        public static string frmHealthID_lblHealthID {
            get {
                return ResourceManager.GetString("frmHealthID_lblHealthID", resourceCulture);
            }
        }
        
        public static string frmHealthID_lblSupportedServices {
            get {
                return ResourceManager.GetString("frmHealthID_lblSupportedServices", resourceCulture);
            }
        }
        
        public static string frmHealthID_lblUploadedDate {
            get {
                return ResourceManager.GetString("frmHealthID_lblUploadedDate", resourceCulture);
            }
        }
        
        public static string frmHealthID_Text {
            get {
                return ResourceManager.GetString("frmHealthID_Text", resourceCulture);
            }
        }
        
        public static string frmHealthID_UploadedDateUnknown {
            get {
                return ResourceManager.GetString("frmHealthID_UploadedDateUnknown", resourceCulture);
            }
        }
        
        public static string frmImportFolkeregister_Information_FilteringReady {
            get {
                return ResourceManager.GetString("frmImportFolkeregister_Information_FilteringReady", resourceCulture);
            }
        }
        
        public static string frmInvoicingReferenceNumber_lblRefNo_Text {
            get {
                return ResourceManager.GetString("frmInvoicingReferenceNumber_lblRefNo_Text", resourceCulture);
            }
        }
        
        public static string frmInvoicingReferenceNumber_MessageChooseKID_Text {
            get {
                return ResourceManager.GetString("frmInvoicingReferenceNumber_MessageChooseKID_Text", resourceCulture);
            }
        }
        
        public static string frmInvoicingReferenceNumber_MessageChooseOCR_Text {
            get {
                return ResourceManager.GetString("frmInvoicingReferenceNumber_MessageChooseOCR_Text", resourceCulture);
            }
        }
        
        public static string frmInvoicingReferenceNumber_Text {
            get {
                return ResourceManager.GetString("frmInvoicingReferenceNumber_Text", resourceCulture);
            }
        }
        
        public static string frmLicenseProfile_cmdClassic_Text {
            get {
                return ResourceManager.GetString("frmLicenseProfile_cmdClassic_Text", resourceCulture);
            }
        }
        
        public static string frmLicenseProfile_cmdCreateLicense_Text {
            get {
                return ResourceManager.GetString("frmLicenseProfile_cmdCreateLicense_Text", resourceCulture);
            }
        }
        
        public static string frmLicenseProfile_cmdCurrentVersion_Text {
            get {
                return ResourceManager.GetString("frmLicenseProfile_cmdCurrentVersion_Text", resourceCulture);
            }
        }
        
        public static string frmLicenseProfile_lblComputers_Text {
            get {
                return ResourceManager.GetString("frmLicenseProfile_lblComputers_Text", resourceCulture);
            }
        }
        
        public static string frmLicenseProfile_lblLastModifiedCaption_Text {
            get {
                return ResourceManager.GetString("frmLicenseProfile_lblLastModifiedCaption_Text", resourceCulture);
            }
        }
        
        public static string frmLicenseProfile_lblMaxProviders_Text {
            get {
                return ResourceManager.GetString("frmLicenseProfile_lblMaxProviders_Text", resourceCulture);
            }
        }
        
        public static string frmLicenseProfile_opusLabel1_Text {
            get {
                return ResourceManager.GetString("frmLicenseProfile_opusLabel1_Text", resourceCulture);
            }
        }
        
        public static string frmLicenseProfile_opusLabel3_Text {
            get {
                return ResourceManager.GetString("frmLicenseProfile_opusLabel3_Text", resourceCulture);
            }
        }
        
        public static string frmLicenseProfile_opusLabel4_Text {
            get {
                return ResourceManager.GetString("frmLicenseProfile_opusLabel4_Text", resourceCulture);
            }
        }
        
        public static string frmLicenseProfile_tabCompEmp_Text {
            get {
                return ResourceManager.GetString("frmLicenseProfile_tabCompEmp_Text", resourceCulture);
            }
        }
        
        public static string frmLicenseProfile_tabPermApp_Text {
            get {
                return ResourceManager.GetString("frmLicenseProfile_tabPermApp_Text", resourceCulture);
            }
        }
        
        public static string frmLicenseProfile_tabPermComp_Text {
            get {
                return ResourceManager.GetString("frmLicenseProfile_tabPermComp_Text", resourceCulture);
            }
        }
        
        public static string frmLicenseProfile_tabPermEmp_Text {
            get {
                return ResourceManager.GetString("frmLicenseProfile_tabPermEmp_Text", resourceCulture);
            }
        }
        
        public static string frmLicenseProfile_Text_Text {
            get {
                return ResourceManager.GetString("frmLicenseProfile_Text_Text", resourceCulture);
            }
        }
        
        public static string frmLogin_CardUserAlreadyLoggedIn {
            get {
                return ResourceManager.GetString("frmLogin_CardUserAlreadyLoggedIn", resourceCulture);
            }
        }
        
        public static string frmLogin_chkLicense_Text {
            get {
                return ResourceManager.GetString("frmLogin_chkLicense_Text", resourceCulture);
            }
        }
        
        public static string frmLogin_cmdCreateDB_Text {
            get {
                return ResourceManager.GetString("frmLogin_cmdCreateDB_Text", resourceCulture);
            }
        }
        
        public static string frmLogin_cmdGetDatabases_Text {
            get {
                return ResourceManager.GetString("frmLogin_cmdGetDatabases_Text", resourceCulture);
            }
        }
        
        public static string frmLogin_cmdGetDatabaseServers_Text {
            get {
                return ResourceManager.GetString("frmLogin_cmdGetDatabaseServers_Text", resourceCulture);
            }
        }
        
        public static string frmLogin_groupServer_Text {
            get {
                return ResourceManager.GetString("frmLogin_groupServer_Text", resourceCulture);
            }
        }
        
        public static string frmLogin_groupUser_Text {
            get {
                return ResourceManager.GetString("frmLogin_groupUser_Text", resourceCulture);
            }
        }
        
        public static string frmLogin_InsertPKI {
            get {
                return ResourceManager.GetString("frmLogin_InsertPKI", resourceCulture);
            }
        }
        
        public static string frmLogin_lblDatabase_Text {
            get {
                return ResourceManager.GetString("frmLogin_lblDatabase_Text", resourceCulture);
            }
        }
        
        public static string frmLogin_lblDatabaseServer_Text {
            get {
                return ResourceManager.GetString("frmLogin_lblDatabaseServer_Text", resourceCulture);
            }
        }
        
        public static string frmLogin_lblToLoginWithPKIInsertCard {
            get {
                return ResourceManager.GetString("frmLogin_lblToLoginWithPKIInsertCard", resourceCulture);
            }
        }
        
        public static string frmLogin_mnuRemoteSupport_Text {
            get {
                return ResourceManager.GetString("frmLogin_mnuRemoteSupport_Text", resourceCulture);
            }
        }
        
        public static string frmLogin_mnuRepairDatabase {
            get {
                return ResourceManager.GetString("frmLogin_mnuRepairDatabase", resourceCulture);
            }
        }
        
        public static string frmLogin_NotRequiredAccess {
            get {
                return ResourceManager.GetString("frmLogin_NotRequiredAccess", resourceCulture);
            }
        }
        
        public static string frmLogin_OfficeManager {
            get {
                return ResourceManager.GetString("frmLogin_OfficeManager", resourceCulture);
            }
        }
        
        public static string frmLogin_OnlyPKILogin {
            get {
                return ResourceManager.GetString("frmLogin_OnlyPKILogin", resourceCulture);
            }
        }
        
        public static string frmLogin_passwordHasExpired_Text {
            get {
                return ResourceManager.GetString("frmLogin_passwordHasExpired_Text", resourceCulture);
            }
        }
        
        public static string frmLogin_resBackupStatus_NoBackup {
            get {
                return ResourceManager.GetString("frmLogin_resBackupStatus_NoBackup", resourceCulture);
            }
        }
        
        public static string frmLogin_resBackupStatus_NoBackupWarning {
            get {
                return ResourceManager.GetString("frmLogin_resBackupStatus_NoBackupWarning", resourceCulture);
            }
        }
        
        public static string frmLogin_resBackupStatus_NoValidBackup {
            get {
                return ResourceManager.GetString("frmLogin_resBackupStatus_NoValidBackup", resourceCulture);
            }
        }
        
        public static string frmLogin_resBackupStatus_OldBackup {
            get {
                return ResourceManager.GetString("frmLogin_resBackupStatus_OldBackup", resourceCulture);
            }
        }
        
        public static string frmLogin_resBackupStatus_OldBackupWarning {
            get {
                return ResourceManager.GetString("frmLogin_resBackupStatus_OldBackupWarning", resourceCulture);
            }
        }
        
        public static string frmLogin_resBackupStatus_Text {
            get {
                return ResourceManager.GetString("frmLogin_resBackupStatus_Text", resourceCulture);
            }
        }
        
        public static string frmLogin_resCapsLockOn {
            get {
                return ResourceManager.GetString("frmLogin_resCapsLockOn", resourceCulture);
            }
        }
        
        public static string frmLogin_resChangeLanguage {
            get {
                return ResourceManager.GetString("frmLogin_resChangeLanguage", resourceCulture);
            }
        }
        
        public static string frmLogin_resDatabaseConnectionFailed {
            get {
                return ResourceManager.GetString("frmLogin_resDatabaseConnectionFailed", resourceCulture);
            }
        }
        
        public static string frmLogin_resDatabaseConversionFailed {
            get {
                return ResourceManager.GetString("frmLogin_resDatabaseConversionFailed", resourceCulture);
            }
        }
        
        public static string frmLogin_resDatabaseLicenseFailed {
            get {
                return ResourceManager.GetString("frmLogin_resDatabaseLicenseFailed", resourceCulture);
            }
        }
        
        public static string frmLogin_resDatabaseLicenseMissing {
            get {
                return ResourceManager.GetString("frmLogin_resDatabaseLicenseMissing", resourceCulture);
            }
        }
        
        public static string frmLogin_resDatabaseLoginFailed {
            get {
                return ResourceManager.GetString("frmLogin_resDatabaseLoginFailed", resourceCulture);
            }
        }
        
        public static string frmLogin_resDatabaseMismatch {
            get {
                return ResourceManager.GetString("frmLogin_resDatabaseMismatch", resourceCulture);
            }
        }
        
        public static string frmLogin_resDatabaseServerDoesNotExist {
            get {
                return ResourceManager.GetString("frmLogin_resDatabaseServerDoesNotExist", resourceCulture);
            }
        }
        
        public static string frmLogin_resDatabaseUpgradeFailed {
            get {
                return ResourceManager.GetString("frmLogin_resDatabaseUpgradeFailed", resourceCulture);
            }
        }
        
        public static string frmLogin_resDBStatus_KassaDBConvertWhitoutData {
            get {
                return ResourceManager.GetString("frmLogin_resDBStatus_KassaDBConvertWhitoutData", resourceCulture);
            }
        }
        
        public static string frmLogin_resDBStatus_KassaDBNotConvertedAndNotFoundInReg {
            get {
                return ResourceManager.GetString("frmLogin_resDBStatus_KassaDBNotConvertedAndNotFoundInReg", resourceCulture);
            }
        }
        
        public static string frmLogin_resDBStatus_Locked {
            get {
                return ResourceManager.GetString("frmLogin_resDBStatus_Locked", resourceCulture);
            }
        }
        
        public static string frmLogin_resDBStatus_NeedUpdate {
            get {
                return ResourceManager.GetString("frmLogin_resDBStatus_NeedUpdate", resourceCulture);
            }
        }
        
        public static string frmLogin_resDBStatus_NoOpusDB {
            get {
                return ResourceManager.GetString("frmLogin_resDBStatus_NoOpusDB", resourceCulture);
            }
        }
        
        public static string frmLogin_resDBStatus_OldOpusDB {
            get {
                return ResourceManager.GetString("frmLogin_resDBStatus_OldOpusDB", resourceCulture);
            }
        }
        
        public static string frmLogin_resDBStatus_TooOldOpusDB {
            get {
                return ResourceManager.GetString("frmLogin_resDBStatus_TooOldOpusDB", resourceCulture);
            }
        }
        
        public static string frmLogin_resDBStatus_UnknownDBVer {
            get {
                return ResourceManager.GetString("frmLogin_resDBStatus_UnknownDBVer", resourceCulture);
            }
        }
        
        public static string frmLogin_resDBStatus_UnsolvedErrors {
            get {
                return ResourceManager.GetString("frmLogin_resDBStatus_UnsolvedErrors", resourceCulture);
            }
        }
        
        public static string frmLogin_resDBStatus_UnsupportedOpusVersion {
            get {
                return ResourceManager.GetString("frmLogin_resDBStatus_UnsupportedOpusVersion", resourceCulture);
            }
        }
        
        public static string frmLogin_resDBStatus_VersionToHigh {
            get {
                return ResourceManager.GetString("frmLogin_resDBStatus_VersionToHigh", resourceCulture);
            }
        }
        
        public static string frmLogin_resEmergencyLoginCheckMissing {
            get {
                return ResourceManager.GetString("frmLogin_resEmergencyLoginCheckMissing", resourceCulture);
            }
        }
        
        public static string frmLogin_resEmergencyLoginWarning1 {
            get {
                return ResourceManager.GetString("frmLogin_resEmergencyLoginWarning1", resourceCulture);
            }
        }
        
        public static string frmLogin_resEmergencyLoginWarning2 {
            get {
                return ResourceManager.GetString("frmLogin_resEmergencyLoginWarning2", resourceCulture);
            }
        }
        
        public static string frmLogin_resEmergencyLoginWarning3 {
            get {
                return ResourceManager.GetString("frmLogin_resEmergencyLoginWarning3", resourceCulture);
            }
        }
        
        public static string frmLogin_resManageRoller {
            get {
                return ResourceManager.GetString("frmLogin_resManageRoller", resourceCulture);
            }
        }
        
        public static string frmLogin_resManageUsers {
            get {
                return ResourceManager.GetString("frmLogin_resManageUsers", resourceCulture);
            }
        }
        
        public static string frmLogin_resManageUsersFailed {
            get {
                return ResourceManager.GetString("frmLogin_resManageUsersFailed", resourceCulture);
            }
        }
        
        public static string frmLogin_resNotActive {
            get {
                return ResourceManager.GetString("frmLogin_resNotActive", resourceCulture);
            }
        }
        
        public static string frmLogin_resNotValidated {
            get {
                return ResourceManager.GetString("frmLogin_resNotValidated", resourceCulture);
            }
        }
        
        public static string frmLogin_resResetOpusDatabaseUser {
            get {
                return ResourceManager.GetString("frmLogin_resResetOpusDatabaseUser", resourceCulture);
            }
        }
        
        public static string frmLogin_resResetOpusDatabaseUserConnectionFailed {
            get {
                return ResourceManager.GetString("frmLogin_resResetOpusDatabaseUserConnectionFailed", resourceCulture);
            }
        }
        
        public static string frmLogin_resResetOpusDatabaseUserCreateFailed {
            get {
                return ResourceManager.GetString("frmLogin_resResetOpusDatabaseUserCreateFailed", resourceCulture);
            }
        }
        
        public static string frmLogin_resResetOpusDatabaseUserFailed {
            get {
                return ResourceManager.GetString("frmLogin_resResetOpusDatabaseUserFailed", resourceCulture);
            }
        }
        
        public static string frmLogin_resResetOpusDatabaseUserFailedSqlError {
            get {
                return ResourceManager.GetString("frmLogin_resResetOpusDatabaseUserFailedSqlError", resourceCulture);
            }
        }
        
        public static string frmLogin_resResetOpusDatabaseUserLoginFailed {
            get {
                return ResourceManager.GetString("frmLogin_resResetOpusDatabaseUserLoginFailed", resourceCulture);
            }
        }
        
        public static string frmLogin_resResetOpusDatabaseUserSaveFailed {
            get {
                return ResourceManager.GetString("frmLogin_resResetOpusDatabaseUserSaveFailed", resourceCulture);
            }
        }
        
        public static string frmLogin_resResetOpusDatabaseUserSelectFailed {
            get {
                return ResourceManager.GetString("frmLogin_resResetOpusDatabaseUserSelectFailed", resourceCulture);
            }
        }
        
        public static string frmLogin_resSelectDatabases {
            get {
                return ResourceManager.GetString("frmLogin_resSelectDatabases", resourceCulture);
            }
        }
        
        public static string frmLogin_resSelectDatabasesCreateLoginFailed {
            get {
                return ResourceManager.GetString("frmLogin_resSelectDatabasesCreateLoginFailed", resourceCulture);
            }
        }
        
        public static string frmLogin_resSelectDatabasesDbDeleteFailed {
            get {
                return ResourceManager.GetString("frmLogin_resSelectDatabasesDbDeleteFailed", resourceCulture);
            }
        }
        
        public static string frmLogin_resSelectDatabasesDbLoginFailed {
            get {
                return ResourceManager.GetString("frmLogin_resSelectDatabasesDbLoginFailed", resourceCulture);
            }
        }
        
        public static string frmLogin_resSelectDatabasesFailed {
            get {
                return ResourceManager.GetString("frmLogin_resSelectDatabasesFailed", resourceCulture);
            }
        }
        
        public static string frmLogin_resSelectDatabasesFailedAccountExists {
            get {
                return ResourceManager.GetString("frmLogin_resSelectDatabasesFailedAccountExists", resourceCulture);
            }
        }
        
        public static string frmLogin_resSelectDatabasesFailedLoginFailed {
            get {
                return ResourceManager.GetString("frmLogin_resSelectDatabasesFailedLoginFailed", resourceCulture);
            }
        }
        
        public static string frmLogin_resSelectDatabasesFailedNoDbs {
            get {
                return ResourceManager.GetString("frmLogin_resSelectDatabasesFailedNoDbs", resourceCulture);
            }
        }
        
        public static string frmLogin_resSelectDatabasesFailedSqlError {
            get {
                return ResourceManager.GetString("frmLogin_resSelectDatabasesFailedSqlError", resourceCulture);
            }
        }
        
        public static string frmLogin_resSmoFunctionNotAvailable {
            get {
                return ResourceManager.GetString("frmLogin_resSmoFunctionNotAvailable", resourceCulture);
            }
        }
        
        public static string frmLogin_resTestSystem_Warning {
            get {
                return ResourceManager.GetString("frmLogin_resTestSystem_Warning", resourceCulture);
            }
        }
        
        public static string frmLogin_sqlserverVersionErrorEDIPopup {
            get {
                return ResourceManager.GetString("frmLogin_sqlserverVersionErrorEDIPopup", resourceCulture);
            }
        }
        
        public static string frmLogin_sqlserverVersionErrorPopup {
            get {
                return ResourceManager.GetString("frmLogin_sqlserverVersionErrorPopup", resourceCulture);
            }
        }
        
        public static string frmLogin_ToManyFailedLogins {
            get {
                return ResourceManager.GetString("frmLogin_ToManyFailedLogins", resourceCulture);
            }
        }
        
        public static string frmLogin_UserNotInUserGroup {
            get {
                return ResourceManager.GetString("frmLogin_UserNotInUserGroup", resourceCulture);
            }
        }
        
        public static string frmLoginSqlDirect_groupLoginType_Text {
            get {
                return ResourceManager.GetString("frmLoginSqlDirect_groupLoginType_Text", resourceCulture);
            }
        }
        
        public static string frmLoginSqlDirect_optSqlLogin_Text {
            get {
                return ResourceManager.GetString("frmLoginSqlDirect_optSqlLogin_Text", resourceCulture);
            }
        }
        
        public static string frmLoginSqlDirect_optWindowsLogin_Text {
            get {
                return ResourceManager.GetString("frmLoginSqlDirect_optWindowsLogin_Text", resourceCulture);
            }
        }
        
        public static string frmLoginSqlDirect_resNotDbAdmin {
            get {
                return ResourceManager.GetString("frmLoginSqlDirect_resNotDbAdmin", resourceCulture);
            }
        }
        
        public static string frmLoginSqlDirect_resNotDbOwner {
            get {
                return ResourceManager.GetString("frmLoginSqlDirect_resNotDbOwner", resourceCulture);
            }
        }
        
        public static string frmLoginSqlDirect_Text {
            get {
                return ResourceManager.GetString("frmLoginSqlDirect_Text", resourceCulture);
            }
        }
        
        public static string frmMacro_Button_Close {
            get {
                return ResourceManager.GetString("frmMacro_Button_Close", resourceCulture);
            }
        }
        
        public static string frmMacro_CloseWithoutSave {
            get {
                return ResourceManager.GetString("frmMacro_CloseWithoutSave", resourceCulture);
            }
        }
    }
}
