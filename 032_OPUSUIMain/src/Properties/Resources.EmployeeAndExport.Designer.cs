namespace OPUS.UI.Main.Properties {
    public partial class Resources {

        public static string frmEmailSettings_btnTest_Text {
            get {
                return ResourceManager.GetString("frmEmailSettings_btnTest_Text", resourceCulture);
            }
        }
        
        public static string frmEmailSettings_chkSSL_Text {
            get {
                return ResourceManager.GetString("frmEmailSettings_chkSSL_Text", resourceCulture);
            }
        }
        
        public static string frmEmailSettings_chkVerification_Text {
            get {
                return ResourceManager.GetString("frmEmailSettings_chkVerification_Text", resourceCulture);
            }
        }
        
        public static string frmEmailSettings_ErrorMessage_EmailTestAddress {
            get {
                return ResourceManager.GetString("frmEmailSettings_ErrorMessage_EmailTestAddress", resourceCulture);
            }
        }
        
        public static string frmEmailSettings_lblCopy_Text {
            get {
                return ResourceManager.GetString("frmEmailSettings_lblCopy_Text", resourceCulture);
            }
        }
        
        public static string frmEmailSettings_lblEmailReceiver_Text {
            get {
                return ResourceManager.GetString("frmEmailSettings_lblEmailReceiver_Text", resourceCulture);
            }
        }
        
        public static string frmEmailSettings_lblHiddenCopy_Text {
            get {
                return ResourceManager.GetString("frmEmailSettings_lblHiddenCopy_Text", resourceCulture);
            }
        }
        
        public static string frmEmailSettings_lblOutgoingEmailPort_Text {
            get {
                return ResourceManager.GetString("frmEmailSettings_lblOutgoingEmailPort_Text", resourceCulture);
            }
        }
        
        public static string frmEmailSettings_lblPassword_Text {
            get {
                return ResourceManager.GetString("frmEmailSettings_lblPassword_Text", resourceCulture);
            }
        }
        
        public static string frmEmailSettings_lblProxyPort {
            get {
                return ResourceManager.GetString("frmEmailSettings_lblProxyPort", resourceCulture);
            }
        }
        
        public static string frmEmailSettings_lblProxyServer {
            get {
                return ResourceManager.GetString("frmEmailSettings_lblProxyServer", resourceCulture);
            }
        }
        
        public static string frmEmailSettings_lblSenderEmail_Text {
            get {
                return ResourceManager.GetString("frmEmailSettings_lblSenderEmail_Text", resourceCulture);
            }
        }
        
        public static string frmEmailSettings_lblSendername_Text {
            get {
                return ResourceManager.GetString("frmEmailSettings_lblSendername_Text", resourceCulture);
            }
        }
        
        public static string frmEmailSettings_lblSmtpserver_Text {
            get {
                return ResourceManager.GetString("frmEmailSettings_lblSmtpserver_Text", resourceCulture);
            }
        }
        
        public static string frmEmailSettings_lblUsername_Text {
            get {
                return ResourceManager.GetString("frmEmailSettings_lblUsername_Text", resourceCulture);
            }
        }
        
        public static string frmEmailSettings_Message_NrOfMessSent {
            get {
                return ResourceManager.GetString("frmEmailSettings_Message_NrOfMessSent", resourceCulture);
            }
        }
        
        public static string frmEmailSettings_Text_Text {
            get {
                return ResourceManager.GetString("frmEmailSettings_Text_Text", resourceCulture);
            }
        }
        
        public static string frmEmailSettings_WarnMess_ChangesMade {
            get {
                return ResourceManager.GetString("frmEmailSettings_WarnMess_ChangesMade", resourceCulture);
            }
        }
        
        public static string frmEmergencyLoginReason_FormCaption_Text {
            get {
                return ResourceManager.GetString("frmEmergencyLoginReason_FormCaption_Text", resourceCulture);
            }
        }
        
        public static string frmEmergencyLoginReason_frmLogin_Chkbox {
            get {
                return ResourceManager.GetString("frmEmergencyLoginReason_frmLogin_Chkbox", resourceCulture);
            }
        }
        
        public static string frmEmergencyLoginReason_grpPatient_Text {
            get {
                return ResourceManager.GetString("frmEmergencyLoginReason_grpPatient_Text", resourceCulture);
            }
        }
        
        public static string frmEmergencyLoginReason_grpReason_Text {
            get {
                return ResourceManager.GetString("frmEmergencyLoginReason_grpReason_Text", resourceCulture);
            }
        }
        
        public static string frmEmergencyLoginReason_grpReasons_Text {
            get {
                return ResourceManager.GetString("frmEmergencyLoginReason_grpReasons_Text", resourceCulture);
            }
        }
        
        public static string frmEmergencyLoginReason_Message1_Text {
            get {
                return ResourceManager.GetString("frmEmergencyLoginReason_Message1_Text", resourceCulture);
            }
        }
        
        public static string frmEmergencyLoginReason_Message2_Text {
            get {
                return ResourceManager.GetString("frmEmergencyLoginReason_Message2_Text", resourceCulture);
            }
        }
        
        public static string frmEmergencyLoginReason_Reason0_Text {
            get {
                return ResourceManager.GetString("frmEmergencyLoginReason_Reason0_Text", resourceCulture);
            }
        }
        
        public static string frmEmergencyLoginReason_Reason1_Text {
            get {
                return ResourceManager.GetString("frmEmergencyLoginReason_Reason1_Text", resourceCulture);
            }
        }
        
        public static string frmEmergencyLoginReason_Reason2_Text {
            get {
                return ResourceManager.GetString("frmEmergencyLoginReason_Reason2_Text", resourceCulture);
            }
        }
        
        public static string frmEmergencyLoginReason_Reason3_Text {
            get {
                return ResourceManager.GetString("frmEmergencyLoginReason_Reason3_Text", resourceCulture);
            }
        }
        
        public static string frmEmergencyLoginReason_txtReason0_Text {
            get {
                return ResourceManager.GetString("frmEmergencyLoginReason_txtReason0_Text", resourceCulture);
            }
        }
        
        public static string frmEmergencyLoginReason_txtReason1_Text {
            get {
                return ResourceManager.GetString("frmEmergencyLoginReason_txtReason1_Text", resourceCulture);
            }
        }
        
        public static string frmEmergencyLoginReason_txtReason2_Text {
            get {
                return ResourceManager.GetString("frmEmergencyLoginReason_txtReason2_Text", resourceCulture);
            }
        }
        
        public static string frmEmergencyLoginReason_txtReason3_Text {
            get {
                return ResourceManager.GetString("frmEmergencyLoginReason_txtReason3_Text", resourceCulture);
            }
        }
        
        public static string frmEmployee_BudgetedHourlyRevenueNotValid {
            get {
                return ResourceManager.GetString("frmEmployee_BudgetedHourlyRevenueNotValid", resourceCulture);
            }
        }
        
        public static string frmEmployee_chkBookingmodellist_Text {
            get {
                return ResourceManager.GetString("frmEmployee_chkBookingmodellist_Text", resourceCulture);
            }
        }
        
        public static string frmEmployee_chkBookingmodellistInternet_Text {
            get {
                return ResourceManager.GetString("frmEmployee_chkBookingmodellistInternet_Text", resourceCulture);
            }
        }
        
        public static string frmEmployee_ChkBusinessTreatmentlist_Text {
            get {
                return ResourceManager.GetString("frmEmployee_ChkBusinessTreatmentlist_Text", resourceCulture);
            }
        }
        
        public static string frmEmployee_chkCariologyEndodontology {
            get {
                return ResourceManager.GetString("frmEmployee_chkCariologyEndodontology", resourceCulture);
            }
        }
        
        public static string frmEmployee_chkClinicalDentalTreatment {
            get {
                return ResourceManager.GetString("frmEmployee_chkClinicalDentalTreatment", resourceCulture);
            }
        }
        
        public static string frmEmployee_chkFiIndependentPractitioner_Text {
            get {
                return ResourceManager.GetString("frmEmployee_chkFiIndependentPractitioner_Text", resourceCulture);
            }
        }
        
        public static string frmEmployee_chkOralSurgery_Text {
            get {
                return ResourceManager.GetString("frmEmployee_chkOralSurgery_Text", resourceCulture);
            }
        }
        
        public static string frmEmployee_chkOrthodontics_Text {
            get {
                return ResourceManager.GetString("frmEmployee_chkOrthodontics_Text", resourceCulture);
            }
        }
        
        public static string frmEmployee_chkParodontology {
            get {
                return ResourceManager.GetString("frmEmployee_chkParodontology", resourceCulture);
            }
        }
        
        public static string frmEmployee_chkPediatricDentistry {
            get {
                return ResourceManager.GetString("frmEmployee_chkPediatricDentistry", resourceCulture);
            }
        }
        
        public static string frmEmployee_chkPreblockmodellist_Text {
            get {
                return ResourceManager.GetString("frmEmployee_chkPreblockmodellist_Text", resourceCulture);
            }
        }
        
        public static string frmEmployee_chkProstheticsStomatognathicPhysiology {
            get {
                return ResourceManager.GetString("frmEmployee_chkProstheticsStomatognathicPhysiology", resourceCulture);
            }
        }
        
        public static string frmEmployee_chkServiceproducer_Text {
            get {
                return ResourceManager.GetString("frmEmployee_chkServiceproducer_Text", resourceCulture);
            }
        }
        
        public static string frmEmployee_chkSFMAdmin {
            get {
                return ResourceManager.GetString("frmEmployee_chkSFMAdmin", resourceCulture);
            }
        }
        
        public static string frmEmployee_EPrescriptionUserNameAlreadyExists {
            get {
                return ResourceManager.GetString("frmEmployee_EPrescriptionUserNameAlreadyExists", resourceCulture);
            }
        }
        
        public static string frmEmployee_EPrescriptionUserNameHasBlanks {
            get {
                return ResourceManager.GetString("frmEmployee_EPrescriptionUserNameHasBlanks", resourceCulture);
            }
        }
        
        public static string frmEmployee_EPrescriptionUserNameNotDefined {
            get {
                return ResourceManager.GetString("frmEmployee_EPrescriptionUserNameNotDefined", resourceCulture);
            }
        }
        
        public static string frmEmployee_grpOptionalEmployeeNo_Text {
            get {
                return ResourceManager.GetString("frmEmployee_grpOptionalEmployeeNo_Text", resourceCulture);
            }
        }
        
        public static string frmEmployee_lblBudgetedHourlyRevenue_Text {
            get {
                return ResourceManager.GetString("frmEmployee_lblBudgetedHourlyRevenue_Text", resourceCulture);
            }
        }
        
        public static string frmEmployee_lblBusiness_Text {
            get {
                return ResourceManager.GetString("frmEmployee_lblBusiness_Text", resourceCulture);
            }
        }
        
        public static string frmEmployee_lblEPrescriptionRegistrationNumber_Text {
            get {
                return ResourceManager.GetString("frmEmployee_lblEPrescriptionRegistrationNumber_Text", resourceCulture);
            }
        }
        
        public static string frmEmployee_lblEPrescriptionUserName_Text {
            get {
                return ResourceManager.GetString("frmEmployee_lblEPrescriptionUserName_Text", resourceCulture);
            }
        }

        public static string frmEmployee_btnFetchHpr_Text {
            get {
                return ResourceManager.GetString("frmEmployee_btnFetchHpr_Text", resourceCulture);
            }
        }

        public static string frmEmployee_HprSettingsInvalid {
            get {
                return ResourceManager.GetString("frmEmployee_HprSettingsInvalid", resourceCulture);
            }
        }

        public static string HprLookupAudit_EmployeeId {
            get {
                return ResourceManager.GetString("HprLookupAudit_EmployeeId", resourceCulture);
            }
        }

        public static string frmHprLookup_NoMatch_Text {
            get {
                return ResourceManager.GetString("frmHprLookup_NoMatch_Text", resourceCulture);
            }
        }

        public static string frmHprLookup_Title_Text {
            get {
                return ResourceManager.GetString("frmHprLookup_Title_Text", resourceCulture);
            }
        }

        public static string frmHprLookup_radHprNumber_Text {
            get {
                return ResourceManager.GetString("frmHprLookup_radHprNumber_Text", resourceCulture);
            }
        }

        public static string frmHprLookup_radNationalId_Text {
            get {
                return ResourceManager.GetString("frmHprLookup_radNationalId_Text", resourceCulture);
            }
        }

        public static string frmHprLookup_radNameAndBirthDate_Text {
            get {
                return ResourceManager.GetString("frmHprLookup_radNameAndBirthDate_Text", resourceCulture);
            }
        }

        public static string frmHprLookup_lblIdentifier_Text {
            get {
                return ResourceManager.GetString("frmHprLookup_lblIdentifier_Text", resourceCulture);
            }
        }

        public static string frmHprLookup_lblLastName_Text {
            get {
                return ResourceManager.GetString("frmHprLookup_lblLastName_Text", resourceCulture);
            }
        }

        public static string frmHprLookup_lblBirthDate_Text {
            get {
                return ResourceManager.GetString("frmHprLookup_lblBirthDate_Text", resourceCulture);
            }
        }

        public static string frmHprLookup_btnSearch_Text {
            get {
                return ResourceManager.GetString("frmHprLookup_btnSearch_Text", resourceCulture);
            }
        }

        public static string frmHprLookup_lblCandidatesHeader_Text {
            get {
                return ResourceManager.GetString("frmHprLookup_lblCandidatesHeader_Text", resourceCulture);
            }
        }

        public static string frmHprLookup_btnSelectCandidate_Text {
            get {
                return ResourceManager.GetString("frmHprLookup_btnSelectCandidate_Text", resourceCulture);
            }
        }

        public static string frmHprLookup_lblConfirmName_Text {
            get {
                return ResourceManager.GetString("frmHprLookup_lblConfirmName_Text", resourceCulture);
            }
        }

        public static string frmHprLookup_lblConfirmHprNumber_Text {
            get {
                return ResourceManager.GetString("frmHprLookup_lblConfirmHprNumber_Text", resourceCulture);
            }
        }

        public static string frmHprLookup_lblConfirmProfessionalGroup_Text {
            get {
                return ResourceManager.GetString("frmHprLookup_lblConfirmProfessionalGroup_Text", resourceCulture);
            }
        }

        public static string frmHprLookup_lblConfirmAuthorisationStatus_Text {
            get {
                return ResourceManager.GetString("frmHprLookup_lblConfirmAuthorisationStatus_Text", resourceCulture);
            }
        }

        public static string frmHprLookup_btnConfirmOk_Text {
            get {
                return ResourceManager.GetString("frmHprLookup_btnConfirmOk_Text", resourceCulture);
            }
        }

        public static string frmHprLookup_lblConfirmApplyNote_Text {
            get {
                return ResourceManager.GetString("frmHprLookup_lblConfirmApplyNote_Text", resourceCulture);
            }
        }

        public static string frmHprLookup_btnCancel_Text {
            get {
                return ResourceManager.GetString("frmHprLookup_btnCancel_Text", resourceCulture);
            }
        }

        public static string frmHprLookup_lblDebug_Text {
            get {
                return ResourceManager.GetString("frmHprLookup_lblDebug_Text", resourceCulture);
            }
        }

        public static string frmEmployee_lblTeam_Text {
            get {
                return ResourceManager.GetString("frmEmployee_lblTeam_Text", resourceCulture);
            }
        }
        
        public static string frmEmployee_lblTreatmentlist_Text {
            get {
                return ResourceManager.GetString("frmEmployee_lblTreatmentlist_Text", resourceCulture);
            }
        }
        
        public static string frmEmployee_lblGroup_Text {
            get {
                return ResourceManager.GetString("frmEmployee_lblGroup_Text", resourceCulture);
            }
        }
        
        public static string frmEmployee_lblProviderID_Text {
            get {
                return ResourceManager.GetString("frmEmployee_lblProviderID_Text", resourceCulture);
            }
        }
        
        public static string frmEmployee_prescriptionAuthorizationID_Text {
            get {
                return ResourceManager.GetString("frmEmployee_prescriptionAuthorizationID_Text", resourceCulture);
            }
        }
        
        public static string frmEmployee_txtProviderID_MaxLength {
            get {
                return ResourceManager.GetString("frmEmployee_txtProviderID_MaxLength", resourceCulture);
            }
        }
        
        public static string frmEmployeeArchive_btnAddEmployee {
            get {
                return ResourceManager.GetString("frmEmployeeArchive_btnAddEmployee", resourceCulture);
            }
        }
        
        public static string frmEmployeeArchive_chkOrtho {
            get {
                return ResourceManager.GetString("frmEmployeeArchive_chkOrtho", resourceCulture);
            }
        }
        
        public static string frmEmployeeArchive_chkShowEmployeeColours_Text {
            get {
                return ResourceManager.GetString("frmEmployeeArchive_chkShowEmployeeColours_Text", resourceCulture);
            }
        }
        
        public static string frmEmployeeArchive_cmdBusiness_Tooltip {
            get {
                return ResourceManager.GetString("frmEmployeeArchive_cmdBusiness_Tooltip", resourceCulture);
            }
        }
        
        public static string frmEmployeeArchive_cmdEdit_Text {
            get {
                return ResourceManager.GetString("frmEmployeeArchive_cmdEdit_Text", resourceCulture);
            }
        }
        
        public static string frmEmployeeArchive_cmdEdit_Tooltip {
            get {
                return ResourceManager.GetString("frmEmployeeArchive_cmdEdit_Tooltip", resourceCulture);
            }
        }
        
        public static string frmEmployeeArchive_cmdGet_Text {
            get {
                return ResourceManager.GetString("frmEmployeeArchive_cmdGet_Text", resourceCulture);
            }
        }
        
        public static string frmEmployeeArchive_cmdNew_Text {
            get {
                return ResourceManager.GetString("frmEmployeeArchive_cmdNew_Text", resourceCulture);
            }
        }
        
        public static string frmEmployeeArchive_cmdPerson_Text {
            get {
                return ResourceManager.GetString("frmEmployeeArchive_cmdPerson_Text", resourceCulture);
            }
        }
        
        public static string frmEmployeeArchive_cmdRegCard_Text {
            get {
                return ResourceManager.GetString("frmEmployeeArchive_cmdRegCard_Text", resourceCulture);
            }
        }
        
        public static string frmEmployeeArchive_ErrMsg_NoActiveEmployeeSelected {
            get {
                return ResourceManager.GetString("frmEmployeeArchive_ErrMsg_NoActiveEmployeeSelected", resourceCulture);
            }
        }
        
        public static string frmEmployeeArchive_ErrMsg_NoEmployeesFound {
            get {
                return ResourceManager.GetString("frmEmployeeArchive_ErrMsg_NoEmployeesFound", resourceCulture);
            }
        }
        
        public static string frmEmployeeArchive_ErrMsg_NoEmployeesSelected {
            get {
                return ResourceManager.GetString("frmEmployeeArchive_ErrMsg_NoEmployeesSelected", resourceCulture);
            }
        }
        
        public static string frmEmployeeArchive_lblActive_Text {
            get {
                return ResourceManager.GetString("frmEmployeeArchive_lblActive_Text", resourceCulture);
            }
        }
        
        public static string frmEmployeeArchive_lblClass {
            get {
                return ResourceManager.GetString("frmEmployeeArchive_lblClass", resourceCulture);
            }
        }
        
        public static string frmEmployeeArchive_lblEmployeeID_Text {
            get {
                return ResourceManager.GetString("frmEmployeeArchive_lblEmployeeID_Text", resourceCulture);
            }
        }
        
        public static string frmEmployeeArchive_lblFirstName_Text {
            get {
                return ResourceManager.GetString("frmEmployeeArchive_lblFirstName_Text", resourceCulture);
            }
        }
        
        public static string frmEmployeeArchive_lblGroup {
            get {
                return ResourceManager.GetString("frmEmployeeArchive_lblGroup", resourceCulture);
            }
        }
        
        public static string frmEmployeeArchive_lblInfo_Text {
            get {
                return ResourceManager.GetString("frmEmployeeArchive_lblInfo_Text", resourceCulture);
            }
        }
        
        public static string frmEmployeeArchive_lblInfoUniveristy_Text {
            get {
                return ResourceManager.GetString("frmEmployeeArchive_lblInfoUniveristy_Text", resourceCulture);
            }
        }
        
        public static string frmEmployeeArchive_lblLastName_Text {
            get {
                return ResourceManager.GetString("frmEmployeeArchive_lblLastName_Text", resourceCulture);
            }
        }
        
        public static string frmEmployeeArchive_lblStatus_Text {
            get {
                return ResourceManager.GetString("frmEmployeeArchive_lblStatus_Text", resourceCulture);
            }
        }
        
        public static string frmEmployeeArchive_lblTitle_Text {
            get {
                return ResourceManager.GetString("frmEmployeeArchive_lblTitle_Text", resourceCulture);
            }
        }
        
        public static string frmEmployeeArchive_lblYear_Text {
            get {
                return ResourceManager.GetString("frmEmployeeArchive_lblYear_Text", resourceCulture);
            }
        }
        
        public static string frmEmployeeArchive_Text {
            get {
                return ResourceManager.GetString("frmEmployeeArchive_Text", resourceCulture);
            }
        }
        
        public static string frmEmployeeChangeActivate_Question {
            get {
                return ResourceManager.GetString("frmEmployeeChangeActivate_Question", resourceCulture);
            }
        }
        
        public static string frmEmployeeChangeActive_lblID_Text {
            get {
                return ResourceManager.GetString("frmEmployeeChangeActive_lblID_Text", resourceCulture);
            }
        }
        
        public static string frmEmployeeChangeActive_lblInitials_Text {
            get {
                return ResourceManager.GetString("frmEmployeeChangeActive_lblInitials_Text", resourceCulture);
            }
        }
        
        public static string frmEmployeeChangeActive_Text {
            get {
                return ResourceManager.GetString("frmEmployeeChangeActive_Text", resourceCulture);
            }
        }
        
        public static string frmEnterPrise_Org_Code {
            get {
                return ResourceManager.GetString("frmEnterPrise_Org_Code", resourceCulture);
            }
        }
        
        public static string frmEnterPrise_SF_Anstalstnummer {
            get {
                return ResourceManager.GetString("frmEnterPrise_SF_Anstalstnummer", resourceCulture);
            }
        }
        
        public static string frmEnterprise_UseServiceFee {
            get {
                return ResourceManager.GetString("frmEnterprise_UseServiceFee", resourceCulture);
            }
        }
        
        public static string frmEvents_Text {
            get {
                return ResourceManager.GetString("frmEvents_Text", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_BatchGrid_No {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_BatchGrid_No", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_BatchGrid_Yes {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_BatchGrid_Yes", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_btnClose_Text {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_btnClose_Text", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_btnExportInvoice_Text {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_btnExportInvoice_Text", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_btnReExportInvoices_Text {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_btnReExportInvoices_Text", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_btnUndoExportInvoices_Text {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_btnUndoExportInvoices_Text", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_ExportedInvoiceLimitCount {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_ExportedInvoiceLimitCount", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_fileDialogDescription_Text {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_fileDialogDescription_Text", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_FilePathError {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_FilePathError", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_GridHeader_Active {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_GridHeader_Active", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_GridHeader_ExportedDate {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_GridHeader_ExportedDate", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_GridHeader_FirstName {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_GridHeader_FirstName", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_GridHeader_InvoiceDate {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_GridHeader_InvoiceDate", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_GridHeader_InvoiceDueDate {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_GridHeader_InvoiceDueDate", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_GridHeader_InvoiceNumber {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_GridHeader_InvoiceNumber", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_GridHeader_InvoiceORC {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_GridHeader_InvoiceORC", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_GridHeader_InvoiceOrgAmount {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_GridHeader_InvoiceOrgAmount", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_GridHeader_LastName {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_GridHeader_LastName", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_GridHeader_NumOfInvoices {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_GridHeader_NumOfInvoices", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_GridHeader_SentDate {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_GridHeader_SentDate", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_GridHeader_StatusBeforeExport {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_GridHeader_StatusBeforeExport", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_GridHeader_SumInBatch {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_GridHeader_SumInBatch", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_lblBusinessName_Organisation_Text {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_lblBusinessName_Organisation_Text", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_lblBusinessName_Text {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_lblBusinessName_Text", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_lblExportedBy_Text {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_lblExportedBy_Text", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_lblExportedDate_Text {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_lblExportedDate_Text", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_lblExportedfiles_Text {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_lblExportedfiles_Text", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_lblExportFileFormat_Text {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_lblExportFileFormat_Text", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_lblExportFilePath_Text {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_lblExportFilePath_Text", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_mnuRegisterRegress_Text {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_mnuRegisterRegress_Text", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_OnlyPatientInvoiceCanBeExported {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_OnlyPatientInvoiceCanBeExported", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_OnlyPositiveAmountInvoiceExport {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_OnlyPositiveAmountInvoiceExport", resourceCulture);
            }
        }
        
        public static string frmExportedInvoiceHistory_Text {
            get {
                return ResourceManager.GetString("frmExportedInvoiceHistory_Text", resourceCulture);
            }
        }
        
        public static string frmExportInvoiceHistory_AcceptExport {
            get {
                return ResourceManager.GetString("frmExportInvoiceHistory_AcceptExport", resourceCulture);
            }
        }
        
        public static string frmExportInvoiceHistory_AcceptReExport {
            get {
                return ResourceManager.GetString("frmExportInvoiceHistory_AcceptReExport", resourceCulture);
            }
        }
        
        public static string frmExportInvoiceHistory_AcceptUndoExport {
            get {
                return ResourceManager.GetString("frmExportInvoiceHistory_AcceptUndoExport", resourceCulture);
            }
        }
        
        public static string frmExportInvoiceHistory_btnSeachInvoice_Text {
            get {
                return ResourceManager.GetString("frmExportInvoiceHistory_btnSeachInvoice_Text", resourceCulture);
            }
        }
        
        public static string frmExportInvoiceHistory_EnterInvoiceNumber {
            get {
                return ResourceManager.GetString("frmExportInvoiceHistory_EnterInvoiceNumber", resourceCulture);
            }
        }
        
        public static string frmExportInvoiceHistory_ExportFailed {
            get {
                return ResourceManager.GetString("frmExportInvoiceHistory_ExportFailed", resourceCulture);
            }
        }
        
        public static string frmExportInvoiceHistory_HasExport {
            get {
                return ResourceManager.GetString("frmExportInvoiceHistory_HasExport", resourceCulture);
            }
        }
        
        public static string frmExportInvoiceHistory_HasReExport {
            get {
                return ResourceManager.GetString("frmExportInvoiceHistory_HasReExport", resourceCulture);
            }
        }
        
        public static string frmExportInvoiceHistory_InvoiceNumberNotFound {
            get {
                return ResourceManager.GetString("frmExportInvoiceHistory_InvoiceNumberNotFound", resourceCulture);
            }
        }
        
        public static string frmExternalService_AuthorizationUrl {
            get {
                return ResourceManager.GetString("frmExternalService_AuthorizationUrl", resourceCulture);
            }
        }
        
        public static string frmExternalService_CertificateAlreadyLoaded {
            get {
                return ResourceManager.GetString("frmExternalService_CertificateAlreadyLoaded", resourceCulture);
            }
        }
        
        public static string frmExternalService_CertificateLoaded {
            get {
                return ResourceManager.GetString("frmExternalService_CertificateLoaded", resourceCulture);
            }
        }
        
        public static string frmExternalService_ExternalID {
            get {
                return ResourceManager.GetString("frmExternalService_ExternalID", resourceCulture);
            }
        }
        
        public static string frmExternalService_HealthID {
            get {
                return ResourceManager.GetString("frmExternalService_HealthID", resourceCulture);
            }
        }
        
        public static string frmExternalService_HealthIDLoaded {
            get {
                return ResourceManager.GetString("frmExternalService_HealthIDLoaded", resourceCulture);
            }
        }
        
        public static string frmExternalService_MaskinportenKey {
            get {
                return ResourceManager.GetString("frmExternalService_MaskinportenKey", resourceCulture);
            }
        }
    }
}
