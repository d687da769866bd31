namespace OPUS.UI.Main.Properties {
    public partial class Resources {
        
        public static string frmTreatmentList_lblTreatmentText_Text {
            get {
                return ResourceManager.GetString("frmTreatmentList_lblTreatmentText_Text", resourceCulture);
            }
        }
        
        public static string frmTreatmentList_NewFullTreatmentListQuestion {
            get {
                return ResourceManager.GetString("frmTreatmentList_NewFullTreatmentListQuestion", resourceCulture);
            }
        }
        
        public static string frmTreatmentList_NotUniqueTreatmentListName {
            get {
                return ResourceManager.GetString("frmTreatmentList_NotUniqueTreatmentListName", resourceCulture);
            }
        }
        
        public static string frmTreatmentList_NotValidEmptyTreatmentListName {
            get {
                return ResourceManager.GetString("frmTreatmentList_NotValidEmptyTreatmentListName", resourceCulture);
            }
        }
        
        public static string frmTreatmentList_NotValidTreatmentListName {
            get {
                return ResourceManager.GetString("frmTreatmentList_NotValidTreatmentListName", resourceCulture);
            }
        }
        
        public static string frmTreatmentList_rdoAccessibleFor_Text {
            get {
                return ResourceManager.GetString("frmTreatmentList_rdoAccessibleFor_Text", resourceCulture);
            }
        }
        
        public static string frmTreatmentList_rdoOwnedBy_Text {
            get {
                return ResourceManager.GetString("frmTreatmentList_rdoOwnedBy_Text", resourceCulture);
            }
        }
        
        public static string frmTreatmentList_SaveFailed {
            get {
                return ResourceManager.GetString("frmTreatmentList_SaveFailed", resourceCulture);
            }
        }
        
        public static string frmTreatmentList_Text {
            get {
                return ResourceManager.GetString("frmTreatmentList_Text", resourceCulture);
            }
        }
        
        public static string frmTreatmentList_UndoFailed {
            get {
                return ResourceManager.GetString("frmTreatmentList_UndoFailed", resourceCulture);
            }
        }
        
        public static string frmUser_AnonymizedTimebook {
            get {
                return ResourceManager.GetString("frmUser_AnonymizedTimebook", resourceCulture);
            }
        }
        
        public static string frmUser_btnClear_Text {
            get {
                return ResourceManager.GetString("frmUser_btnClear_Text", resourceCulture);
            }
        }
        
        public static string frmUser_btnSearch_Text {
            get {
                return ResourceManager.GetString("frmUser_btnSearch_Text", resourceCulture);
            }
        }
        
        public static string frmUser_ChangePasswordFailed {
            get {
                return ResourceManager.GetString("frmUser_ChangePasswordFailed", resourceCulture);
            }
        }
        
        public static string frmUser_chkHideInactiveUsers {
            get {
                return ResourceManager.GetString("frmUser_chkHideInactiveUsers", resourceCulture);
            }
        }
        
        public static string frmUser_chkSFMAdmin {
            get {
                return ResourceManager.GetString("frmUser_chkSFMAdmin", resourceCulture);
            }
        }
        
        public static string frmUser_chkSfmAssistant {
            get {
                return ResourceManager.GetString("frmUser_chkSfmAssistant", resourceCulture);
            }
        }
        
        public static string frmUser_chkUsePKIlogin {
            get {
                return ResourceManager.GetString("frmUser_chkUsePKIlogin", resourceCulture);
            }
        }
        
        public static string frmUser_DeleteUser {
            get {
                return ResourceManager.GetString("frmUser_DeleteUser", resourceCulture);
            }
        }
        
        public static string frmUser_EprescriptionAssistant {
            get {
                return ResourceManager.GetString("frmUser_EprescriptionAssistant", resourceCulture);
            }
        }
        
        public static string frmUser_EprescriptionPrescriber {
            get {
                return ResourceManager.GetString("frmUser_EprescriptionPrescriber", resourceCulture);
            }
        }
        
        public static string frmUser_ForceUpdatePassword {
            get {
                return ResourceManager.GetString("frmUser_ForceUpdatePassword", resourceCulture);
            }
        }
        
        public static string frmUser_ForceUpdatePassword_PKI {
            get {
                return ResourceManager.GetString("frmUser_ForceUpdatePassword_PKI", resourceCulture);
            }
        }
        
        public static string frmUser_grpCopySettings_Text {
            get {
                return ResourceManager.GetString("frmUser_grpCopySettings_Text", resourceCulture);
            }
        }
        
        public static string frmUser_grpDetail_Text_Edit {
            get {
                return ResourceManager.GetString("frmUser_grpDetail_Text_Edit", resourceCulture);
            }
        }
        
        public static string frmUser_grpDetail_Text_New {
            get {
                return ResourceManager.GetString("frmUser_grpDetail_Text_New", resourceCulture);
            }
        }
        
        public static string frmUser_grpSearch_Text {
            get {
                return ResourceManager.GetString("frmUser_grpSearch_Text", resourceCulture);
            }
        }
        
        public static string frmUser_lblBusinesses_Text {
            get {
                return ResourceManager.GetString("frmUser_lblBusinesses_Text", resourceCulture);
            }
        }
        
        public static string frmUser_lblDefaultEmployee_Text {
            get {
                return ResourceManager.GetString("frmUser_lblDefaultEmployee_Text", resourceCulture);
            }
        }
        
        public static string frmUser_lblRelatedEmployees_Text {
            get {
                return ResourceManager.GetString("frmUser_lblRelatedEmployees_Text", resourceCulture);
            }
        }
        
        public static string frmUser_lblSearchFirstLastname_Text {
            get {
                return ResourceManager.GetString("frmUser_lblSearchFirstLastname_Text", resourceCulture);
            }
        }
        
        public static string frmUser_lblUsers_Text {
            get {
                return ResourceManager.GetString("frmUser_lblUsers_Text", resourceCulture);
            }
        }
        
        public static string frmUser_NotStrongPassword {
            get {
                return ResourceManager.GetString("frmUser_NotStrongPassword", resourceCulture);
            }
        }
        
        public static string frmUser_NotUniqueShortName {
            get {
                return ResourceManager.GetString("frmUser_NotUniqueShortName", resourceCulture);
            }
        }
        
        public static string frmUser_NotUniqueUsername {
            get {
                return ResourceManager.GetString("frmUser_NotUniqueUsername", resourceCulture);
            }
        }
        
        public static string frmUser_NotValidConfirmPassword {
            get {
                return ResourceManager.GetString("frmUser_NotValidConfirmPassword", resourceCulture);
            }
        }
        
        public static string frmUser_NotValidDisplayName {
            get {
                return ResourceManager.GetString("frmUser_NotValidDisplayName", resourceCulture);
            }
        }
        
        public static string frmUser_NotValidEmail {
            get {
                return ResourceManager.GetString("frmUser_NotValidEmail", resourceCulture);
            }
        }
        
        public static string frmUser_NotValidEmptyPassword {
            get {
                return ResourceManager.GetString("frmUser_NotValidEmptyPassword", resourceCulture);
            }
        }
        
        public static string frmUser_NotValidEmptyShortName {
            get {
                return ResourceManager.GetString("frmUser_NotValidEmptyShortName", resourceCulture);
            }
        }
        
        public static string frmUser_NotValidEmptyUsername {
            get {
                return ResourceManager.GetString("frmUser_NotValidEmptyUsername", resourceCulture);
            }
        }
        
        public static string frmUser_NotValidPasswordLength {
            get {
                return ResourceManager.GetString("frmUser_NotValidPasswordLength", resourceCulture);
            }
        }
        
        public static string frmUser_NotValidPIN {
            get {
                return ResourceManager.GetString("frmUser_NotValidPIN", resourceCulture);
            }
        }
        
        public static string frmUser_NotValidShortName {
            get {
                return ResourceManager.GetString("frmUser_NotValidShortName", resourceCulture);
            }
        }
        
        public static string frmUser_NotValidUsername {
            get {
                return ResourceManager.GetString("frmUser_NotValidUsername", resourceCulture);
            }
        }
        
        public static string frmUser_NotValidUsernamePrefix {
            get {
                return ResourceManager.GetString("frmUser_NotValidUsernamePrefix", resourceCulture);
            }
        }
        
        public static string frmUser_Text {
            get {
                return ResourceManager.GetString("frmUser_Text", resourceCulture);
            }
        }
        
        public static string frmUser_UntouchableUser {
            get {
                return ResourceManager.GetString("frmUser_UntouchableUser", resourceCulture);
            }
        }
        
        public static string frmUser_WarningCannotInactivateSFMAdmin {
            get {
                return ResourceManager.GetString("frmUser_WarningCannotInactivateSFMAdmin", resourceCulture);
            }
        }
        
        public static string frmUser_WarningSFMAdminAndSelectedProvider {
            get {
                return ResourceManager.GetString("frmUser_WarningSFMAdminAndSelectedProvider", resourceCulture);
            }
        }
        
        public static string frmUser_WarningSFMMissingSSN {
            get {
                return ResourceManager.GetString("frmUser_WarningSFMMissingSSN", resourceCulture);
            }
        }
        
        public static string frmUser_WarningSFMRequiresFirstAndLastName {
            get {
                return ResourceManager.GetString("frmUser_WarningSFMRequiresFirstAndLastName", resourceCulture);
            }
        }
        
        public static string frmUser_WarningUserIsAlreadySMFAdmin {
            get {
                return ResourceManager.GetString("frmUser_WarningUserIsAlreadySMFAdmin", resourceCulture);
            }
        }
        
        public static string frmUser_WarningUserIsAlreadySMFAssistant {
            get {
                return ResourceManager.GetString("frmUser_WarningUserIsAlreadySMFAssistant", resourceCulture);
            }
        }
        
        public static string frmUser_WarningUserIsAlreadySMFEmployee {
            get {
                return ResourceManager.GetString("frmUser_WarningUserIsAlreadySMFEmployee", resourceCulture);
            }
        }
        
        public static string frmUserGroup_CheckedExpiryDateInfo {
            get {
                return ResourceManager.GetString("frmUserGroup_CheckedExpiryDateInfo", resourceCulture);
            }
        }
        
        public static string frmUserGroup_chkExpires_Text {
            get {
                return ResourceManager.GetString("frmUserGroup_chkExpires_Text", resourceCulture);
            }
        }
        
        public static string frmUserGroup_cmdPermissions_Text {
            get {
                return ResourceManager.GetString("frmUserGroup_cmdPermissions_Text", resourceCulture);
            }
        }
        
        public static string frmUserGroup_cmdRestoreDefaultUserGroups_Text {
            get {
                return ResourceManager.GetString("frmUserGroup_cmdRestoreDefaultUserGroups_Text", resourceCulture);
            }
        }
        
        public static string frmUserGroup_DeleteUserGroup {
            get {
                return ResourceManager.GetString("frmUserGroup_DeleteUserGroup", resourceCulture);
            }
        }
        
        public static string frmUserGroup_grpDetail_Text_Edit {
            get {
                return ResourceManager.GetString("frmUserGroup_grpDetail_Text_Edit", resourceCulture);
            }
        }
        
        public static string frmUserGroup_grpDetail_Text_New {
            get {
                return ResourceManager.GetString("frmUserGroup_grpDetail_Text_New", resourceCulture);
            }
        }
        
        public static string frmUserGroup_NotUniqueUserGroupname {
            get {
                return ResourceManager.GetString("frmUserGroup_NotUniqueUserGroupname", resourceCulture);
            }
        }
        
        public static string frmUserGroup_NotValidEmptyUserGroupname {
            get {
                return ResourceManager.GetString("frmUserGroup_NotValidEmptyUserGroupname", resourceCulture);
            }
        }
        
        public static string frmUserGroup_NotValidUserGroupname {
            get {
                return ResourceManager.GetString("frmUserGroup_NotValidUserGroupname", resourceCulture);
            }
        }
        
        public static string frmUserGroup_SaveFailed {
            get {
                return ResourceManager.GetString("frmUserGroup_SaveFailed", resourceCulture);
            }
        }
        
        public static string frmUserGroup_Text {
            get {
                return ResourceManager.GetString("frmUserGroup_Text", resourceCulture);
            }
        }
        
        public static string frmUserGroup_UndoFailed {
            get {
                return ResourceManager.GetString("frmUserGroup_UndoFailed", resourceCulture);
            }
        }
        
        public static string frmUserGroupPermission_SaveFailed {
            get {
                return ResourceManager.GetString("frmUserGroupPermission_SaveFailed", resourceCulture);
            }
        }
        
        public static string frmUserGroupPermission_Text {
            get {
                return ResourceManager.GetString("frmUserGroupPermission_Text", resourceCulture);
            }
        }
        
        public static string frmUserResetPassword_NotSame {
            get {
                return ResourceManager.GetString("frmUserResetPassword_NotSame", resourceCulture);
            }
        }
        
        public static string frmUserSettings_ActivatePKILogin1 {
            get {
                return ResourceManager.GetString("frmUserSettings_ActivatePKILogin1", resourceCulture);
            }
        }
        
        public static string frmUserSettings_ActivatePKILogin2 {
            get {
                return ResourceManager.GetString("frmUserSettings_ActivatePKILogin2", resourceCulture);
            }
        }
        
        public static string frmUserSettings_ChangeActiveDirectoryFailed {
            get {
                return ResourceManager.GetString("frmUserSettings_ChangeActiveDirectoryFailed", resourceCulture);
            }
        }
        
        public static string frmUserSettings_chkActiveDirectory_Text {
            get {
                return ResourceManager.GetString("frmUserSettings_chkActiveDirectory_Text", resourceCulture);
            }
        }
        
        public static string frmUserSettings_chkUsePKILogin {
            get {
                return ResourceManager.GetString("frmUserSettings_chkUsePKILogin", resourceCulture);
            }
        }
        
        public static string frmUserSettings_Days {
            get {
                return ResourceManager.GetString("frmUserSettings_Days", resourceCulture);
            }
        }
        
        public static string frmUserSettings_DisableActiveDirectory {
            get {
                return ResourceManager.GetString("frmUserSettings_DisableActiveDirectory", resourceCulture);
            }
        }
        
        public static string frmUserSettings_EnableActiveDirectory {
            get {
                return ResourceManager.GetString("frmUserSettings_EnableActiveDirectory", resourceCulture);
            }
        }
        
        public static string frmUserSettings_LogoutUserInactive {
            get {
                return ResourceManager.GetString("frmUserSettings_LogoutUserInactive", resourceCulture);
            }
        }
        
        public static string frmUserSettings_MaxFailedLogins {
            get {
                return ResourceManager.GetString("frmUserSettings_MaxFailedLogins", resourceCulture);
            }
        }
        
        public static string frmUserSettings_ShortestPeriodPasswordChange {
            get {
                return ResourceManager.GetString("frmUserSettings_ShortestPeriodPasswordChange", resourceCulture);
            }
        }
        
        public static string frmUserSettings_Text {
            get {
                return ResourceManager.GetString("frmUserSettings_Text", resourceCulture);
            }
        }
        
        public static string frmUserSettings_UsePasswordExpires {
            get {
                return ResourceManager.GetString("frmUserSettings_UsePasswordExpires", resourceCulture);
            }
        }
        
        public static string frmUserSettings_UsePasswordExpiresMonth {
            get {
                return ResourceManager.GetString("frmUserSettings_UsePasswordExpiresMonth", resourceCulture);
            }
        }
        
        public static string frmUserSettings_UseStrongPassword {
            get {
                return ResourceManager.GetString("frmUserSettings_UseStrongPassword", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap green_checkmark {
            get {
                object obj = ResourceManager.GetObject("green_checkmark", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap help_circle {
            get {
                object obj = ResourceManager.GetObject("help_circle", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        public static string InternalExportBusinessEmployee {
            get {
                return ResourceManager.GetString("InternalExportBusinessEmployee", resourceCulture);
            }
        }
        
        public static string Journal_DeletionOfFileRequested {
            get {
                return ResourceManager.GetString("Journal_DeletionOfFileRequested", resourceCulture);
            }
        }
        
        public static string JournalFinished {
            get {
                return ResourceManager.GetString("JournalFinished", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Last {
            get {
                object obj = ResourceManager.GetObject("Last", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Left {
            get {
                object obj = ResourceManager.GetObject("Left", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        public static string LicenseUI_resFailure_NoMatch {
            get {
                return ResourceManager.GetString("LicenseUI_resFailure_NoMatch", resourceCulture);
            }
        }
        
        public static string LicenseUI_resFilter {
            get {
                return ResourceManager.GetString("LicenseUI_resFilter", resourceCulture);
            }
        }
        
        public static string LicenseUI_resSuccessful_Import {
            get {
                return ResourceManager.GetString("LicenseUI_resSuccessful_Import", resourceCulture);
            }
        }
        
        public static string LicenseUI_resTitle {
            get {
                return ResourceManager.GetString("LicenseUI_resTitle", resourceCulture);
            }
        }
        
        public static string MaterialData {
            get {
                return ResourceManager.GetString("MaterialData", resourceCulture);
            }
        }
        
        public static string MaterialOrder {
            get {
                return ResourceManager.GetString("MaterialOrder", resourceCulture);
            }
        }
        
        public static string MaterialSettings {
            get {
                return ResourceManager.GetString("MaterialSettings", resourceCulture);
            }
        }
        
        public static string MaxChars {
            get {
                return ResourceManager.GetString("MaxChars", resourceCulture);
            }
        }
        
        public static string Messenger_grpSend_Text {
            get {
                return ResourceManager.GetString("Messenger_grpSend_Text", resourceCulture);
            }
        }
        
        public static string Messenger_lblOffice_Text {
            get {
                return ResourceManager.GetString("Messenger_lblOffice_Text", resourceCulture);
            }
        }
        
        public static string Messenger_lblRoom_Text {
            get {
                return ResourceManager.GetString("Messenger_lblRoom_Text", resourceCulture);
            }
        }
        
        public static string Messenger_lblTeam_Text {
            get {
                return ResourceManager.GetString("Messenger_lblTeam_Text", resourceCulture);
            }
        }
        
        public static string Messenger_lblUser_Text {
            get {
                return ResourceManager.GetString("Messenger_lblUser_Text", resourceCulture);
            }
        }
        
        public static string Messenger_rbtComputer_Text {
            get {
                return ResourceManager.GetString("Messenger_rbtComputer_Text", resourceCulture);
            }
        }
        
        public static string Messenger_rbtEmployee_Text {
            get {
                return ResourceManager.GetString("Messenger_rbtEmployee_Text", resourceCulture);
            }
        }
        
        public static string Messenger_rbtOffice_Text {
            get {
                return ResourceManager.GetString("Messenger_rbtOffice_Text", resourceCulture);
            }
        }
        
        public static string Messenger_rbtRoom_Text {
            get {
                return ResourceManager.GetString("Messenger_rbtRoom_Text", resourceCulture);
            }
        }
        
        public static string Messenger_rbtTeam_Text {
            get {
                return ResourceManager.GetString("Messenger_rbtTeam_Text", resourceCulture);
            }
        }
        
        public static string Messenger_rbtUser_Text {
            get {
                return ResourceManager.GetString("Messenger_rbtUser_Text", resourceCulture);
            }
        }
        
        public static string Messenger_Text {
            get {
                return ResourceManager.GetString("Messenger_Text", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap New {
            get {
                object obj = ResourceManager.GetObject("New", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap NewCopy {
            get {
                object obj = ResourceManager.GetObject("NewCopy", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        public static string PRIVILIXImport_MissingConfiguration {
            get {
                return ResourceManager.GetString("PRIVILIXImport_MissingConfiguration", resourceCulture);
            }
        }
        
        public static string NYJRREG_cmdInfo_Text {
            get {
                return ResourceManager.GetString("NYJRREG_cmdInfo_Text", resourceCulture);
            }
        }
        
        public static string NYJRREG_cmdInfo_tootip_TLV_Text {
            get {
                return ResourceManager.GetString("NYJRREG_cmdInfo_tootip_TLV_Text", resourceCulture);
            }
        }
        
        public static string NYJRREG_TLV_Weblink_Choice_Text {
            get {
                return ResourceManager.GetString("NYJRREG_TLV_Weblink_Choice_Text", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Open {
            get {
                object obj = ResourceManager.GetObject("Open", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        public static string OpusPhone_lblContact_1_Company_Text {
            get {
                return ResourceManager.GetString("OpusPhone_lblContact_1_Company_Text", resourceCulture);
            }
        }
        
        public static string OpusPhone_lblContact_1_Text {
            get {
                return ResourceManager.GetString("OpusPhone_lblContact_1_Text", resourceCulture);
            }
        }
        
        public static string OpusPhone_lblContact_2_Company_Text {
            get {
                return ResourceManager.GetString("OpusPhone_lblContact_2_Company_Text", resourceCulture);
            }
        }
        
        public static string OpusPhone_lblContact_2_Text {
            get {
                return ResourceManager.GetString("OpusPhone_lblContact_2_Text", resourceCulture);
            }
        }
        
        public static string OpusPhone_lblContact_3_Text {
            get {
                return ResourceManager.GetString("OpusPhone_lblContact_3_Text", resourceCulture);
            }
        }
        
        public static string OpusPhone_lblContact_4_Text {
            get {
                return ResourceManager.GetString("OpusPhone_lblContact_4_Text", resourceCulture);
            }
        }
        
        public static string PasswordControler_dialogErrorMsg1 {
            get {
                return ResourceManager.GetString("PasswordControler_dialogErrorMsg1", resourceCulture);
            }
        }
        
        public static string PasswordControler_dialogMsg1 {
            get {
                return ResourceManager.GetString("PasswordControler_dialogMsg1", resourceCulture);
            }
        }
        
        public static string PasswordControler_passwordErrMsg {
            get {
                return ResourceManager.GetString("PasswordControler_passwordErrMsg", resourceCulture);
            }
        }
        
        public static string PasswordControler_resHeaderBusiness {
            get {
                return ResourceManager.GetString("PasswordControler_resHeaderBusiness", resourceCulture);
            }
        }
        
        public static string PasswordControler_resHeaderDefault {
            get {
                return ResourceManager.GetString("PasswordControler_resHeaderDefault", resourceCulture);
            }
        }
        
        public static string PasswordControler_resHeaderLogin {
            get {
                return ResourceManager.GetString("PasswordControler_resHeaderLogin", resourceCulture);
            }
        }
        
        public static string PasswordControler_resHeaderSigning {
            get {
                return ResourceManager.GetString("PasswordControler_resHeaderSigning", resourceCulture);
            }
        }
        
        public static string PasswordValidator_ErrorHistory {
            get {
                return ResourceManager.GetString("PasswordValidator_ErrorHistory", resourceCulture);
            }
        }
        
        public static string PasswordValidator_ErrorShortestPeriod {
            get {
                return ResourceManager.GetString("PasswordValidator_ErrorShortestPeriod", resourceCulture);
            }
        }
        
        public static string Permission_All {
            get {
                return ResourceManager.GetString("Permission_All", resourceCulture);
            }
        }
        
        public static string Permission_Create {
            get {
                return ResourceManager.GetString("Permission_Create", resourceCulture);
            }
        }
        
        public static string Permission_Delete {
            get {
                return ResourceManager.GetString("Permission_Delete", resourceCulture);
            }
        }
        
        public static string Permission_FullControl {
            get {
                return ResourceManager.GetString("Permission_FullControl", resourceCulture);
            }
        }
        
        public static string Permission_Modify {
            get {
                return ResourceManager.GetString("Permission_Modify", resourceCulture);
            }
        }
        
        public static string Permission_Own {
            get {
                return ResourceManager.GetString("Permission_Own", resourceCulture);
            }
        }
        
        public static string Permission_Read {
            get {
                return ResourceManager.GetString("Permission_Read", resourceCulture);
            }
        }
        
        public static string Permission_View {
            get {
                return ResourceManager.GetString("Permission_View", resourceCulture);
            }
        }
        
        public static string Permission_Yes {
            get {
                return ResourceManager.GetString("Permission_Yes", resourceCulture);
            }
        }
        
        public static string PermissionGrid_PermissionName {
            get {
                return ResourceManager.GetString("PermissionGrid_PermissionName", resourceCulture);
            }
        }
        
        public static string PermissionGrid_PermissionType {
            get {
                return ResourceManager.GetString("PermissionGrid_PermissionType", resourceCulture);
            }
        }
        
        public static string PersonalServiceHelper_NeedUpdateFromPRIVILIX {
            get {
                return ResourceManager.GetString("PersonalServiceHelper_NeedUpdateFromPRIVILIX", resourceCulture);
            }
        }
        
        public static string PersonService_Guardian {
            get {
                return ResourceManager.GetString("PersonService_Guardian", resourceCulture);
            }
        }
        
        public static string PersonService_GuardianWithRole {
            get {
                return ResourceManager.GetString("PersonService_GuardianWithRole", resourceCulture);
            }
        }
        
        public static string PersonService_GuardianDeceased {
            get {
                return ResourceManager.GetString("PersonService_GuardianDeceased", resourceCulture);
            }
        }
        
        public static string PersonService_GuardianRemovedNoParentalResponsibility {
            get {
                return ResourceManager.GetString("PersonService_GuardianRemovedNoParentalResponsibility", resourceCulture);
            }
        }
        
        public static string PersonService_InvalidHealthID {
            get {
                return ResourceManager.GetString("PersonService_InvalidHealthID", resourceCulture);
            }
        }
        
        public static string PersonService_InvalidSearchCriteria {
            get {
                return ResourceManager.GetString("PersonService_InvalidSearchCriteria", resourceCulture);
            }
        }
        
        public static string PersonService_MissingConfiguration {
            get {
                return ResourceManager.GetString("PersonService_MissingConfiguration", resourceCulture);
            }
        }
        
        public static string PersonService_NewRegistration {
            get {
                return ResourceManager.GetString("PersonService_NewRegistration", resourceCulture);
            }
        }
        
        public static string PersonService_PatientIsNotDeceased {
            get {
                return ResourceManager.GetString("PersonService_PatientIsNotDeceased", resourceCulture);
            }
        }
        
        public static string PersonService_ReservationNotice {
            get {
                return ResourceManager.GetString("PersonService_ReservationNotice", resourceCulture);
            }
        }
        
        public static string PersonService_ServiceError {
            get {
                return ResourceManager.GetString("PersonService_ServiceError", resourceCulture);
            }
        }
        
        public static string PersonService_UpdatedFromPRIVILIX {
            get {
                return ResourceManager.GetString("PersonService_UpdatedFromPRIVILIX", resourceCulture);
            }
        }
        
        public static string PKILogin_NoUserConnectedToCard {
            get {
                return ResourceManager.GetString("PKILogin_NoUserConnectedToCard", resourceCulture);
            }
        }
        
        public static string PKILogin_NoValidCertificate {
            get {
                return ResourceManager.GetString("PKILogin_NoValidCertificate", resourceCulture);
            }
        }
        
        public static string PKILogin_SelectCert1 {
            get {
                return ResourceManager.GetString("PKILogin_SelectCert1", resourceCulture);
            }
        }
        
        public static string PKILogin_SelectCert2 {
            get {
                return ResourceManager.GetString("PKILogin_SelectCert2", resourceCulture);
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Print {
            get {
                object obj = ResourceManager.GetObject("Print", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap RecycleBin {
            get {
                object obj = ResourceManager.GetObject("RecycleBin", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Redo {
            get {
                object obj = ResourceManager.GetObject("Redo", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        /// <summary>
        ///   Looks up a localized resource of type System.Drawing.Bitmap.
        /// </summary>
        public static System.Drawing.Bitmap Refresh {
            get {
                object obj = ResourceManager.GetObject("Refresh", resourceCulture);
                return ((System.Drawing.Bitmap)(obj));
            }
        }
        
        public static string RegQuittedOnExported {
            get {
                return ResourceManager.GetString("RegQuittedOnExported", resourceCulture);
            }
        }
        
        public static string Reset_Obs {
            get {
                return ResourceManager.GetString("Reset_Obs", resourceCulture);
            }
        }
        
        public static string Reset_Obs_Graphics {
            get {
                return ResourceManager.GetString("Reset_Obs_Graphics", resourceCulture);
            }
        }
        
        public static string Resources_no {
            get {
                return ResourceManager.GetString("Resources_no", resourceCulture);
            }
        }
        
        public static string ResText_AboutOPUS {
            get {
                return ResourceManager.GetString("ResText_AboutOPUS", resourceCulture);
            }
        }
        
        public static string ResText_Add {
            get {
                return ResourceManager.GetString("ResText_Add", resourceCulture);
            }
        }
        
        public static string ResText_AddNew {
            get {
                return ResourceManager.GetString("ResText_AddNew", resourceCulture);
            }
        }
        
        public static string ResText_Address1 {
            get {
                return ResourceManager.GetString("ResText_Address1", resourceCulture);
            }
        }
        
        public static string ResText_Address2 {
            get {
                return ResourceManager.GetString("ResText_Address2", resourceCulture);
            }
        }
        
        public static string ResText_AddressProtection {
            get {
                return ResourceManager.GetString("ResText_AddressProtection", resourceCulture);
            }
        }
        
        public static string ResText_AllowReply {
            get {
                return ResourceManager.GetString("ResText_AllowReply", resourceCulture);
            }
        }
        
        public static string ResText_Appointment {
            get {
                return ResourceManager.GetString("ResText_Appointment", resourceCulture);
            }
        }
        
        public static string ResText_AppointmentBookTexts {
            get {
                return ResourceManager.GetString("ResText_AppointmentBookTexts", resourceCulture);
            }
        }
        
        public static string ResText_AutoReg {
            get {
                return ResourceManager.GetString("ResText_AutoReg", resourceCulture);
            }
        }
        
        public static string ResText_BookingCategories {
            get {
                return ResourceManager.GetString("ResText_BookingCategories", resourceCulture);
            }
        }
        
        public static string ResText_BW {
            get {
                return ResourceManager.GetString("ResText_BW", resourceCulture);
            }
        }
        
        public static string ResText_Cancel {
            get {
                return ResourceManager.GetString("ResText_Cancel", resourceCulture);
            }
        }
        
        public static string ResText_CEPH {
            get {
                return ResourceManager.GetString("ResText_CEPH", resourceCulture);
            }
        }
        
        public static string ResText_checkCreate {
            get {
                return ResourceManager.GetString("ResText_checkCreate", resourceCulture);
            }
        }
        
        public static string ResText_checkDelete {
            get {
                return ResourceManager.GetString("ResText_checkDelete", resourceCulture);
            }
        }
        
        public static string ResText_checkModify {
            get {
                return ResourceManager.GetString("ResText_checkModify", resourceCulture);
            }
        }
        
        public static string ResText_checkRead {
            get {
                return ResourceManager.GetString("ResText_checkRead", resourceCulture);
            }
        }
        
        public static string ResText_checkView {
            get {
                return ResourceManager.GetString("ResText_checkView", resourceCulture);
            }
        }
        
        public static string ResText_checkYes {
            get {
                return ResourceManager.GetString("ResText_checkYes", resourceCulture);
            }
        }
        
        public static string ResText_City {
            get {
                return ResourceManager.GetString("ResText_City", resourceCulture);
            }
        }
        
        public static string ResText_Close {
            get {
                return ResourceManager.GetString("ResText_Close", resourceCulture);
            }
        }
        
        public static string ResText_CommunicationTemplate_None {
            get {
                return ResourceManager.GetString("ResText_CommunicationTemplate_None", resourceCulture);
            }
        }
        
        public static string ResText_Delete {
            get {
                return ResourceManager.GetString("ResText_Delete", resourceCulture);
            }
        }
        
        public static string ResText_DeleteConnected {
            get {
                return ResourceManager.GetString("ResText_DeleteConnected", resourceCulture);
            }
        }
        
        public static string ResText_DeleteExisting {
            get {
                return ResourceManager.GetString("ResText_DeleteExisting", resourceCulture);
            }
        }
        
        public static string ResText_DeleteNotConnected {
            get {
                return ResourceManager.GetString("ResText_DeleteNotConnected", resourceCulture);
            }
        }
    }
}
