namespace OPUS.UI.Main.Properties {
    public partial class Resources {

        public static string frmBusiness_lblExportFilePath_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblExportFilePath_Text", resourceCulture);
            }
        }

        public static string frmBusiness_lblExportFileType_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblExportFileType_Text", resourceCulture);
            }
        }

        public static string frmBusiness_lblExternal_service_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblExternal_service_Text", resourceCulture);
            }
        }

        public static string frmBusiness_lblInitials_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblInitials_Text", resourceCulture);
            }
        }

        public static string frmBusiness_lblInterestRate_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblInterestRate_Text", resourceCulture);
            }
        }

        public static string frmBusiness_lblInvoiceFee_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblInvoiceFee_Text", resourceCulture);
            }
        }

        public static string frmBusiness_lblKelaID_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblKelaID_Text", resourceCulture);
            }
        }

        public static string frmBusiness_lblKIDID_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblKIDID_Text", resourceCulture);
            }
        }

        public static string frmBusiness_lblMinInterestFee_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblMinInterestFee_Text", resourceCulture);
            }
        }

        public static string frmBusiness_lblMinLoss_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblMinLoss_Text", resourceCulture);
            }
        }

        public static string frmBusiness_lblMunterClinicId_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblMunterClinicId_Text", resourceCulture);
            }
        }

        public static string frmBusiness_lblOCRID_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblOCRID_Text", resourceCulture);
            }
        }

        public static string frmBusiness_lblPatDealsWithDentInc_Text_KELA {
            get {
                return ResourceManager.GetString("frmBusiness_lblPatDealsWithDentInc_Text_KELA", resourceCulture);
            }
        }

        public static string frmBusiness_lblPatDoNotDealWithHygInc_Text_KELA {
            get {
                return ResourceManager.GetString("frmBusiness_lblPatDoNotDealWithHygInc_Text_KELA", resourceCulture);
            }
        }

        public static string frmBusiness_lblPaymReceiver_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblPaymReceiver_Text", resourceCulture);
            }
        }

        public static string frmBusiness_lblPreblockmodellist_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblPreblockmodellist_Text", resourceCulture);
            }
        }

        public static string frmBusiness_lblPriceList_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblPriceList_Text", resourceCulture);
            }
        }

        public static string frmBusiness_lblProfession_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblProfession_Text", resourceCulture);
            }
        }

        public static string frmBusiness_lblReminderFee_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblReminderFee_Text", resourceCulture);
            }
        }

        public static string frmBusiness_lblReminderFee2_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblReminderFee2_Text", resourceCulture);
            }
        }

        public static string frmBusiness_lblResponsibility_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblResponsibility_Text", resourceCulture);
            }
        }

        public static string frmBusiness_lblSFNo_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblSFNo_Text", resourceCulture);
            }
        }

        public static string frmBusiness_lblSupplier_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblSupplier_Text", resourceCulture);
            }
        }

        public static string frmBusiness_lblTestConnection_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblTestConnection_Text", resourceCulture);
            }
        }

        public static string frmBusiness_lblTestRoundtrip_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblTestRoundtrip_Text", resourceCulture);
            }
        }

        public static string frmBusiness_lblTreatmentList_Text {
            get {
                return ResourceManager.GetString("frmBusiness_lblTreatmentList_Text", resourceCulture);
            }
        }

        public static string frmBusiness_LinkMobilityPassword {
            get {
                return ResourceManager.GetString("frmBusiness_LinkMobilityPassword", resourceCulture);
            }
        }

        public static string frmBusiness_LinkMobilityServiceId {
            get {
                return ResourceManager.GetString("frmBusiness_LinkMobilityServiceId", resourceCulture);
            }
        }

        public static string frmBusiness_LinkMobilityUserName {
            get {
                return ResourceManager.GetString("frmBusiness_LinkMobilityUserName", resourceCulture);
            }
        }

        public static string frmBusiness_optBank_Text {
            get {
                return ResourceManager.GetString("frmBusiness_optBank_Text", resourceCulture);
            }
        }

        public static string frmBusiness_optCreditCard {
            get {
                return ResourceManager.GetString("frmBusiness_optCreditCard", resourceCulture);
            }
        }

        public static string frmBusiness_optDebitCard {
            get {
                return ResourceManager.GetString("frmBusiness_optDebitCard", resourceCulture);
            }
        }

        public static string frmBusiness_optExportInvoiceStatus0_Text {
            get {
                return ResourceManager.GetString("frmBusiness_optExportInvoiceStatus0_Text", resourceCulture);
            }
        }

        public static string frmBusiness_optExportInvoiceStatus1_Text {
            get {
                return ResourceManager.GetString("frmBusiness_optExportInvoiceStatus1_Text", resourceCulture);
            }
        }

        public static string frmBusiness_optExportInvoiceStatus2_Text {
            get {
                return ResourceManager.GetString("frmBusiness_optExportInvoiceStatus2_Text", resourceCulture);
            }
        }

        public static string frmBusiness_optExportInvoiceStatus3_Text {
            get {
                return ResourceManager.GetString("frmBusiness_optExportInvoiceStatus3_Text", resourceCulture);
            }
        }

        public static string frmBusiness_optPlus_Text {
            get {
                return ResourceManager.GetString("frmBusiness_optPlus_Text", resourceCulture);
            }
        }

        public static string frmBusiness_PaymentRejectDate {
            get {
                return ResourceManager.GetString("frmBusiness_PaymentRejectDate", resourceCulture);
            }
        }

        public static string frmBusiness_PaymentRejectDateRequired {
            get {
                return ResourceManager.GetString("frmBusiness_PaymentRejectDateRequired", resourceCulture);
            }
        }

        public static string frmBusiness_PayTerminalWarning {
            get {
                return ResourceManager.GetString("frmBusiness_PayTerminalWarning", resourceCulture);
            }
        }

        public static string frmBusiness_ProductNo {
            get {
                return ResourceManager.GetString("frmBusiness_ProductNo", resourceCulture);
            }
        }

        public static string frmBusiness_SmsSupplier {
            get {
                return ResourceManager.GetString("frmBusiness_SmsSupplier", resourceCulture);
            }
        }

        public static string frmBusiness_StandardInvoiceFee {
            get {
                return ResourceManager.GetString("frmBusiness_StandardInvoiceFee", resourceCulture);
            }
        }

        public static string frmBusiness_StandardServiceFee {
            get {
                return ResourceManager.GetString("frmBusiness_StandardServiceFee", resourceCulture);
            }
        }

        public static string frmBusiness_SubunitNumber {
            get {
                return ResourceManager.GetString("frmBusiness_SubunitNumber", resourceCulture);
            }
        }

        public static string frmBusiness_SubunitNumberWarning {
            get {
                return ResourceManager.GetString("frmBusiness_SubunitNumberWarning", resourceCulture);
            }
        }

        public static string frmBusiness_txtBIC_Text {
            get {
                return ResourceManager.GetString("frmBusiness_txtBIC_Text", resourceCulture);
            }
        }

        public static string frmBusiness_txtIBAN_Text {
            get {
                return ResourceManager.GetString("frmBusiness_txtIBAN_Text", resourceCulture);
            }
        }

        public static string frmBusiness_UseEKelaWarnings {
            get {
                return ResourceManager.GetString("frmBusiness_UseEKelaWarnings", resourceCulture);
            }
        }

        public static string frmBusiness_UseInvoiceFee {
            get {
                return ResourceManager.GetString("frmBusiness_UseInvoiceFee", resourceCulture);
            }
        }

        public static string frmBusiness_UseServiceFee {
            get {
                return ResourceManager.GetString("frmBusiness_UseServiceFee", resourceCulture);
            }
        }

        public static string frmBusinessArchive_BusinessActivationMessage {
            get {
                return ResourceManager.GetString("frmBusinessArchive_BusinessActivationMessage", resourceCulture);
            }
        }

        public static string frmBusinessArchive_QuestionBusinessHasEmployees {
            get {
                return ResourceManager.GetString("frmBusinessArchive_QuestionBusinessHasEmployees", resourceCulture);
            }
        }

        public static string frmBusinessBase_chkUseCompanySpecificTexts {
            get {
                return ResourceManager.GetString("frmBusinessBase_chkUseCompanySpecificTexts", resourceCulture);
            }
        }

        public static string frmBusinessBase_cmdCertificateInfo_Text {
            get {
                return ResourceManager.GetString("frmBusinessBase_cmdCertificateInfo_Text", resourceCulture);
            }
        }

        public static string frmBusinessBase_grpCertificate_Text {
            get {
                return ResourceManager.GetString("frmBusinessBase_grpCertificate_Text", resourceCulture);
            }
        }

        public static string frmBusinessBase_lblCertificateExist_Text {
            get {
                return ResourceManager.GetString("frmBusinessBase_lblCertificateExist_Text", resourceCulture);
            }
        }

        public static string frmBusinessBase_lblCertificateExistNone_Text {
            get {
                return ResourceManager.GetString("frmBusinessBase_lblCertificateExistNone_Text", resourceCulture);
            }
        }

        public static string frmBusinessBase_lblCertificatePasswordKey_Text {
            get {
                return ResourceManager.GetString("frmBusinessBase_lblCertificatePasswordKey_Text", resourceCulture);
            }
        }

        public static string frmBusinessBase_lblOrderCertificate_Text {
            get {
                return ResourceManager.GetString("frmBusinessBase_lblOrderCertificate_Text", resourceCulture);
            }
        }

        public static string frmBusinessBase_SfmMissingInfoOrganization {
            get {
                return ResourceManager.GetString("frmBusinessBase_SfmMissingInfoOrganization", resourceCulture);
            }
        }

        public static string frmBusinessBase_SfmMissingInfoSubOrganization {
            get {
                return ResourceManager.GetString("frmBusinessBase_SfmMissingInfoSubOrganization", resourceCulture);
            }
        }

        public static string frmBusinessBase_SteriaURL_Text {
            get {
                return ResourceManager.GetString("frmBusinessBase_SteriaURL_Text", resourceCulture);
            }
        }

        public static string frmBusinessBase_Todays_code_message {
            get {
                return ResourceManager.GetString("frmBusinessBase_Todays_code_message", resourceCulture);
            }
        }

        public static string frmBusinessBase_txtEnterprise_Changed {
            get {
                return ResourceManager.GetString("frmBusinessBase_txtEnterprise_Changed", resourceCulture);
            }
        }

        public static string frmChangeCustomerNo_chkDoNotChange_Text {
            get {
                return ResourceManager.GetString("frmChangeCustomerNo_chkDoNotChange_Text", resourceCulture);
            }
        }

        public static string frmChangeCustomerNo_cmdChange_Text {
            get {
                return ResourceManager.GetString("frmChangeCustomerNo_cmdChange_Text", resourceCulture);
            }
        }

        public static string frmChangeCustomerNo_cmdRead_Text {
            get {
                return ResourceManager.GetString("frmChangeCustomerNo_cmdRead_Text", resourceCulture);
            }
        }

        public static string frmChangeCustomerNo_lblCustomer_Text {
            get {
                return ResourceManager.GetString("frmChangeCustomerNo_lblCustomer_Text", resourceCulture);
            }
        }

        public static string frmChangeCustomerNo_lblProvider_Text {
            get {
                return ResourceManager.GetString("frmChangeCustomerNo_lblProvider_Text", resourceCulture);
            }
        }

        public static string frmChangeCustomerNo_lblProviderTo_Text {
            get {
                return ResourceManager.GetString("frmChangeCustomerNo_lblProviderTo_Text", resourceCulture);
            }
        }

        public static string frmChangeCustomerNo_msgStartAssignment {
            get {
                return ResourceManager.GetString("frmChangeCustomerNo_msgStartAssignment", resourceCulture);
            }
        }

        public static string frmChangeCustomerNo_msgSuccess {
            get {
                return ResourceManager.GetString("frmChangeCustomerNo_msgSuccess", resourceCulture);
            }
        }

        public static string frmChangeCustomerNo_Text_Text {
            get {
                return ResourceManager.GetString("frmChangeCustomerNo_Text_Text", resourceCulture);
            }
        }

        public static string frmChangeLanguage_lblLanguage_Text {
            get {
                return ResourceManager.GetString("frmChangeLanguage_lblLanguage_Text", resourceCulture);
            }
        }

        public static string frmChangeLanguage_resContinueQuestion {
            get {
                return ResourceManager.GetString("frmChangeLanguage_resContinueQuestion", resourceCulture);
            }
        }

        public static string frmChangeLanguage_Text {
            get {
                return ResourceManager.GetString("frmChangeLanguage_Text", resourceCulture);
            }
        }

        public static string frmChangeLastName_errMsg_NoNameEntered {
            get {
                return ResourceManager.GetString("frmChangeLastName_errMsg_NoNameEntered", resourceCulture);
            }
        }

        public static string frmChangeLastName_groupBox1_Text {
            get {
                return ResourceManager.GetString("frmChangeLastName_groupBox1_Text", resourceCulture);
            }
        }

        public static string frmChangeLastName_lblName_Text {
            get {
                return ResourceManager.GetString("frmChangeLastName_lblName_Text", resourceCulture);
            }
        }

        public static string frmChangeLastName_optNewFamilyName_InfoText {
            get {
                return ResourceManager.GetString("frmChangeLastName_optNewFamilyName_InfoText", resourceCulture);
            }
        }

        public static string frmChangeLastName_optNewFamilyName_InfoText_Internal {
            get {
                return ResourceManager.GetString("frmChangeLastName_optNewFamilyName_InfoText_Internal", resourceCulture);
            }
        }

        public static string frmChangeLastName_optNewFamilyName_Text {
            get {
                return ResourceManager.GetString("frmChangeLastName_optNewFamilyName_Text", resourceCulture);
            }
        }

        public static string frmChangeLastName_optNewFamilyName_Text_Internal {
            get {
                return ResourceManager.GetString("frmChangeLastName_optNewFamilyName_Text_Internal", resourceCulture);
            }
        }

        public static string frmChangeLastName_optRegistrationError_InfoText {
            get {
                return ResourceManager.GetString("frmChangeLastName_optRegistrationError_InfoText", resourceCulture);
            }
        }

        public static string frmChangeLastName_optRegistrationError_InfoText_Internal {
            get {
                return ResourceManager.GetString("frmChangeLastName_optRegistrationError_InfoText_Internal", resourceCulture);
            }
        }

        public static string frmChangeLastName_optRegistrationError_Text {
            get {
                return ResourceManager.GetString("frmChangeLastName_optRegistrationError_Text", resourceCulture);
            }
        }

        public static string frmChangeLastName_Text_Text {
            get {
                return ResourceManager.GetString("frmChangeLastName_Text_Text", resourceCulture);
            }
        }

        public static string frmChangeLastName_Text_Text_Internal {
            get {
                return ResourceManager.GetString("frmChangeLastName_Text_Text_Internal", resourceCulture);
            }
        }

        public static string frmChangePatientGroup_ConfirmGroupChange {
            get {
                return ResourceManager.GetString("frmChangePatientGroup_ConfirmGroupChange", resourceCulture);
            }
        }

        public static string frmChangePatientGroup_lblNewGroup {
            get {
                return ResourceManager.GetString("frmChangePatientGroup_lblNewGroup", resourceCulture);
            }
        }

        public static string frmChangePatientGroup_lblPreviousGroup {
            get {
                return ResourceManager.GetString("frmChangePatientGroup_lblPreviousGroup", resourceCulture);
            }
        }

        public static string frmChangePatientGroup_MissingSelectedGroups {
            get {
                return ResourceManager.GetString("frmChangePatientGroup_MissingSelectedGroups", resourceCulture);
            }
        }

        public static string frmChangePatientGroup_SameSelectedGroups {
            get {
                return ResourceManager.GetString("frmChangePatientGroup_SameSelectedGroups", resourceCulture);
            }
        }

        public static string frmChangePatientGroup_Title {
            get {
                return ResourceManager.GetString("frmChangePatientGroup_Title", resourceCulture);
            }
        }

        public static string frmChangeProvider_Information_Failure {
            get {
                return ResourceManager.GetString("frmChangeProvider_Information_Failure", resourceCulture);
            }
        }

        public static string frmChangeProvider_Information_Failure_WaitingList {
            get {
                return ResourceManager.GetString("frmChangeProvider_Information_Failure_WaitingList", resourceCulture);
            }
        }

        public static string frmChangeProvider_Information_MovedCount {
            get {
                return ResourceManager.GetString("frmChangeProvider_Information_MovedCount", resourceCulture);
            }
        }

        public static string frmChangeProvider_Information_MovedCount_WaitingList {
            get {
                return ResourceManager.GetString("frmChangeProvider_Information_MovedCount_WaitingList", resourceCulture);
            }
        }

        public static string frmChangeProvider_Information_Success {
            get {
                return ResourceManager.GetString("frmChangeProvider_Information_Success", resourceCulture);
            }
        }

        public static string frmChangeProvider_lblMovePlannedRows {
            get {
                return ResourceManager.GetString("frmChangeProvider_lblMovePlannedRows", resourceCulture);
            }
        }

        public static string frmChangeProvider_lblNew_Text {
            get {
                return ResourceManager.GetString("frmChangeProvider_lblNew_Text", resourceCulture);
            }
        }

        public static string frmChangeProvider_lblNewBus_Text {
            get {
                return ResourceManager.GetString("frmChangeProvider_lblNewBus_Text", resourceCulture);
            }
        }

        public static string frmChangeProvider_lblNewEmp_Text {
            get {
                return ResourceManager.GetString("frmChangeProvider_lblNewEmp_Text", resourceCulture);
            }
        }

        public static string frmChangeProvider_lblOld_Text {
            get {
                return ResourceManager.GetString("frmChangeProvider_lblOld_Text", resourceCulture);
            }
        }

        public static string frmChangeProvider_lblOldBus_Text {
            get {
                return ResourceManager.GetString("frmChangeProvider_lblOldBus_Text", resourceCulture);
            }
        }

        public static string frmChangeProvider_lblOldEmp_Text {
            get {
                return ResourceManager.GetString("frmChangeProvider_lblOldEmp_Text", resourceCulture);
            }
        }

        public static string frmChangeProvider_MissingNewBusiness {
            get {
                return ResourceManager.GetString("frmChangeProvider_MissingNewBusiness", resourceCulture);
            }
        }

        public static string frmChangeProvider_MissingOldBusiness {
            get {
                return ResourceManager.GetString("frmChangeProvider_MissingOldBusiness", resourceCulture);
            }
        }

        public static string frmChangeProvider_msgMovePlannedRowsNothingMoved {
            get {
                return ResourceManager.GetString("frmChangeProvider_msgMovePlannedRowsNothingMoved", resourceCulture);
            }
        }

        public static string frmChangeProvider_msgMovePlannedRowsReview {
            get {
                return ResourceManager.GetString("frmChangeProvider_msgMovePlannedRowsReview", resourceCulture);
            }
        }

        public static string frmChangeProvider_msgMovePlannedRowsSuccess {
            get {
                return ResourceManager.GetString("frmChangeProvider_msgMovePlannedRowsSuccess", resourceCulture);
            }
        }

        public static string frmChangeProvider_msgMoveProvider_Text {
            get {
                return ResourceManager.GetString("frmChangeProvider_msgMoveProvider_Text", resourceCulture);
            }
        }

        public static string frmChangeProvider_msgMoveRecallProvider_Text {
            get {
                return ResourceManager.GetString("frmChangeProvider_msgMoveRecallProvider_Text", resourceCulture);
            }
        }

        public static string frmChangeProvider_msgMoveWaitinglist_Text {
            get {
                return ResourceManager.GetString("frmChangeProvider_msgMoveWaitinglist_Text", resourceCulture);
            }
        }

        public static string frmChangeProvider_msgPermanent_Text {
            get {
                return ResourceManager.GetString("frmChangeProvider_msgPermanent_Text", resourceCulture);
            }
        }

        public static string frmChangeProvider_msgSelectProvider_Text {
            get {
                return ResourceManager.GetString("frmChangeProvider_msgSelectProvider_Text", resourceCulture);
            }
        }

        public static string frmChangeProvider_Text_Text {
            get {
                return ResourceManager.GetString("frmChangeProvider_Text_Text", resourceCulture);
            }
        }

        public static string frmCommuncationTemplate_PreviewMes1 {
            get {
                return ResourceManager.GetString("frmCommuncationTemplate_PreviewMes1", resourceCulture);
            }
        }

        public static string frmCommunicationItem_cmdSave_Tooltip {
            get {
                return ResourceManager.GetString("frmCommunicationItem_cmdSave_Tooltip", resourceCulture);
            }
        }

        public static string frmCommunicationItem_cmdSave2_Tooltip {
            get {
                return ResourceManager.GetString("frmCommunicationItem_cmdSave2_Tooltip", resourceCulture);
            }
        }

        public static string frmCommunicationItem_msg_RecordPrintout {
            get {
                return ResourceManager.GetString("frmCommunicationItem_msg_RecordPrintout", resourceCulture);
            }
        }

        public static string frmCommunicationItem_msgExit_Text {
            get {
                return ResourceManager.GetString("frmCommunicationItem_msgExit_Text", resourceCulture);
            }
        }

        public static string frmCommunicationTemplate_chkShowInactiveTemplates {
            get {
                return ResourceManager.GetString("frmCommunicationTemplate_chkShowInactiveTemplates", resourceCulture);
            }
        }

        public static string frmCommunicationTemplate_cmdPreview {
            get {
                return ResourceManager.GetString("frmCommunicationTemplate_cmdPreview", resourceCulture);
            }
        }

        public static string frmCommunicationTemplateText_Grp_ShowTemplateFor {
            get {
                return ResourceManager.GetString("frmCommunicationTemplateText_Grp_ShowTemplateFor", resourceCulture);
            }
        }

        public static string frmCommunicationTemplateType_lblCboTmplType_text {
            get {
                return ResourceManager.GetString("frmCommunicationTemplateType_lblCboTmplType_text", resourceCulture);
            }
        }

        public static string frmCommunicationTemplateType_lbltxtBoxTmplInfo_text {
            get {
                return ResourceManager.GetString("frmCommunicationTemplateType_lbltxtBoxTmplInfo_text", resourceCulture);
            }
        }

        public static string frmCommunicationTemplateType_name_text {
            get {
                return ResourceManager.GetString("frmCommunicationTemplateType_name_text", resourceCulture);
            }
        }

        public static string frmCompany_lblSenderID_Text {
            get {
                return ResourceManager.GetString("frmCompany_lblSenderID_Text", resourceCulture);
            }
        }

        public static string frmCompany_lblSMSInfo_Text {
            get {
                return ResourceManager.GetString("frmCompany_lblSMSInfo_Text", resourceCulture);
            }
        }

        public static string frmCompany_linkSMSInfo_Text {
            get {
                return ResourceManager.GetString("frmCompany_linkSMSInfo_Text", resourceCulture);
            }
        }

        public static string frmComputer_lblAlias_Text {
            get {
                return ResourceManager.GetString("frmComputer_lblAlias_Text", resourceCulture);
            }
        }

        public static string frmComputer_lblDescription_Text {
            get {
                return ResourceManager.GetString("frmComputer_lblDescription_Text", resourceCulture);
            }
        }

        public static string frmComputer_lblRoom_Text {
            get {
                return ResourceManager.GetString("frmComputer_lblRoom_Text", resourceCulture);
            }
        }

        public static string frmComputerWizard_Text {
            get {
                return ResourceManager.GetString("frmComputerWizard_Text", resourceCulture);
            }
        }

        public static string frmCustomer_chkCariology_Text {
            get {
                return ResourceManager.GetString("frmCustomer_chkCariology_Text", resourceCulture);
            }
        }

        public static string frmCustomer_chkEndodontics_Text {
            get {
                return ResourceManager.GetString("frmCustomer_chkEndodontics_Text", resourceCulture);
            }
        }

        public static string frmCustomer_chkIncludeHsaID {
            get {
                return ResourceManager.GetString("frmCustomer_chkIncludeHsaID", resourceCulture);
            }
        }

        public static string frmCustomer_chkOralProsthetics_Text {
            get {
                return ResourceManager.GetString("frmCustomer_chkOralProsthetics_Text", resourceCulture);
            }
        }

        public static string frmCustomer_chkOralRadiology_Text {
            get {
                return ResourceManager.GetString("frmCustomer_chkOralRadiology_Text", resourceCulture);
            }
        }

        public static string frmCustomer_chkOralSurgery_Text {
            get {
                return ResourceManager.GetString("frmCustomer_chkOralSurgery_Text", resourceCulture);
            }
        }

        public static string frmCustomer_chkOrthodontics_Text {
            get {
                return ResourceManager.GetString("frmCustomer_chkOrthodontics_Text", resourceCulture);
            }
        }

        public static string frmCustomer_chkPeriodontics_Text {
            get {
                return ResourceManager.GetString("frmCustomer_chkPeriodontics_Text", resourceCulture);
            }
        }

        public static string frmCustomer_grpSpeciality_Text {
            get {
                return ResourceManager.GetString("frmCustomer_grpSpeciality_Text", resourceCulture);
            }
        }

        public static string frmCustomer_lblCTaktUsername_Text {
            get {
                return ResourceManager.GetString("frmCustomer_lblCTaktUsername_Text", resourceCulture);
            }
        }

        public static string frmCustomer_lblSocialSecurityOfficeNo_Text {
            get {
                return ResourceManager.GetString("frmCustomer_lblSocialSecurityOfficeNo_Text", resourceCulture);
            }
        }

        public static string frmCustomer_PhoneLabelOne_Text {
            get {
                return ResourceManager.GetString("frmCustomer_PhoneLabelOne_Text", resourceCulture);
            }
        }

        public static string frmCustomerBase_cmdInvoicingRefNo_Text {
            get {
                return ResourceManager.GetString("frmCustomerBase_cmdInvoicingRefNo_Text", resourceCulture);
            }
        }

        public static string frmCustomerBase_lblBuyersReference {
            get {
                return ResourceManager.GetString("frmCustomerBase_lblBuyersReference", resourceCulture);
            }
        }

        public static string frmCustomerHistory_Form_Text {
            get {
                return ResourceManager.GetString("frmCustomerHistory_Form_Text", resourceCulture);
            }
        }

        public static string frmCustomerPrivilixUpdate_Form_Text {
            get {
                return ResourceManager.GetString("frmCustomerPrivilixUpdate_Form_Text", resourceCulture);
            }
        }

        public static string frmCustomerNoRange_errLessThanZero {
            get {
                return ResourceManager.GetString("frmCustomerNoRange_errLessThanZero", resourceCulture);
            }
        }

        public static string frmCustomerNoRange_errLowGreaterThanHigh {
            get {
                return ResourceManager.GetString("frmCustomerNoRange_errLowGreaterThanHigh", resourceCulture);
            }
        }

        public static string frmCustomerNoRange_errNAN {
            get {
                return ResourceManager.GetString("frmCustomerNoRange_errNAN", resourceCulture);
            }
        }

        public static string frmCustomerNoRange_grpBoxRespEmployee {
            get {
                return ResourceManager.GetString("frmCustomerNoRange_grpBoxRespEmployee", resourceCulture);
            }
        }

        public static string frmCustomerNoRange_grpBxNumberRange {
            get {
                return ResourceManager.GetString("frmCustomerNoRange_grpBxNumberRange", resourceCulture);
            }
        }

        public static string frmCustomerNoRange_lblCaution_Text {
            get {
                return ResourceManager.GetString("frmCustomerNoRange_lblCaution_Text", resourceCulture);
            }
        }

        public static string frmCustomerNoRange_lblHeader {
            get {
                return ResourceManager.GetString("frmCustomerNoRange_lblHeader", resourceCulture);
            }
        }

        public static string frmCustomerNoRange_lblInfo_Text {
            get {
                return ResourceManager.GetString("frmCustomerNoRange_lblInfo_Text", resourceCulture);
            }
        }

        public static string frmCustomerNoRange_lblNotes1 {
            get {
                return ResourceManager.GetString("frmCustomerNoRange_lblNotes1", resourceCulture);
            }
        }

        public static string frmCustomerNoRange_lblNotes2 {
            get {
                return ResourceManager.GetString("frmCustomerNoRange_lblNotes2", resourceCulture);
            }
        }

        public static string frmCustomerNoRange_lblNotes3 {
            get {
                return ResourceManager.GetString("frmCustomerNoRange_lblNotes3", resourceCulture);
            }
        }

        public static string frmCustomerNoRange_lblProvider_Text {
            get {
                return ResourceManager.GetString("frmCustomerNoRange_lblProvider_Text", resourceCulture);
            }
        }

        public static string frmCustomerNoRange_lblRange_Text {
            get {
                return ResourceManager.GetString("frmCustomerNoRange_lblRange_Text", resourceCulture);
            }
        }

        public static string frmCustomerNoRange_Text_Text {
            get {
                return ResourceManager.GetString("frmCustomerNoRange_Text_Text", resourceCulture);
            }
        }

        public static string frmDbEventsViewer_Text {
            get {
                return ResourceManager.GetString("frmDbEventsViewer_Text", resourceCulture);
            }
        }

        public static string frmDBProgress_Headline {
            get {
                return ResourceManager.GetString("frmDBProgress_Headline", resourceCulture);
            }
        }

        public static string frmDeletePermanentReason_ReasonText1 {
            get {
                return ResourceManager.GetString("frmDeletePermanentReason_ReasonText1", resourceCulture);
            }
        }

        public static string frmDeletePermanentReason_ReasonText2 {
            get {
                return ResourceManager.GetString("frmDeletePermanentReason_ReasonText2", resourceCulture);
            }
        }

        public static string frmDeletePermanentReason_Text {
            get {
                return ResourceManager.GetString("frmDeletePermanentReason_Text", resourceCulture);
            }
        }

        public static string frmDentalRecordSettings_grpSelection {
            get {
                return ResourceManager.GetString("frmDentalRecordSettings_grpSelection", resourceCulture);
            }
        }

        public static string frmDentalRecordSettings_Text {
            get {
                return ResourceManager.GetString("frmDentalRecordSettings_Text", resourceCulture);
            }
        }

        public static string frmDentist_lblSpeciality_Text {
            get {
                return ResourceManager.GetString("frmDentist_lblSpeciality_Text", resourceCulture);
            }
        }

        public static string frmEmailSetting_smptException_MustIssueStartTlsFirst {
            get {
                return ResourceManager.GetString("frmEmailSetting_smptException_MustIssueStartTlsFirst", resourceCulture);
            }
        }
    }
}
