namespace Rallavik.UI.Wpf.Properties {
    public partial class Resources {
        
        public static string frmAddEmployeeStudent_lblGroup {
            get {
                return ResourceManager.GetString("frmAddEmployeeStudent_lblGroup", resourceCulture);
            }
        }
        
        public static string frmAddEmployeeStudent_lblID {
            get {
                return ResourceManager.GetString("frmAddEmployeeStudent_lblID", resourceCulture);
            }
        }
        
        public static string frmAddEmployeeStudent_lblInitials {
            get {
                return ResourceManager.GetString("frmAddEmployeeStudent_lblInitials", resourceCulture);
            }
        }
        
        public static string frmAddEmployeeStudent_lblLastname {
            get {
                return ResourceManager.GetString("frmAddEmployeeStudent_lblLastname", resourceCulture);
            }
        }
        
        public static string frmAddEmployeeStudent_lblTitle {
            get {
                return ResourceManager.GetString("frmAddEmployeeStudent_lblTitle", resourceCulture);
            }
        }
        
        public static string frmAddEmployeeStudent_Title {
            get {
                return ResourceManager.GetString("frmAddEmployeeStudent_Title", resourceCulture);
            }
        }
        
        public static string frmAddEmployeeStudent_txtID {
            get {
                return ResourceManager.GetString("frmAddEmployeeStudent_txtID", resourceCulture);
            }
        }
        
        public static string frmAddRecievers_btnCancel {
            get {
                return ResourceManager.GetString("frmAddRecievers_btnCancel", resourceCulture);
            }
        }
        
        public static string frmAddRecievers_btnCopy {
            get {
                return ResourceManager.GetString("frmAddRecievers_btnCopy", resourceCulture);
            }
        }
        
        public static string frmAddRecievers_btnOk {
            get {
                return ResourceManager.GetString("frmAddRecievers_btnOk", resourceCulture);
            }
        }
        
        public static string frmAddRecievers_btnSearch {
            get {
                return ResourceManager.GetString("frmAddRecievers_btnSearch", resourceCulture);
            }
        }
        
        public static string frmAddRecievers_btnTo {
            get {
                return ResourceManager.GetString("frmAddRecievers_btnTo", resourceCulture);
            }
        }
        
        public static string frmAddRecievers_CommunicationParty {
            get {
                return ResourceManager.GetString("frmAddRecievers_CommunicationParty", resourceCulture);
            }
        }
        
        public static string frmAddRecievers_Company {
            get {
                return ResourceManager.GetString("frmAddRecievers_Company", resourceCulture);
            }
        }
        
        public static string frmAddRecievers_CompanyName {
            get {
                return ResourceManager.GetString("frmAddRecievers_CompanyName", resourceCulture);
            }
        }
        
        public static string frmAddRecievers_ExternalDentists {
            get {
                return ResourceManager.GetString("frmAddRecievers_ExternalDentists", resourceCulture);
            }
        }
        
        public static string frmAddRecievers_ExternalSpecialists {
            get {
                return ResourceManager.GetString("frmAddRecievers_ExternalSpecialists", resourceCulture);
            }
        }
        
        public static string frmAddRecievers_HealthCentral {
            get {
                return ResourceManager.GetString("frmAddRecievers_HealthCentral", resourceCulture);
            }
        }
        
        public static string frmAddRecievers_HERID {
            get {
                return ResourceManager.GetString("frmAddRecievers_HERID", resourceCulture);
            }
        }
        
        public static string frmAddRecievers_Internal {
            get {
                return ResourceManager.GetString("frmAddRecievers_Internal", resourceCulture);
            }
        }
        
        public static string frmAddRecievers_InternalCommunicationParty {
            get {
                return ResourceManager.GetString("frmAddRecievers_InternalCommunicationParty", resourceCulture);
            }
        }
        
        public static string frmAddRecievers_lblCompany1 {
            get {
                return ResourceManager.GetString("frmAddRecievers_lblCompany1", resourceCulture);
            }
        }
        
        public static string frmAddRecievers_lblFirstName {
            get {
                return ResourceManager.GetString("frmAddRecievers_lblFirstName", resourceCulture);
            }
        }
        
