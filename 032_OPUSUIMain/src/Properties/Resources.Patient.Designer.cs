namespace OPUS.UI.Main.Properties {
    public partial class Resources {

        public static string frmPatient_AG_ReasonBox {
            get {
                return ResourceManager.GetString("frmPatient_AG_ReasonBox", resourceCulture);
            }
        }
        
        public static string frmPatient_AG_Section {
            get {
                return ResourceManager.GetString("frmPatient_AG_Section", resourceCulture);
            }
        }
        
        public static string frmPatient_AG_SlotLabel {
            get {
                return ResourceManager.GetString("frmPatient_AG_SlotLabel", resourceCulture);
            }
        }
        
        public static string frmPatient_AG_TemporaryStandalone {
            get {
                return ResourceManager.GetString("frmPatient_AG_TemporaryStandalone", resourceCulture);
            }
        }
        
        public static string frmPatient_AG_TemporarySuffix {
            get {
                return ResourceManager.GetString("frmPatient_AG_TemporarySuffix", resourceCulture);
            }
        }
        
        public static string frmPatient_cboDataRelease_IncapableToDecide {
            get {
                return ResourceManager.GetString("frmPatient_cboDataRelease_IncapableToDecide", resourceCulture);
            }
        }
        
        public static string frmPatient_cboDataRelease_ReferralChainHasProhibition {
            get {
                return ResourceManager.GetString("frmPatient_cboDataRelease_ReferralChainHasProhibition", resourceCulture);
            }
        }
        
        public static string frmPatient_cboDataRelease_ReleaseAllowed {
            get {
                return ResourceManager.GetString("frmPatient_cboDataRelease_ReleaseAllowed", resourceCulture);
            }
        }
        
        public static string frmPatient_cboDataRelease_ReleaseDenied {
            get {
                return ResourceManager.GetString("frmPatient_cboDataRelease_ReleaseDenied", resourceCulture);
            }
        }
        
        public static string frmPatient_cboDataRelease_WillUnresolved {
            get {
                return ResourceManager.GetString("frmPatient_cboDataRelease_WillUnresolved", resourceCulture);
            }
        }
        
        public static string frmPatient_cboHealthInsurance {
            get {
                return ResourceManager.GetString("frmPatient_cboHealthInsurance", resourceCulture);
            }
        }
        
        public static string frmPatient_cboHealthInsuranceFrontveteran {
            get {
                return ResourceManager.GetString("frmPatient_cboHealthInsuranceFrontveteran", resourceCulture);
            }
        }
        
        public static string frmPatient_cboHealthInsuranceNo {
            get {
                return ResourceManager.GetString("frmPatient_cboHealthInsuranceNo", resourceCulture);
            }
        }
        
        public static string frmPatient_cmdHistory_Text {
            get {
                return ResourceManager.GetString("frmPatient_cmdHistory_Text", resourceCulture);
            }
        }
        
        public static string frmPatient_ConsentToMarketing {
            get {
                return ResourceManager.GetString("frmPatient_ConsentToMarketing", resourceCulture);
            }
        }
        
        public static string frmPatient_DataReleaseToGuardian {
            get {
                return ResourceManager.GetString("frmPatient_DataReleaseToGuardian", resourceCulture);
            }
        }
        
        public static string frmPatient_DentalCareCodesSe {
            get {
                return ResourceManager.GetString("frmPatient_DentalCareCodesSe", resourceCulture);
            }
        }
        
        public static string frmPatient_Eea_Banner {
            get {
                return ResourceManager.GetString("frmPatient_Eea_Banner", resourceCulture);
            }
        }
        
        public static string frmPatient_Eea_Button {
            get {
                return ResourceManager.GetString("frmPatient_Eea_Button", resourceCulture);
            }
        }
        
        public static string frmPatient_Eea_NoCurrent_Tooltip {
            get {
                return ResourceManager.GetString("frmPatient_Eea_NoCurrent_Tooltip", resourceCulture);
            }
        }
        
        public static string frmPatient_Eea_SaveFirst {
            get {
                return ResourceManager.GetString("frmPatient_Eea_SaveFirst", resourceCulture);
            }
        }
        
        public static string frmPatient_errMsg_NoValidMobileNo {
            get {
                return ResourceManager.GetString("frmPatient_errMsg_NoValidMobileNo", resourceCulture);
            }
        }
        
        public static string frmPatient_errMsg_NoValidMobileNo_PatientSMS {
            get {
                return ResourceManager.GetString("frmPatient_errMsg_NoValidMobileNo_PatientSMS", resourceCulture);
            }
        }
        
        public static string frmPatient_Family {
            get {
                return ResourceManager.GetString("frmPatient_Family", resourceCulture);
            }
        }
        
        public static string frmPatient_IncreasedCompensation67 {
            get {
                return ResourceManager.GetString("frmPatient_IncreasedCompensation67", resourceCulture);
            }
        }
        
        public static string frmPatient_Insurance_FromRequired {
            get {
                return ResourceManager.GetString("frmPatient_Insurance_FromRequired", resourceCulture);
            }
        }
        
        public static string frmPatient_Insurance_InsurerRequired {
            get {
                return ResourceManager.GetString("frmPatient_Insurance_InsurerRequired", resourceCulture);
            }
        }
        
        public static string frmPatient_Insurance_ToBeforeFrom {
            get {
                return ResourceManager.GetString("frmPatient_Insurance_ToBeforeFrom", resourceCulture);
            }
        }
        
        public static string frmPatient_KRR_CertificateNotExportable {
            get {
                return ResourceManager.GetString("frmPatient_KRR_CertificateNotExportable", resourceCulture);
            }
        }
        
        public static string frmPatient_KRR_CertificateNotFound {
            get {
                return ResourceManager.GetString("frmPatient_KRR_CertificateNotFound", resourceCulture);
            }
        }
        
        public static string frmPatient_KRR_ErrorWhenConnectToKRR {
            get {
                return ResourceManager.GetString("frmPatient_KRR_ErrorWhenConnectToKRR", resourceCulture);
            }
        }
        
        public static string frmPatient_KRR_ExceptionError {
            get {
                return ResourceManager.GetString("frmPatient_KRR_ExceptionError", resourceCulture);
            }
        }
        
        public static string frmPatient_KRR_ExternalServiceNotFilledIn {
            get {
                return ResourceManager.GetString("frmPatient_KRR_ExternalServiceNotFilledIn", resourceCulture);
            }
        }
        
        public static string frmPatient_KRR_NothingToUpdate {
            get {
                return ResourceManager.GetString("frmPatient_KRR_NothingToUpdate", resourceCulture);
            }
        }
        
        public static string frmPatient_KRR_OperationCompleted {
            get {
                return ResourceManager.GetString("frmPatient_KRR_OperationCompleted", resourceCulture);
            }
        }
        
        public static string frmPatient_KRR_PatientCannotBeNotifiedInKRR {
            get {
                return ResourceManager.GetString("frmPatient_KRR_PatientCannotBeNotifiedInKRR", resourceCulture);
            }
        }
        
        public static string frmPatient_KRR_PatientMustHaveCompleteSSN {
            get {
                return ResourceManager.GetString("frmPatient_KRR_PatientMustHaveCompleteSSN", resourceCulture);
            }
        }
        
        public static string frmPatient_KRR_PatientNotRegisteredInKRR {
            get {
                return ResourceManager.GetString("frmPatient_KRR_PatientNotRegisteredInKRR", resourceCulture);
            }
        }
        
        public static string frmPatient_KRR_UpdatedMessage {
            get {
                return ResourceManager.GetString("frmPatient_KRR_UpdatedMessage", resourceCulture);
            }
        }
        
        public static string frmPatient_KRR_WarningBeforeUpdate {
            get {
                return ResourceManager.GetString("frmPatient_KRR_WarningBeforeUpdate", resourceCulture);
            }
        }
        
        public static string frmPatient_Patient {
            get {
                return ResourceManager.GetString("frmPatient_Patient", resourceCulture);
            }
        }
        
        public static string frmPatient_SpecialConditionOldCodeNotice {
            get {
                return ResourceManager.GetString("frmPatient_SpecialConditionOldCodeNotice", resourceCulture);
            }
        }
        
        public static string frmPatient_ssnCheck {
            get {
                return ResourceManager.GetString("frmPatient_ssnCheck", resourceCulture);
            }
        }
        
        public static string frmPatientBase_cboSex_Male {
            get {
                return ResourceManager.GetString("frmPatientBase_cboSex_Male", resourceCulture);
            }
        }
        
        public static string frmPatientBase_cboSex_Unknown {
            get {
                return ResourceManager.GetString("frmPatientBase_cboSex_Unknown", resourceCulture);
            }
        }
        
        public static string frmPatientBase_cboSex_Woman {
            get {
                return ResourceManager.GetString("frmPatientBase_cboSex_Woman", resourceCulture);
            }
        }
        
        public static string frmPatientBase_chkAnestesia_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_chkAnestesia_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_chkInvoice_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_chkInvoice_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_chkInvoice_ToolTip {
            get {
                return ResourceManager.GetString("frmPatientBase_chkInvoice_ToolTip", resourceCulture);
            }
        }
        
        public static string frmPatientBase_chkMerged_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_chkMerged_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_chkOrthoActive_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_chkOrthoActive_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_chkOrthoRecord_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_chkOrthoRecord_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_chkOrthoRetention_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_chkOrthoRetention_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_chkPhone_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_chkPhone_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_chkPhone_ToolTip {
            get {
                return ResourceManager.GetString("frmPatientBase_chkPhone_ToolTip", resourceCulture);
            }
        }
        
        public static string frmPatientBase_chkProtected_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_chkProtected_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_chkQuitted_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_chkQuitted_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_chkRegDeceased_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_chkRegDeceased_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_chkRegMoved_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_chkRegMoved_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_chkSMS_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_chkSMS_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_cmdChangeLastName_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_cmdChangeLastName_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_cmdChangePicture_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_cmdChangePicture_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_cmdChangeSSN_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_cmdChangeSSN_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_cmdRemovePicture_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_cmdRemovePicture_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_cmdWaitingList_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_cmdWaitingList_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_fraDetails_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_fraDetails_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_Frame1_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_Frame1_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_Frame2_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_Frame2_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_Frame3_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_Frame3_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_Frame4_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_Frame4_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_grpBoxNo_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_grpBoxNo_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_grpOrthodontics_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_grpOrthodontics_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_InsuranceAndNoValidSSN {
            get {
                return ResourceManager.GetString("frmPatientBase_InsuranceAndNoValidSSN", resourceCulture);
            }
        }
        
        public static string frmPatientBase_Invalid_EmailAddress {
            get {
                return ResourceManager.GetString("frmPatientBase_Invalid_EmailAddress", resourceCulture);
            }
        }
        
        public static string frmPatientBase_lblContact_5_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_lblContact_5_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_lblDiscountGroups_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_lblDiscountGroups_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_lblEUCertificateNo_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_lblEUCertificateNo_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_lblFormerLastname_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_lblFormerLastname_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_lblOccupation_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_lblOccupation_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_lblOrderReference {
            get {
                return ResourceManager.GetString("frmPatientBase_lblOrderReference", resourceCulture);
            }
        }
        
        public static string frmPatientBase_lblPassportNo_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_lblPassportNo_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_lblPreLastName_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_lblPreLastName_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_MobileNumberDeleted {
            get {
                return ResourceManager.GetString("frmPatientBase_MobileNumberDeleted", resourceCulture);
            }
        }
        
        public static string frmPatientBase_notifyIcon1_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_notifyIcon1_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_NotVerified {
            get {
                return ResourceManager.GetString("frmPatientBase_NotVerified", resourceCulture);
            }
        }
        
        public static string frmPatientBase_opusCheckBox1_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_opusCheckBox1_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_opusGroupBox1_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_opusGroupBox1_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_opusGroupBox2_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_opusGroupBox2_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_opusGroupBox3_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_opusGroupBox3_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_opusGroupBox5_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_opusGroupBox5_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_opusGroupBox6_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_opusGroupBox6_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_opusGroupBox7_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_opusGroupBox7_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_opusLabel1_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_opusLabel1_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_opusLabel2_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_opusLabel2_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_opusLabel5_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_opusLabel5_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_opusLabel6_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_opusLabel6_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_opusLabel7_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_opusLabel7_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_PatientAlreadyExists {
            get {
                return ResourceManager.GetString("frmPatientBase_PatientAlreadyExists", resourceCulture);
            }
        }
        
        public static string frmPatientBase_PatientIsDeceased {
            get {
                return ResourceManager.GetString("frmPatientBase_PatientIsDeceased", resourceCulture);
            }
        }
        
        public static string frmPatientBase_Question_PatientIsChild_AddGuardian {
            get {
                return ResourceManager.GetString("frmPatientBase_Question_PatientIsChild_AddGuardian", resourceCulture);
            }
        }
        
        public static string frmPatientBase_Reason {
            get {
                return ResourceManager.GetString("frmPatientBase_Reason", resourceCulture);
            }
        }
        
        public static string frmPatientBase_Todays_code {
            get {
                return ResourceManager.GetString("frmPatientBase_Todays_code", resourceCulture);
            }
        }
        
        public static string frmPatientBase_Todays_code_code {
            get {
                return ResourceManager.GetString("frmPatientBase_Todays_code_code", resourceCulture);
            }
        }
        
        public static string frmPatientBase_Todays_code_message {
            get {
                return ResourceManager.GetString("frmPatientBase_Todays_code_message", resourceCulture);
            }
        }
        
        public static string frmPatientBase_txtNewLastName_Text {
            get {
                return ResourceManager.GetString("frmPatientBase_txtNewLastName_Text", resourceCulture);
            }
        }
        
        public static string frmPatientBase_WrongCodeEntered {
            get {
                return ResourceManager.GetString("frmPatientBase_WrongCodeEntered", resourceCulture);
            }
        }
        
        public static string frmPatientFI_HandleInsurance {
            get {
                return ResourceManager.GetString("frmPatientFI_HandleInsurance", resourceCulture);
            }
        }
        
        public static string frmPatientIS_PatientSsnDoesNotExistInRegister {
            get {
                return ResourceManager.GetString("frmPatientIS_PatientSsnDoesNotExistInRegister", resourceCulture);
            }
        }
        
        public static string frmPatientIS_SsnIsMissing {
            get {
                return ResourceManager.GetString("frmPatientIS_SsnIsMissing", resourceCulture);
            }
        }
        
        public static string frmPatientIS_SsnNotValid {
            get {
                return ResourceManager.GetString("frmPatientIS_SsnNotValid", resourceCulture);
            }
        }
        
        public static string frmPatientNO_btnRemoveInsurance_Text {
            get {
                return ResourceManager.GetString("frmPatientNO_btnRemoveInsurance_Text", resourceCulture);
            }
        }
        
        public static string frmPatientNO_chkAcceptsSMSSalesOffers_Text {
            get {
                return ResourceManager.GetString("frmPatientNO_chkAcceptsSMSSalesOffers_Text", resourceCulture);
            }
        }
        
        public static string frmPatientNO_chkNeiTakk_Text {
            get {
                return ResourceManager.GetString("frmPatientNO_chkNeiTakk_Text", resourceCulture);
            }
        }
        
        public static string frmPatientNO_chkOrthoRefund_Text {
            get {
                return ResourceManager.GetString("frmPatientNO_chkOrthoRefund_Text", resourceCulture);
            }
        }
        
        public static string frmPatientNO_chkReservedFromDataExport {
            get {
                return ResourceManager.GetString("frmPatientNO_chkReservedFromDataExport", resourceCulture);
            }
        }
        
        public static string frmPatientNO_chkReservedFromDataExport_Tooltip {
            get {
                return ResourceManager.GetString("frmPatientNO_chkReservedFromDataExport_Tooltip", resourceCulture);
            }
        }
        
        public static string frmPatientNO_cmbTannHelseGruppe_Text {
            get {
                return ResourceManager.GetString("frmPatientNO_cmbTannHelseGruppe_Text", resourceCulture);
            }
        }
        
        public static string frmPatientNO_cmdAnnouncement_Text {
            get {
                return ResourceManager.GetString("frmPatientNO_cmdAnnouncement_Text", resourceCulture);
            }
        }
        
        public static string frmPatientNO_cmdChangeLastName_Text {
            get {
                return ResourceManager.GetString("frmPatientNO_cmdChangeLastName_Text", resourceCulture);
            }
        }
        
        public static string frmPatientNO_grpTHInsurance_Text {
            get {
                return ResourceManager.GetString("frmPatientNO_grpTHInsurance_Text", resourceCulture);
            }
        }
        
        public static string frmPatientNO_lblClass_Text {
            get {
                return ResourceManager.GetString("frmPatientNO_lblClass_Text", resourceCulture);
            }
        }
        
        public static string frmPatientNo_lblClassDate_Text {
            get {
                return ResourceManager.GetString("frmPatientNo_lblClassDate_Text", resourceCulture);
            }
        }
        
        public static string frmPatientNO_lblFreeCardCheckDate {
            get {
                return ResourceManager.GetString("frmPatientNO_lblFreeCardCheckDate", resourceCulture);
            }
        }
        
        public static string frmPatientNO_lblPolicyNumber_Text {
            get {
                return ResourceManager.GetString("frmPatientNO_lblPolicyNumber_Text", resourceCulture);
            }
        }
        
        public static string frmPatientNO_lblSchool_Text {
            get {
                return ResourceManager.GetString("frmPatientNO_lblSchool_Text", resourceCulture);
            }
        }
        
        public static string frmPatientNO_lblTHInsurance_Text {
            get {
                return ResourceManager.GetString("frmPatientNO_lblTHInsurance_Text", resourceCulture);
            }
        }
        
        public static string frmPatientNO_lblTHInsuranceFrom_Text {
            get {
                return ResourceManager.GetString("frmPatientNO_lblTHInsuranceFrom_Text", resourceCulture);
            }
        }
        
        public static string frmPatientNO_lblTHInsuranceTo_Text {
            get {
                return ResourceManager.GetString("frmPatientNO_lblTHInsuranceTo_Text", resourceCulture);
            }
        }
        
        public static string frmPatientNO_opusButton6_Text {
            get {
                return ResourceManager.GetString("frmPatientNO_opusButton6_Text", resourceCulture);
            }
        }
        
        public static string frmPatientNO_opusGroupBox10_Text {
            get {
                return ResourceManager.GetString("frmPatientNO_opusGroupBox10_Text", resourceCulture);
            }
        }
        
        public static string frmPatientNO_opusGroupBox13_Text {
            get {
                return ResourceManager.GetString("frmPatientNO_opusGroupBox13_Text", resourceCulture);
            }
        }
        
        public static string frmPatientNO_opusGroupBox16_Text {
            get {
                return ResourceManager.GetString("frmPatientNO_opusGroupBox16_Text", resourceCulture);
            }
        }
        
        public static string frmPatientNO_opusLabel1_Text {
            get {
                return ResourceManager.GetString("frmPatientNO_opusLabel1_Text", resourceCulture);
            }
        }
        
        public static string frmPatientNO_opusLabel11_Text {
            get {
                return ResourceManager.GetString("frmPatientNO_opusLabel11_Text", resourceCulture);
            }
        }
        
        public static string frmPatientNO_opusLabel18_Text {
            get {
                return ResourceManager.GetString("frmPatientNO_opusLabel18_Text", resourceCulture);
            }
        }
        
        public static string frmPatientNO_opusLabel8_Text {
            get {
                return ResourceManager.GetString("frmPatientNO_opusLabel8_Text", resourceCulture);
            }
        }
        
        public static string frmPatientNO_opusLabel9_Text {
            get {
                return ResourceManager.GetString("frmPatientNO_opusLabel9_Text", resourceCulture);
            }
        }
        
        public static string frmPatientNO_ParentalResponsibility {
            get {
                return ResourceManager.GetString("frmPatientNO_ParentalResponsibility", resourceCulture);
            }
        }
        
        public static string frmPatientNO_txtNewLastName_Text {
            get {
                return ResourceManager.GetString("frmPatientNO_txtNewLastName_Text", resourceCulture);
            }
        }
        
        public static string frmPatientSE_chkNotInSkaPa {
            get {
                return ResourceManager.GetString("frmPatientSE_chkNotInSkaPa", resourceCulture);
            }
        }
        
        public static string frmPatientSE_chkSubscription_Text {
            get {
                return ResourceManager.GetString("frmPatientSE_chkSubscription_Text", resourceCulture);
            }
        }
        
        public static string frmPatientSE_grpCountryCode_Text {
            get {
                return ResourceManager.GetString("frmPatientSE_grpCountryCode_Text", resourceCulture);
            }
        }
        
        public static string frmPatientSE_grpFreeCard_Text {
            get {
                return ResourceManager.GetString("frmPatientSE_grpFreeCard_Text", resourceCulture);
            }
        }
        
        public static string frmPatientSE_grpMiscellaneous_Text {
            get {
                return ResourceManager.GetString("frmPatientSE_grpMiscellaneous_Text", resourceCulture);
            }
        }
        
        public static string frmPatientSE_grpPatientClass_Text {
            get {
                return ResourceManager.GetString("frmPatientSE_grpPatientClass_Text", resourceCulture);
            }
        }
        
        public static string frmPatientSE_grpPublic_Text {
            get {
                return ResourceManager.GetString("frmPatientSE_grpPublic_Text", resourceCulture);
            }
        }
        
        public static string frmPatientSE_grpSSONo_Text {
            get {
                return ResourceManager.GetString("frmPatientSE_grpSSONo_Text", resourceCulture);
            }
        }
        
        public static string frmPatientSE_lblCertificateNr_Text {
            get {
                return ResourceManager.GetString("frmPatientSE_lblCertificateNr_Text", resourceCulture);
            }
        }
        
        public static string frmPatientSE_lblClass_Text {
            get {
                return ResourceManager.GetString("frmPatientSE_lblClass_Text", resourceCulture);
            }
        }
        
        public static string frmPatientSE_lblFreeCard_Text {
            get {
                return ResourceManager.GetString("frmPatientSE_lblFreeCard_Text", resourceCulture);
            }
        }
        
        public static string frmPatientSE_lblFreeCardNo_Text {
            get {
                return ResourceManager.GetString("frmPatientSE_lblFreeCardNo_Text", resourceCulture);
            }
        }
        
        public static string frmPatientSE_lblGreenCard_Text {
            get {
                return ResourceManager.GetString("frmPatientSE_lblGreenCard_Text", resourceCulture);
            }
        }
        
        public static string frmPatientSE_lblHealthGroup_Text {
            get {
                return ResourceManager.GetString("frmPatientSE_lblHealthGroup_Text", resourceCulture);
            }
        }
        
        public static string frmPatientSE_lblHomeSection {
            get {
                return ResourceManager.GetString("frmPatientSE_lblHomeSection", resourceCulture);
            }
        }
        
        public static string frmPatientSE_lblPreliminaryAssessmentNr_Text {
            get {
                return ResourceManager.GetString("frmPatientSE_lblPreliminaryAssessmentNr_Text", resourceCulture);
            }
        }
        
        public static string frmPatientSE_lblSchool_Text {
            get {
                return ResourceManager.GetString("frmPatientSE_lblSchool_Text", resourceCulture);
            }
        }
        
        public static string frmPatientSE_QuestionUpdateAddressFromHome {
            get {
                return ResourceManager.GetString("frmPatientSE_QuestionUpdateAddressFromHome", resourceCulture);
            }
        }
        
        public static string frmPatientSettings_chkAutoCentury_Text {
            get {
                return ResourceManager.GetString("frmPatientSettings_chkAutoCentury_Text", resourceCulture);
            }
        }
        
        public static string frmPatientSettings_chkShowAge_Text {
            get {
                return ResourceManager.GetString("frmPatientSettings_chkShowAge_Text", resourceCulture);
            }
        }
        
        public static string frmPatientSettings_chkShowAgeGroup_Text {
            get {
                return ResourceManager.GetString("frmPatientSettings_chkShowAgeGroup_Text", resourceCulture);
            }
        }
        
        public static string frmPatientSettings_chkWarnSSN_Text {
            get {
                return ResourceManager.GetString("frmPatientSettings_chkWarnSSN_Text", resourceCulture);
            }
        }
        
        public static string frmPatientSettings_Text {
            get {
                return ResourceManager.GetString("frmPatientSettings_Text", resourceCulture);
            }
        }
        
        public static string frmPivotGridParameters_btnCancel {
            get {
                return ResourceManager.GetString("frmPivotGridParameters_btnCancel", resourceCulture);
            }
        }
        
        public static string frmPivotGridParameters_btnOk {
            get {
                return ResourceManager.GetString("frmPivotGridParameters_btnOk", resourceCulture);
            }
        }
        
        public static string frmPivotGridParameters_EndDate {
            get {
                return ResourceManager.GetString("frmPivotGridParameters_EndDate", resourceCulture);
            }
        }
        
        public static string frmPivotGridParameters_lblEndDate {
            get {
                return ResourceManager.GetString("frmPivotGridParameters_lblEndDate", resourceCulture);
            }
        }
        
        public static string frmPivotGridParameters_lblStartDate {
            get {
                return ResourceManager.GetString("frmPivotGridParameters_lblStartDate", resourceCulture);
            }
        }
        
        public static string frmPivotGridParameters_StartDate {
            get {
                return ResourceManager.GetString("frmPivotGridParameters_StartDate", resourceCulture);
            }
        }
        
        public static string frmPivotGridParameters_Title {
            get {
                return ResourceManager.GetString("frmPivotGridParameters_Title", resourceCulture);
            }
        }
        
        public static string frmPivotReport_btnDelete_Tooltip {
            get {
                return ResourceManager.GetString("frmPivotReport_btnDelete_Tooltip", resourceCulture);
            }
        }
        
        public static string frmPivotReport_btnNew_Tooltip {
            get {
                return ResourceManager.GetString("frmPivotReport_btnNew_Tooltip", resourceCulture);
            }
        }
        
        public static string frmPivotReport_CreateReport {
            get {
                return ResourceManager.GetString("frmPivotReport_CreateReport", resourceCulture);
            }
        }
        
        public static string frmPivotReport_DeleteQuestion {
            get {
                return ResourceManager.GetString("frmPivotReport_DeleteQuestion", resourceCulture);
            }
        }
        
        public static string frmPivotReport_DeleteSelectedQuestion {
            get {
                return ResourceManager.GetString("frmPivotReport_DeleteSelectedQuestion", resourceCulture);
            }
        }
        
        public static string frmPivotReport_devExPopup_Text {
            get {
                return ResourceManager.GetString("frmPivotReport_devExPopup_Text", resourceCulture);
            }
        }
        
        public static string frmPivotReport_devExPopup_Tooltip {
            get {
                return ResourceManager.GetString("frmPivotReport_devExPopup_Tooltip", resourceCulture);
            }
        }
        
        public static string frmPivotReport_FileExportedMsg {
            get {
                return ResourceManager.GetString("frmPivotReport_FileExportedMsg", resourceCulture);
            }
        }
    }
}