        public static string frmAddRecievers_lblIntExt {
            get {
                return ResourceManager.GetString("frmAddRecievers_lblIntExt", resourceCulture);
            }
        }
        
        public static string frmAddRecievers_lblLastName {
            get {
                return ResourceManager.GetString("frmAddRecievers_lblLastName", resourceCulture);
            }
        }
        
        public static string frmAddRecievers_noOrgMessage {
            get {
                return ResourceManager.GetString("frmAddRecievers_noOrgMessage", resourceCulture);
            }
        }
        
        public static string frmAddRecievers_Service {
            get {
                return ResourceManager.GetString("frmAddRecievers_Service", resourceCulture);
            }
        }
        
        public static string frmAddRecievers_Title {
            get {
                return ResourceManager.GetString("frmAddRecievers_Title", resourceCulture);
            }
        }
        
        public static string frmAddRecievers_WindowTitle {
            get {
                return ResourceManager.GetString("frmAddRecievers_WindowTitle", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_All {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_All", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_chkAttachment {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_chkAttachment", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_chkDateFtomTo {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_chkDateFtomTo", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_chkPatientInvoice {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_chkPatientInvoice", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_chkSelectAll {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_chkSelectAll", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_cmdGetData {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_cmdGetData", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_cmdInvoice {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_cmdInvoice", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_ColCertificateNr {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_ColCertificateNr", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_ColCounty {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_ColCounty", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_ColCountyInvoice {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_ColCountyInvoice", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_ColDate {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_ColDate", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_ColEmployee {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_ColEmployee", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_ColFHPDate {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_ColFHPDate", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_ColFHPStatus {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_ColFHPStatus", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_ColFirstName {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_ColFirstName", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_ColFreePrescriptionCardString {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_ColFreePrescriptionCardString", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_ColInvoice {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_ColInvoice", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_ColIsCredit {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_ColIsCredit", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_ColLastName {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_ColLastName", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_ColNote {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_ColNote", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_ColPatientInvoice {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_ColPatientInvoice", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_ColPreliminaryAssessmentNr {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_ColPreliminaryAssessmentNr", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_ColSSN {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_ColSSN", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_ColTotalInvoice {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_ColTotalInvoice", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_Invoice {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_Invoice", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_InvoiceCount {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_InvoiceCount", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_InvoiceCountyLine {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_InvoiceCountyLine", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_Invoices {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_Invoices", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_lblCounty {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_lblCounty", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_Patient {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_Patient", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_Patients {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_Patients", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_PermissionMessage {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_PermissionMessage", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_radioBusiness {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_radioBusiness", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_radioEmployee {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_radioEmployee", resourceCulture);
            }
        }
        
        public static string frmCountyInvoicing_Title {
            get {
                return ResourceManager.GetString("frmCountyInvoicing_Title", resourceCulture);
            }
        }
        
        public static string frmCustomer_btnCancel {
            get {
                return ResourceManager.GetString("frmCustomer_btnCancel", resourceCulture);
            }
        }
        
        public static string frmCustomer_btnPrint {
            get {
                return ResourceManager.GetString("frmCustomer_btnPrint", resourceCulture);
            }
        }
        
        public static string frmCustomer_btnSave {
            get {
                return ResourceManager.GetString("frmCustomer_btnSave", resourceCulture);
            }
        }
        
        public static string frmCustomer_cbActive {
            get {
                return ResourceManager.GetString("frmCustomer_cbActive", resourceCulture);
            }
        }
        
        public static string frmCustomer_cbAddressDiffer {
            get {
                return ResourceManager.GetString("frmCustomer_cbAddressDiffer", resourceCulture);
            }
        }
        
        public static string frmCustomer_cboEmailSelector_Email {
            get {
                return ResourceManager.GetString("frmCustomer_cboEmailSelector_Email", resourceCulture);
            }
        }
        
        public static string frmCustomer_cboEmailSelector_HERID {
            get {
                return ResourceManager.GetString("frmCustomer_cboEmailSelector_HERID", resourceCulture);
            }
        }
        
        public static string frmCustomer_gbAddress {
            get {
                return ResourceManager.GetString("frmCustomer_gbAddress", resourceCulture);
            }
        }
        
        public static string frmCustomer_gbContact {
            get {
                return ResourceManager.GetString("frmCustomer_gbContact", resourceCulture);
            }
        }
        
        public static string frmCustomer_gbContactInformation {
            get {
                return ResourceManager.GetString("frmCustomer_gbContactInformation", resourceCulture);
            }
        }
        
        public static string frmCustomer_gbDetails {
            get {
                return ResourceManager.GetString("frmCustomer_gbDetails", resourceCulture);
            }
        }
        
        public static string frmCustomer_gbNotes {
            get {
                return ResourceManager.GetString("frmCustomer_gbNotes", resourceCulture);
            }
        }
        
        public static string frmCustomer_gbPatientCategories {
            get {
                return ResourceManager.GetString("frmCustomer_gbPatientCategories", resourceCulture);
            }
        }
        
        public static string frmCustomer_gbSection {
            get {
                return ResourceManager.GetString("frmCustomer_gbSection", resourceCulture);
            }
        }
        
        public static string frmCustomer_gbStatus {
            get {
                return ResourceManager.GetString("frmCustomer_gbStatus", resourceCulture);
            }
        }
        
        public static string frmCustomer_HealthCenter_Title {
            get {
                return ResourceManager.GetString("frmCustomer_HealthCenter_Title", resourceCulture);
            }
        }
        
        public static string frmCustomer_Home_Title {
            get {
                return ResourceManager.GetString("frmCustomer_Home_Title", resourceCulture);
            }
        }
        
        public static string frmCustomer_lblAccountNumber {
            get {
                return ResourceManager.GetString("frmCustomer_lblAccountNumber", resourceCulture);
            }
        }
        
        public static string frmCustomer_lblAddress1 {
            get {
                return ResourceManager.GetString("frmCustomer_lblAddress1", resourceCulture);
            }
        }
        
        public static string frmCustomer_lblAddress2 {
            get {
                return ResourceManager.GetString("frmCustomer_lblAddress2", resourceCulture);
            }
        }
        
        public static string frmCustomer_lblCity {
            get {
                return ResourceManager.GetString("frmCustomer_lblCity", resourceCulture);
            }
        }
        
        public static string frmCustomer_lblCompanyName {
            get {
                return ResourceManager.GetString("frmCustomer_lblCompanyName", resourceCulture);
            }
        }
        
        public static string frmCustomer_lblCustomerNo {
            get {
                return ResourceManager.GetString("frmCustomer_lblCustomerNo", resourceCulture);
            }
        }
        
        public static string frmCustomer_lblEmployee {
            get {
                return ResourceManager.GetString("frmCustomer_lblEmployee", resourceCulture);
            }
        }
        
        public static string frmCustomer_lblFax {
            get {
                return ResourceManager.GetString("frmCustomer_lblFax", resourceCulture);
            }
        }
        
        public static string frmCustomer_lblFirstName {
            get {
                return ResourceManager.GetString("frmCustomer_lblFirstName", resourceCulture);
            }
        }
        
        public static string frmCustomer_lblHomePhone {
            get {
                return ResourceManager.GetString("frmCustomer_lblHomePhone", resourceCulture);
            }
        }
        
        public static string frmCustomer_lblInitials {
            get {
                return ResourceManager.GetString("frmCustomer_lblInitials", resourceCulture);
            }
        }
        
        public static string frmCustomer_lblLastName {
            get {
                return ResourceManager.GetString("frmCustomer_lblLastName", resourceCulture);
            }
        }
        
        public static string frmCustomer_lblMobile {
            get {
                return ResourceManager.GetString("frmCustomer_lblMobile", resourceCulture);
            }
        }
        
        public static string frmCustomer_lblOrganizationNumber {
            get {
                return ResourceManager.GetString("frmCustomer_lblOrganizationNumber", resourceCulture);
            }
        }
        
        public static string frmCustomer_lblPostalCode {
            get {
                return ResourceManager.GetString("frmCustomer_lblPostalCode", resourceCulture);
            }
        }
        
        public static string frmCustomer_lblRegDate {
            get {
                return ResourceManager.GetString("frmCustomer_lblRegDate", resourceCulture);
            }
        }
        
        public static string frmCustomer_lblRevDate {
            get {
                return ResourceManager.GetString("frmCustomer_lblRevDate", resourceCulture);
            }
        }
        
        public static string frmCustomer_lblTitle {
            get {
                return ResourceManager.GetString("frmCustomer_lblTitle", resourceCulture);
            }
        }
        
        public static string frmCustomer_lblWorkPhone {
            get {
                return ResourceManager.GetString("frmCustomer_lblWorkPhone", resourceCulture);
            }
        }
        
        public static string frmCustomer_rbBank {
            get {
                return ResourceManager.GetString("frmCustomer_rbBank", resourceCulture);
            }
        }
        
        public static string frmCustomer_rbPost {
            get {
                return ResourceManager.GetString("frmCustomer_rbPost", resourceCulture);
            }
        }
        
        public static string frmCustomer_Section_Title {
            get {
                return ResourceManager.GetString("frmCustomer_Section_Title", resourceCulture);
            }
        }
        
        public static string frmDialgoue_Content_lblRequestType {
            get {
                return ResourceManager.GetString("frmDialgoue_Content_lblRequestType", resourceCulture);
            }
        }
        
        public static string frmDialogue_Content_gbPatientInfo {
            get {
                return ResourceManager.GetString("frmDialogue_Content_gbPatientInfo", resourceCulture);
            }
        }
        
        public static string frmDialogue_Content_lblDialogueType {
            get {
                return ResourceManager.GetString("frmDialogue_Content_lblDialogueType", resourceCulture);
            }
        }
        
        public static string frmDialogue_Content_lblFirstName {
            get {
                return ResourceManager.GetString("frmDialogue_Content_lblFirstName", resourceCulture);
            }
        }
        
        public static string frmDialogue_Content_lblHeader {
            get {
                return ResourceManager.GetString("frmDialogue_Content_lblHeader", resourceCulture);
            }
        }
        
        public static string frmDialogue_Content_lblLastName {
            get {
                return ResourceManager.GetString("frmDialogue_Content_lblLastName", resourceCulture);
            }
        }
        
        public static string frmDialogue_Content_lblMainContent {
            get {
                return ResourceManager.GetString("frmDialogue_Content_lblMainContent", resourceCulture);
            }
        }
        
        public static string frmDialogue_Content_lblNote {
            get {
                return ResourceManager.GetString("frmDialogue_Content_lblNote", resourceCulture);
            }
        }
        
        public static string frmDialogue_Content_lblPersonalNr {
            get {
                return ResourceManager.GetString("frmDialogue_Content_lblPersonalNr", resourceCulture);
            }
        }
        
        public static string frmDialogue_Content_lblPurpose {
            get {
                return ResourceManager.GetString("frmDialogue_Content_lblPurpose", resourceCulture);
            }
        }
        
        public static string frmDialogue_Content_lblRoleToNote {
            get {
                return ResourceManager.GetString("frmDialogue_Content_lblRoleToNote", resourceCulture);
            }
        }
        
        public static string frmDialogue_Content_lblRoleToPatient {
            get {
                return ResourceManager.GetString("frmDialogue_Content_lblRoleToPatient", resourceCulture);
            }
        }
        
        public static string frmDialogue_Content_lblSubContent {
            get {
                return ResourceManager.GetString("frmDialogue_Content_lblSubContent", resourceCulture);
            }
        }
        
        public static string frmDialogue_Error_SendFaliure {
            get {
                return ResourceManager.GetString("frmDialogue_Error_SendFaliure", resourceCulture);
            }
        }
        
        public static string frmDialogue_Information_DialogueSent {
            get {
                return ResourceManager.GetString("frmDialogue_Information_DialogueSent", resourceCulture);
            }
        }
        
        public static string frmDialogue_InitiatedDialogue {
            get {
                return ResourceManager.GetString("frmDialogue_InitiatedDialogue", resourceCulture);
            }
        }
        
        public static string frmDialogue_InsertToJournal_Text {
            get {
                return ResourceManager.GetString("frmDialogue_InsertToJournal_Text", resourceCulture);
            }
        }
        
        public static string frmDialogue_Message_ChooseDialogueType {
            get {
                return ResourceManager.GetString("frmDialogue_Message_ChooseDialogueType", resourceCulture);
            }
        }
        
        public static string frmDialogue_Message_DialogueTypeNotSelected {
            get {
                return ResourceManager.GetString("frmDialogue_Message_DialogueTypeNotSelected", resourceCulture);
            }
        }
        
        public static string frmDialogue_MissingRecipient {
            get {
                return ResourceManager.GetString("frmDialogue_MissingRecipient", resourceCulture);
            }
        }
        
        public static string frmDialogue_MissingRequestType {
            get {
                return ResourceManager.GetString("frmDialogue_MissingRequestType", resourceCulture);
            }
        }
        
        public static string frmDialogue_NoNoteTypeSelected {
            get {
                return ResourceManager.GetString("frmDialogue_NoNoteTypeSelected", resourceCulture);
            }
        }
        
        public static string frmDialogue_NoRecipientsSelected {
            get {
                return ResourceManager.GetString("frmDialogue_NoRecipientsSelected", resourceCulture);
            }
        }
        
        public static string frmDialogue_NoRequestTypeSelected {
            get {
                return ResourceManager.GetString("frmDialogue_NoRequestTypeSelected", resourceCulture);
            }
        }
        
        public static string frmDialogue_NoteType_CantBeAnswered {
            get {
                return ResourceManager.GetString("frmDialogue_NoteType_CantBeAnswered", resourceCulture);
            }
        }
        
        public static string frmDialogue_NoteType_IncludedInMessage {
            get {
                return ResourceManager.GetString("frmDialogue_NoteType_IncludedInMessage", resourceCulture);
            }
        }
        
        public static string frmDialogue_NoteType_NoInformation {
            get {
                return ResourceManager.GetString("frmDialogue_NoteType_NoInformation", resourceCulture);
            }
        }
        
        public static string frmDialogue_NoteType_NoteOnPatinet {
            get {
                return ResourceManager.GetString("frmDialogue_NoteType_NoteOnPatinet", resourceCulture);
            }
        }
        
        public static string frmDialogue_NoteType_NoticeOfDeviation {
            get {
                return ResourceManager.GetString("frmDialogue_NoteType_NoticeOfDeviation", resourceCulture);
            }
        }
        
        public static string frmDialogue_NoteType_Other {
            get {
                return ResourceManager.GetString("frmDialogue_NoteType_Other", resourceCulture);
            }
        }
        
        public static string frmDialogue_NoteType_Rejected {
            get {
                return ResourceManager.GetString("frmDialogue_NoteType_Rejected", resourceCulture);
            }
        }
        
        public static string frmDialogue_NoteType_UnspecifiedNote {
            get {
                return ResourceManager.GetString("frmDialogue_NoteType_UnspecifiedNote", resourceCulture);
            }
        }
        
        public static string frmDialogue_Purpose_Healthcare {
            get {
                return ResourceManager.GetString("frmDialogue_Purpose_Healthcare", resourceCulture);
            }
        }
        
        public static string frmDialogue_Purpose_Other {
            get {
                return ResourceManager.GetString("frmDialogue_Purpose_Other", resourceCulture);
            }
        }
        
        public static string frmDialogue_PurposeType_NewPatient {
            get {
                return ResourceManager.GetString("frmDialogue_PurposeType_NewPatient", resourceCulture);
            }
        }
        
        public static string frmDialogue_QuestionType_AllRecords {
            get {
                return ResourceManager.GetString("frmDialogue_QuestionType_AllRecords", resourceCulture);
            }
        }
        
        public static string frmDialogue_QuestionType_AllRecordsOrMoreInforamtion {
            get {
                return ResourceManager.GetString("frmDialogue_QuestionType_AllRecordsOrMoreInforamtion", resourceCulture);
            }
        }
        
        public static string frmDialogue_QuestionType_CategoryInformationTransferred {
            get {
                return ResourceManager.GetString("frmDialogue_QuestionType_CategoryInformationTransferred", resourceCulture);
            }
        }
        
        public static string frmDialogue_QuestionType_Freetext {
            get {
                return ResourceManager.GetString("frmDialogue_QuestionType_Freetext", resourceCulture);
            }
        }
        
        public static string frmDialogue_QuestionType_RecordsForDisposal {
            get {
                return ResourceManager.GetString("frmDialogue_QuestionType_RecordsForDisposal", resourceCulture);
            }
        }
        
        public static string frmDialogue_RoleToNote_Author {
            get {
                return ResourceManager.GetString("frmDialogue_RoleToNote_Author", resourceCulture);
            }
        }
        
        public static string frmDialogue_RoleToNote_Coauthor {
            get {
                return ResourceManager.GetString("frmDialogue_RoleToNote_Coauthor", resourceCulture);
            }
        }
        
        public static string frmDialogue_RoleToNote_Informed {
            get {
                return ResourceManager.GetString("frmDialogue_RoleToNote_Informed", resourceCulture);
            }
        }
        
        public static string frmDialogue_RoleToNote_ResponsiblePerosn {
            get {
                return ResourceManager.GetString("frmDialogue_RoleToNote_ResponsiblePerosn", resourceCulture);
            }
        }
        
        public static string frmDialogue_RoleToPateint_ResponsiblePhysician {
            get {
                return ResourceManager.GetString("frmDialogue_RoleToPateint_ResponsiblePhysician", resourceCulture);
            }
        }
        
        public static string frmDialogue_RoleToPatinet_DischargeNurse {
            get {
                return ResourceManager.GetString("frmDialogue_RoleToPatinet_DischargeNurse", resourceCulture);
            }
        }
        
        public static string frmDialogue_RoleToPatinet_IndividualCoordinator {
            get {
                return ResourceManager.GetString("frmDialogue_RoleToPatinet_IndividualCoordinator", resourceCulture);
            }
        }
        
        public static string frmDialogue_RoleToPatinet_InformationResponsible {
            get {
                return ResourceManager.GetString("frmDialogue_RoleToPatinet_InformationResponsible", resourceCulture);
            }
        }
        
        public static string frmDialogue_RoleToPatinet_MentalHealthcareResponsible {
            get {
                return ResourceManager.GetString("frmDialogue_RoleToPatinet_MentalHealthcareResponsible", resourceCulture);
            }
        }
        
        public static string frmDialogue_RoleToPatinet_Practitioner {
            get {
                return ResourceManager.GetString("frmDialogue_RoleToPatinet_Practitioner", resourceCulture);
            }
        }
        
        public static string frmDialogue_RoleToPatinet_PrimaryContact {
            get {
                return ResourceManager.GetString("frmDialogue_RoleToPatinet_PrimaryContact", resourceCulture);
            }
        }
        
        public static string frmDialogue_RoleToPatinet_PrintingPhysician {
            get {
                return ResourceManager.GetString("frmDialogue_RoleToPatinet_PrintingPhysician", resourceCulture);
            }
        }
        
        public static string frmDialogue_RoleToPatinet_RecordsResponsible {
            get {
                return ResourceManager.GetString("frmDialogue_RoleToPatinet_RecordsResponsible", resourceCulture);
            }
        }
        
        public static string frmDialogue_RoleToPatinet_ResonsiblePsychologist {
            get {
                return ResourceManager.GetString("frmDialogue_RoleToPatinet_ResonsiblePsychologist", resourceCulture);
            }
        }
        
        public static string frmDialogue_RoleToPatinet_ResponsibleMidwife {
            get {
                return ResourceManager.GetString("frmDialogue_RoleToPatinet_ResponsibleMidwife", resourceCulture);
            }
        }
        
        public static string frmDialogue_RoleToPatinet_TreatmentPhysician {
            get {
                return ResourceManager.GetString("frmDialogue_RoleToPatinet_TreatmentPhysician", resourceCulture);
            }
        }
        
        public static string frmDialogue_SenderHasNoHERID {
            get {
                return ResourceManager.GetString("frmDialogue_SenderHasNoHERID", resourceCulture);
            }
        }
        
        public static string frmDialogue_Title {
            get {
                return ResourceManager.GetString("frmDialogue_Title", resourceCulture);
            }
        }
        
        public static string frmDiscountGroups_btnClose {
            get {
                return ResourceManager.GetString("frmDiscountGroups_btnClose", resourceCulture);
            }
        }
        
        public static string frmDiscountGroups_DeleteQuestion {
            get {
                return ResourceManager.GetString("frmDiscountGroups_DeleteQuestion", resourceCulture);
            }
        }
        
        public static string frmDiscountGroups_lblDiscount {
            get {
                return ResourceManager.GetString("frmDiscountGroups_lblDiscount", resourceCulture);
            }
        }
        
        public static string frmDiscountGroups_lblDiscountGroups {
            get {
                return ResourceManager.GetString("frmDiscountGroups_lblDiscountGroups", resourceCulture);
            }
        }
        
        public static string frmDiscountGroups_lblName {
            get {
                return ResourceManager.GetString("frmDiscountGroups_lblName", resourceCulture);
            }
        }
        
        public static string frmDiscountGroups_Title {
            get {
                return ResourceManager.GetString("frmDiscountGroups_Title", resourceCulture);
            }
        }
        
        public static string frmEconomicScedularStatistic_ActivePatients {
            get {
                return ResourceManager.GetString("frmEconomicScedularStatistic_ActivePatients", resourceCulture);
            }
        }
        
        public static string frmEconomicScedularStatistic_BG {
            get {
                return ResourceManager.GetString("frmEconomicScedularStatistic_BG", resourceCulture);
            }
        }
        
        public static string frmEconomicScedularStatistic_BusinessName {
            get {
                return ResourceManager.GetString("frmEconomicScedularStatistic_BusinessName", resourceCulture);
            }
        }
        
        public static string frmEconomicScedularStatistic_CancelledTime {
            get {
                return ResourceManager.GetString("frmEconomicScedularStatistic_CancelledTime", resourceCulture);
            }
        }
        
        public static string frmEconomicScedularStatistic_Card {
            get {
                return ResourceManager.GetString("frmEconomicScedularStatistic_Card", resourceCulture);
            }
        }
        
        public static string frmEconomicScedularStatistic_Cash {
            get {
                return ResourceManager.GetString("frmEconomicScedularStatistic_Cash", resourceCulture);
            }
        }
        
        public static string frmEconomicScedularStatistic_cboEmployeeActiveOrAllBusiness_activeBusiness {
            get {
                return ResourceManager.GetString("frmEconomicScedularStatistic_cboEmployeeActiveOrAllBusiness_activeBusiness", resourceCulture);
            }
        }
        
        public static string frmEconomicScedularStatistic_cboEmployeeActiveOrAllBusiness_allBusiness {
            get {
                return ResourceManager.GetString("frmEconomicScedularStatistic_cboEmployeeActiveOrAllBusiness_allBusiness", resourceCulture);
            }
        }
        
        public static string frmEconomicScedularStatistic_checkShowAll {
            get {
                return ResourceManager.GetString("frmEconomicScedularStatistic_checkShowAll", resourceCulture);
            }
        }
        
        public static string frmEconomicScedularStatistic_checkTo {
            get {
                return ResourceManager.GetString("frmEconomicScedularStatistic_checkTo", resourceCulture);
            }
        }
        
        public static string frmEconomicScedularStatistic_chkDateFtomTo {
            get {
                return ResourceManager.GetString("frmEconomicScedularStatistic_chkDateFtomTo", resourceCulture);
            }
        }
        
        public static string frmEconomicScedularStatistic_cmdGetData {
            get {
                return ResourceManager.GetString("frmEconomicScedularStatistic_cmdGetData", resourceCulture);
            }
        }
        
        public static string frmEconomicScedularStatistic_Depreciated {
            get {
                return ResourceManager.GetString("frmEconomicScedularStatistic_Depreciated", resourceCulture);
            }
        }
        
        public static string frmEconomicScedularStatistic_EmployeeLicenseID {
            get {
                return ResourceManager.GetString("frmEconomicScedularStatistic_EmployeeLicenseID", resourceCulture);
            }
        }
        
        public static string frmEconomicScedularStatistic_EmployeeName {
            get {
                return ResourceManager.GetString("frmEconomicScedularStatistic_EmployeeName", resourceCulture);
            }
        }
    }
}
