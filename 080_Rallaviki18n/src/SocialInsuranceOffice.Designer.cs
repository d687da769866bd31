namespace Rallavik.i18n {
    /// <summary>
    ///   En resurklass med stark typ för bland annat lokalisering av strängar.
    /// </summary>
    // Klassen har skapats automatiskt av StronglyTypedResourceBuilder
    // av verktyget Klass StronglyTypedResourceBuilder i ResGen eller Visual Studio.
    // För att lägga till eller ta bort en medlem, redigera .ResX-filen och kör sedan ResGen
    // med /str-alternativet eller skapa om ditt VS-projekt.
    [global::System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0")]
    [global::System.Diagnostics.DebuggerNonUserCodeAttribute()]
    [global::System.Runtime.CompilerServices.CompilerGeneratedAttribute()]
    public class SocialInsuranceOffice {
        
        private static global::System.Resources.ResourceManager resourceMan;
        
        private static global::System.Globalization.CultureInfo resourceCulture;
        
        [global::System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")]
        internal SocialInsuranceOffice() {
        }
        
        /// <summary>
        ///   Återgår den cachelagrade ResourceManager-instans som används av denna klass.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Resources.ResourceManager ResourceManager {
            get {
                if (object.ReferenceEquals(resourceMan, null)) {
                    global::System.Resources.ResourceManager temp = new global::System.Resources.ResourceManager("Opus.i18n.SocialInsuranceOffice", typeof(SocialInsuranceOffice).Assembly);
                    resourceMan = temp;
                }
                return resourceMan;
            }
        }
        
        /// <summary>
        ///   Åsidosätter den aktuella trådens CurrentUICulture-egenskap för alla
        ///   resursuppslag som använder denna starkt typade resursklass.
        /// </summary>
        [global::System.ComponentModel.EditorBrowsableAttribute(global::System.ComponentModel.EditorBrowsableState.Advanced)]
        public static global::System.Globalization.CultureInfo Culture {
            get {
                return resourceCulture;
            }
            set {
                resourceCulture = value;
            }
        }
        
        public static string AfterChecch_UnsentMessage {
            get {
                return ResourceManager.GetString("AfterChecch_UnsentMessage", resourceCulture);
            }
        }
        
        public static string Api_AnswerNotReceived {
            get {
                return ResourceManager.GetString("Api_AnswerNotReceived", resourceCulture);
            }
        }
        
        public static string Api_AnswerResponseMessage {
            get {
                return ResourceManager.GetString("Api_AnswerResponseMessage", resourceCulture);
            }
        }
        
        public static string Api_CertificateExpired {
            get {
                return ResourceManager.GetString("Api_CertificateExpired", resourceCulture);
            }
        }
        
        public static string Api_CertificateExportSupport {
            get {
                return ResourceManager.GetString("Api_CertificateExportSupport", resourceCulture);
            }
        }
        
        public static string Api_CertificateInvalidFile {
            get {
                return ResourceManager.GetString("Api_CertificateInvalidFile", resourceCulture);
            }
        }
        
        public static string Api_CertificateInvalidFileSize {
            get {
                return ResourceManager.GetString("Api_CertificateInvalidFileSize", resourceCulture);
            }
        }
        
        public static string Api_CertificateInvalidPassword {
            get {
                return ResourceManager.GetString("Api_CertificateInvalidPassword", resourceCulture);
            }
        }
        
        public static string Api_CertificateNotFound {
            get {
                return ResourceManager.GetString("Api_CertificateNotFound", resourceCulture);
            }
        }
        
        public static string Business_InvalidClinicNumber {
            get {
                return ResourceManager.GetString("Business_InvalidClinicNumber", resourceCulture);
            }
        }
        
        public static string Business_InvalidClinicOrganizationNumber {
            get {
                return ResourceManager.GetString("Business_InvalidClinicOrganizationNumber", resourceCulture);
            }
        }
        
        public static string Business_SIO_InvalidClinicNumber {
            get {
                return ResourceManager.GetString("Business_SIO_InvalidClinicNumber", resourceCulture);
            }
        }
        
        public static string Business_SIO_InvalidClinicOrganizationNumber {
            get {
                return ResourceManager.GetString("Business_SIO_InvalidClinicOrganizationNumber", resourceCulture);
            }
        }
        
        public static string Business_SIO_MissingClinicNumber {
            get {
                return ResourceManager.GetString("Business_SIO_MissingClinicNumber", resourceCulture);
            }
        }
        
        public static string Business_SIO_MissingResponsibleEmployee {
            get {
                return ResourceManager.GetString("Business_SIO_MissingResponsibleEmployee", resourceCulture);
            }
        }
        
        public static string BusinessEditOther_CertificateDeleteConfirmation {
            get {
                return ResourceManager.GetString("BusinessEditOther_CertificateDeleteConfirmation", resourceCulture);
            }
        }
        
        public static string BusinessEditOther_CertificateDeleteMessage {
            get {
                return ResourceManager.GetString("BusinessEditOther_CertificateDeleteMessage", resourceCulture);
            }
        }
        
        public static string BusinessEditOther_CertificateExists {
            get {
                return ResourceManager.GetString("BusinessEditOther_CertificateExists", resourceCulture);
            }
        }
        
        public static string BusinessEditOther_CertificateExpirationLabel {
            get {
                return ResourceManager.GetString("BusinessEditOther_CertificateExpirationLabel", resourceCulture);
            }
        }
        
        public static string BusinessEditOther_CertificateInfoHeading {
            get {
                return ResourceManager.GetString("BusinessEditOther_CertificateInfoHeading", resourceCulture);
            }
        }
        
        public static string BusinessEditOther_CertificateLabel {
            get {
                return ResourceManager.GetString("BusinessEditOther_CertificateLabel", resourceCulture);
            }
        }
        
        public static string BusinessEditOther_CertificateOrderText {
            get {
                return ResourceManager.GetString("BusinessEditOther_CertificateOrderText", resourceCulture);
            }
        }
        
        public static string BusinessEditOther_CertificatePasswordLabel {
            get {
                return ResourceManager.GetString("BusinessEditOther_CertificatePasswordLabel", resourceCulture);
            }
        }
        
        public static string BusinessEditOther_CertificateUploadHeading {
            get {
                return ResourceManager.GetString("BusinessEditOther_CertificateUploadHeading", resourceCulture);
            }
        }
        
        public static string BusinessEditOther_CertificateUploadMessage {
            get {
                return ResourceManager.GetString("BusinessEditOther_CertificateUploadMessage", resourceCulture);
            }
        }
        
        public static string BusinessEditOther_InfoButtonLabel {
            get {
                return ResourceManager.GetString("BusinessEditOther_InfoButtonLabel", resourceCulture);
            }
        }
        
        public static string BusinessEditOther_TestConnectivity {
            get {
                return ResourceManager.GetString("BusinessEditOther_TestConnectivity", resourceCulture);
            }
        }
        
        public static string BusinessEditOther_TestConnectivityMessage {
            get {
                return ResourceManager.GetString("BusinessEditOther_TestConnectivityMessage", resourceCulture);
            }
        }
        
        public static string BusinessEditOther_TestRoundtrip {
            get {
                return ResourceManager.GetString("BusinessEditOther_TestRoundtrip", resourceCulture);
            }
        }
        
        public static string ChangeClaimId_SuccessMessage {
            get {
                return ResourceManager.GetString("ChangeClaimId_SuccessMessage", resourceCulture);
            }
        }
        
        public static string CheckPatient_SocialSecurityNumber_Temporary {
            get {
                return ResourceManager.GetString("CheckPatient_SocialSecurityNumber_Temporary", resourceCulture);
            }
        }
        
        public static string Claim_UnsentMessage {
            get {
                return ResourceManager.GetString("Claim_UnsentMessage", resourceCulture);
            }
        }
        
        public static string ClaimNotes_Created {
            get {
                return ResourceManager.GetString("ClaimNotes_Created", resourceCulture);
            }
        }
        
        public static string ClaimNotes_LastTreatment {
            get {
                return ResourceManager.GetString("ClaimNotes_LastTreatment", resourceCulture);
            }
        }
        
        public static string ClaimNotes_LateReason {
            get {
                return ResourceManager.GetString("ClaimNotes_LateReason", resourceCulture);
            }
        }
        
        public static string ClaimNotes_LateReason_description {
            get {
                return ResourceManager.GetString("ClaimNotes_LateReason_description", resourceCulture);
            }
        }
        
        public static string ClaimNotes_Notes {
            get {
                return ResourceManager.GetString("ClaimNotes_Notes", resourceCulture);
            }
        }
        
        public static string ClaimNotes_Notes_description {
            get {
                return ResourceManager.GetString("ClaimNotes_Notes_description", resourceCulture);
            }
        }
        
        public static string ClaimNotes_SaveSuccessMessage {
            get {
                return ResourceManager.GetString("ClaimNotes_SaveSuccessMessage", resourceCulture);
            }
        }
        
        public static string ClaimNotes_Sent {
            get {
                return ResourceManager.GetString("ClaimNotes_Sent", resourceCulture);
            }
        }
        
        public static string ClaimNotes_SSN {
            get {
                return ResourceManager.GetString("ClaimNotes_SSN", resourceCulture);
            }
        }
        
        public static string ClaimNotes_Title {
            get {
                return ResourceManager.GetString("ClaimNotes_Title", resourceCulture);
            }
        }
        
        public static string ClaimResponse_ClaimResponseItem_ClaimItemStatus_Approved {
            get {
                return ResourceManager.GetString("ClaimResponse_ClaimResponseItem_ClaimItemStatus_Approved", resourceCulture);
            }
        }
        
        public static string ClaimResponse_ClaimResponseItem_ClaimItemStatus_Declined {
            get {
                return ResourceManager.GetString("ClaimResponse_ClaimResponseItem_ClaimItemStatus_Declined", resourceCulture);
            }
        }
        
        public static string ClaimResponse_ClaimResponseItem_ClaimItemStatus_None {
            get {
                return ResourceManager.GetString("ClaimResponse_ClaimResponseItem_ClaimItemStatus_None", resourceCulture);
            }
        }
        
        public static string ClaimResponse_ClaimResponseItem_ClaimItemStatus_NotAssessed {
            get {
                return ResourceManager.GetString("ClaimResponse_ClaimResponseItem_ClaimItemStatus_NotAssessed", resourceCulture);
            }
        }
        
        public static string ClaimResponse_ClaimResponseItem_ClaimItemStatus_Subscription {
            get {
                return ResourceManager.GetString("ClaimResponse_ClaimResponseItem_ClaimItemStatus_Subscription", resourceCulture);
            }
        }
        
        public static string ClaimSetToAlreadyInvoicedtMessage {
            get {
                return ResourceManager.GetString("ClaimSetToAlreadyInvoicedtMessage", resourceCulture);
            }
        }
        
        public static string ClaimSetToMissingPaymentMessage {
            get {
                return ResourceManager.GetString("ClaimSetToMissingPaymentMessage", resourceCulture);
            }
        }
        
        public static string ClaimStatus_Fail {
            get {
                return ResourceManager.GetString("ClaimStatus_Fail", resourceCulture);
            }
        }
        
        public static string ClaimStatus_ManualHandling {
            get {
                return ResourceManager.GetString("ClaimStatus_ManualHandling", resourceCulture);
            }
        }
        
        public static string ClaimStatus_OK {
            get {
                return ResourceManager.GetString("ClaimStatus_OK", resourceCulture);
            }
        }
        
        public static string ClaimTreatedType_AlreadyInvoiced {
            get {
                return ResourceManager.GetString("ClaimTreatedType_AlreadyInvoiced", resourceCulture);
            }
        }
        
        public static string ClaimTreatedType_MissingPaymentSpec {
            get {
                return ResourceManager.GetString("ClaimTreatedType_MissingPaymentSpec", resourceCulture);
            }
        }
        
        public static string ClaimTreatedType_None {
            get {
                return ResourceManager.GetString("ClaimTreatedType_None", resourceCulture);
            }
        }
        
        public static string ClaimTreatedType_Ok {
            get {
                return ResourceManager.GetString("ClaimTreatedType_Ok", resourceCulture);
            }
        }
        
        public static string ClaimTreatedType_OkAlreadyInvoiced {
            get {
                return ResourceManager.GetString("ClaimTreatedType_OkAlreadyInvoiced", resourceCulture);
            }
        }
        
        public static string ClaimTreatedType_OkMissingPaymentSpecification {
            get {
                return ResourceManager.GetString("ClaimTreatedType_OkMissingPaymentSpecification", resourceCulture);
            }
        }
        
        public static string CorrectAll {
            get {
                return ResourceManager.GetString("CorrectAll", resourceCulture);
            }
        }
        
        public static string CostEstimate_Text {
            get {
                return ResourceManager.GetString("CostEstimate_Text", resourceCulture);
            }
        }
        
        public static string CreatePatient_CountryCodeNotAllowedForSweden {
            get {
                return ResourceManager.GetString("CreatePatient_CountryCodeNotAllowedForSweden", resourceCulture);
            }
        }
        
        public static string CreatePatient_ForeignPatients_PassportCertificateRequired {
            get {
                return ResourceManager.GetString("CreatePatient_ForeignPatients_PassportCertificateRequired", resourceCulture);
            }
        }
        
        public static string CreatePatient_MissingCountryCode {
            get {
                return ResourceManager.GetString("CreatePatient_MissingCountryCode", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursement_Amount {
            get {
                return ResourceManager.GetString("CreateSendReimbursement_Amount", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursement_BusinessClinicNumber_Specification {
            get {
                return ResourceManager.GetString("CreateSendReimbursement_BusinessClinicNumber_Specification", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursement_BusinessOrgNumber_Specification {
            get {
                return ResourceManager.GetString("CreateSendReimbursement_BusinessOrgNumber_Specification", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursement_Claims_Validation {
            get {
                return ResourceManager.GetString("CreateSendReimbursement_Claims_Validation", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursement_HighcostAmount {
            get {
                return ResourceManager.GetString("CreateSendReimbursement_HighcostAmount", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursement_HighCostResetFlag {
            get {
                return ResourceManager.GetString("CreateSendReimbursement_HighCostResetFlag", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursement_LocallyInOpus {
            get {
                return ResourceManager.GetString("CreateSendReimbursement_LocallyInOpus", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursement_PatientSTBAmountAvailable {
            get {
                return ResourceManager.GetString("CreateSendReimbursement_PatientSTBAmountAvailable", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursement_ProviderSSN {
            get {
                return ResourceManager.GetString("CreateSendReimbursement_ProviderSSN", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursement_ProviderSSN_Specification {
            get {
                return ResourceManager.GetString("CreateSendReimbursement_ProviderSSN_Specification", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursement_SavedClaim {
            get {
                return ResourceManager.GetString("CreateSendReimbursement_SavedClaim", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursement_SIOStatus {
            get {
                return ResourceManager.GetString("CreateSendReimbursement_SIOStatus", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursement_SocialInsuranceOffice {
            get {
                return ResourceManager.GetString("CreateSendReimbursement_SocialInsuranceOffice", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursement_SpecifyReasonForWhySICIsSentToLate {
            get {
                return ResourceManager.GetString("CreateSendReimbursement_SpecifyReasonForWhySICIsSentToLate", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursement_SSN_Validation {
            get {
                return ResourceManager.GetString("CreateSendReimbursement_SSN_Validation", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursement_STBMax {
            get {
                return ResourceManager.GetString("CreateSendReimbursement_STBMax", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursement_TeethCount {
            get {
                return ResourceManager.GetString("CreateSendReimbursement_TeethCount", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursement_UnsavedClaim {
            get {
                return ResourceManager.GetString("CreateSendReimbursement_UnsavedClaim", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursement_UnsignedRows_Validation {
            get {
                return ResourceManager.GetString("CreateSendReimbursement_UnsignedRows_Validation", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursement_UntreatedTeethCount {
            get {
                return ResourceManager.GetString("CreateSendReimbursement_UntreatedTeethCount", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursement_UseFirstATB {
            get {
                return ResourceManager.GetString("CreateSendReimbursement_UseFirstATB", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursement_UserPersonalIdentityNumber_Specification {
            get {
                return ResourceManager.GetString("CreateSendReimbursement_UserPersonalIdentityNumber_Specification", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursement_UseSecondATB {
            get {
                return ResourceManager.GetString("CreateSendReimbursement_UseSecondATB", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursement_UseSTB {
            get {
                return ResourceManager.GetString("CreateSendReimbursement_UseSTB", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursement_ViewTitle {
            get {
                return ResourceManager.GetString("CreateSendReimbursement_ViewTitle", resourceCulture);
            }
        }
        
        public static string CreateSendReimbursementPatientInfoHeading {
            get {
                return ResourceManager.GetString("CreateSendReimbursementPatientInfoHeading", resourceCulture);
            }
        }
        
        public static string DeleteJournal_Error_AccountingSystem {
            get {
                return ResourceManager.GetString("DeleteJournal_Error_AccountingSystem", resourceCulture);
            }
        }
        
        public static string DeleteJournal_Error_InvoiceConnectedPayments {
            get {
                return ResourceManager.GetString("DeleteJournal_Error_InvoiceConnectedPayments", resourceCulture);
            }
        }
        
        public static string DeleteJournal_Error_OnlyInvoicePaymentLoss {
            get {
                return ResourceManager.GetString("DeleteJournal_Error_OnlyInvoicePaymentLoss", resourceCulture);
            }
        }
        
        public static string DeleteJournal_Error_OnlyToday {
            get {
                return ResourceManager.GetString("DeleteJournal_Error_OnlyToday", resourceCulture);
            }
        }
        
        public static string DeleteJournal_Message_MovedToDelete {
            get {
                return ResourceManager.GetString("DeleteJournal_Message_MovedToDelete", resourceCulture);
            }
        }
        
        public static string DeleteJournal_Prefix_DeleteText {
            get {
                return ResourceManager.GetString("DeleteJournal_Prefix_DeleteText", resourceCulture);
            }
        }
        
        public static string DeleteJournal_Question_InvoiceNumber {
            get {
                return ResourceManager.GetString("DeleteJournal_Question_InvoiceNumber", resourceCulture);
            }
        }
        
        public static string DeleteJournal_Question_Loss {
            get {
                return ResourceManager.GetString("DeleteJournal_Question_Loss", resourceCulture);
            }
        }
        
        public static string DeleteJournal_Question_Payment {
            get {
                return ResourceManager.GetString("DeleteJournal_Question_Payment", resourceCulture);
            }
        }
        
        public static string DeleteSIOJournalRows_Text {
            get {
                return ResourceManager.GetString("DeleteSIOJournalRows_Text", resourceCulture);
            }
        }
        
        public static string DoYouWantToDeleteInvoiceNo {
            get {
                return ResourceManager.GetString("DoYouWantToDeleteInvoiceNo", resourceCulture);
            }
        }
        
        public static string DoYouWantToDeleteLossAndResetAmountInvoice {
            get {
                return ResourceManager.GetString("DoYouWantToDeleteLossAndResetAmountInvoice", resourceCulture);
            }
        }
        
        public static string DoYouWantToDeletePaymentAndResetAmountInvoice {
            get {
                return ResourceManager.GetString("DoYouWantToDeletePaymentAndResetAmountInvoice", resourceCulture);
            }
        }
        
        public static string DoYouWantToUpdatePaymentsStatusfromSIO {
            get {
                return ResourceManager.GetString("DoYouWantToUpdatePaymentsStatusfromSIO", resourceCulture);
            }
        }
        
        public static string EditNotes_LateReason_RequiredValidation {
            get {
                return ResourceManager.GetString("EditNotes_LateReason_RequiredValidation", resourceCulture);
            }
        }
        
        public static string Error_UnsentMessage1 {
            get {
                return ResourceManager.GetString("Error_UnsentMessage1", resourceCulture);
            }
        }
        
        public static string Error_UnsentMessage2 {
            get {
                return ResourceManager.GetString("Error_UnsentMessage2", resourceCulture);
            }
        }
        
        public static string ErrorDeleteSIOCashRegisterOrAccountingSystem {
            get {
                return ResourceManager.GetString("ErrorDeleteSIOCashRegisterOrAccountingSystem", resourceCulture);
            }
        }
        
        public static string ErrorDeleteToday {
            get {
                return ResourceManager.GetString("ErrorDeleteToday", resourceCulture);
            }
        }
        
        public static string ErrorOnlyDeleteInvoicesPaymentsLossSIOJournal {
            get {
                return ResourceManager.GetString("ErrorOnlyDeleteInvoicesPaymentsLossSIOJournal", resourceCulture);
            }
        }
        
        public static string ErrorWrongBillType {
            get {
                return ResourceManager.GetString("ErrorWrongBillType", resourceCulture);
            }
        }
        
        public static string Handle_PaymentSpecificaiton_Handled {
            get {
                return ResourceManager.GetString("Handle_PaymentSpecificaiton_Handled", resourceCulture);
            }
        }
        
        public static string Handle_PaymentSpecification_DifferentClinic {
            get {
                return ResourceManager.GetString("Handle_PaymentSpecification_DifferentClinic", resourceCulture);
            }
        }
        
        public static string HandlePayment_Deviation_Error {
            get {
                return ResourceManager.GetString("HandlePayment_Deviation_Error", resourceCulture);
            }
        }
        
        public static string HandlePaymentSpecification_ConfirmationOnWindowCloseWithUnprocessedClaims {
            get {
                return ResourceManager.GetString("HandlePaymentSpecification_ConfirmationOnWindowCloseWithUnprocessedClaims", resourceCulture);
            }
        }
        
        public static string HandlePaymentSpecification_DiffAmountClaimText {
            get {
                return ResourceManager.GetString("HandlePaymentSpecification_DiffAmountClaimText", resourceCulture);
            }
        }
        
        public static string HandlePaymentSpecification_DiffAmountSubscriptionText {
            get {
                return ResourceManager.GetString("HandlePaymentSpecification_DiffAmountSubscriptionText", resourceCulture);
            }
        }
        
        public static string HandlePaymentSpecification_InvoiceText {
            get {
                return ResourceManager.GetString("HandlePaymentSpecification_InvoiceText", resourceCulture);
            }
        }
        
        public static string HandlePaymentSpecification_Record_DiffExtraChargeText {
            get {
                return ResourceManager.GetString("HandlePaymentSpecification_Record_DiffExtraChargeText", resourceCulture);
            }
        }
        
        public static string HandlePaymentSpecification_Record_DiffLessChargeText {
            get {
                return ResourceManager.GetString("HandlePaymentSpecification_Record_DiffLessChargeText", resourceCulture);
            }
        }
        
        public static string HandlePaymentSpecification_ResponseNotFound {
            get {
                return ResourceManager.GetString("HandlePaymentSpecification_ResponseNotFound", resourceCulture);
            }
        }
        
        public static string InitialHighCostProtection_Confirmation {
            get {
                return ResourceManager.GetString("InitialHighCostProtection_Confirmation", resourceCulture);
            }
        }
        
        public static string InitialHighCostProtection_DateLabel {
            get {
                return ResourceManager.GetString("InitialHighCostProtection_DateLabel", resourceCulture);
            }
        }
        
        public static string InitialHighCostProtection_Description {
            get {
                return ResourceManager.GetString("InitialHighCostProtection_Description", resourceCulture);
            }
        }
        
        public static string InitialHighCostProtection_FromLabel {
            get {
                return ResourceManager.GetString("InitialHighCostProtection_FromLabel", resourceCulture);
            }
        }
        
        public static string InitialHighCostProtection_FromValidation {
            get {
                return ResourceManager.GetString("InitialHighCostProtection_FromValidation", resourceCulture);
            }
        }
        
        public static string InitialHighCostProtection_Reason {
            get {
                return ResourceManager.GetString("InitialHighCostProtection_Reason", resourceCulture);
            }
        }
        
        public static string InitialHighCostProtection_Title {
            get {
                return ResourceManager.GetString("InitialHighCostProtection_Title", resourceCulture);
            }
        }
        
        public static string InitialHighCostProtection_TotalLabel {
            get {
                return ResourceManager.GetString("InitialHighCostProtection_TotalLabel", resourceCulture);
            }
        }
        
        public static string InitialHighCostProtection_TotalValidation {
            get {
                return ResourceManager.GetString("InitialHighCostProtection_TotalValidation", resourceCulture);
            }
        }
        
        public static string InitialHighCostProtectionAutomatic_Message {
            get {
                return ResourceManager.GetString("InitialHighCostProtectionAutomatic_Message", resourceCulture);
            }
        }
        
        public static string InitialHighCostProtectionAutomatic_Reason {
            get {
                return ResourceManager.GetString("InitialHighCostProtectionAutomatic_Reason", resourceCulture);
            }
        }
        
        public static string IsInculdedInPreviousPaymentSpecificationMessage {
            get {
                return ResourceManager.GetString("IsInculdedInPreviousPaymentSpecificationMessage", resourceCulture);
            }
        }
        
        public static string Menu_ShowPaymentSpecification {
            get {
                return ResourceManager.GetString("Menu_ShowPaymentSpecification", resourceCulture);
            }
        }
        
        public static string MustSelectAnActiveProvider {
            get {
                return ResourceManager.GetString("MustSelectAnActiveProvider", resourceCulture);
            }
        }
        
        public static string MustSelectBusiness {
            get {
                return ResourceManager.GetString("MustSelectBusiness", resourceCulture);
            }
        }
        
        public static string NoSwedishDatabaseRegisteredForThisAccount {
            get {
                return ResourceManager.GetString("NoSwedishDatabaseRegisteredForThisAccount", resourceCulture);
            }
        }
        
        public static string PatientClaims_ActiveReimbursementPeriodGrid {
            get {
                return ResourceManager.GetString("PatientClaims_ActiveReimbursementPeriodGrid", resourceCulture);
            }
        }
        
        public static string PatientClaims_AllGrid {
            get {
                return ResourceManager.GetString("PatientClaims_AllGrid", resourceCulture);
            }
        }
        
        public static string PatientClaims_ApprovedAmountColumnHeading {
            get {
                return ResourceManager.GetString("PatientClaims_ApprovedAmountColumnHeading", resourceCulture);
            }
        }
        
        public static string PatientClaims_ATBColumnHeading {
            get {
                return ResourceManager.GetString("PatientClaims_ATBColumnHeading", resourceCulture);
            }
        }
        
        public static string PatientClaims_AtbCountColumnHeading {
            get {
                return ResourceManager.GetString("PatientClaims_AtbCountColumnHeading", resourceCulture);
            }
        }
        
        public static string PatientClaims_AtbSumColumnHeading {
            get {
                return ResourceManager.GetString("PatientClaims_AtbSumColumnHeading", resourceCulture);
            }
        }
        
        public static string PatientClaims_DentalContractIdColumnHeading {
            get {
                return ResourceManager.GetString("PatientClaims_DentalContractIdColumnHeading", resourceCulture);
            }
        }
        
        public static string PatientClaims_EndDateColumnHeading {
            get {
                return ResourceManager.GetString("PatientClaims_EndDateColumnHeading", resourceCulture);
            }
        }
        
        public static string PatientClaims_PriceColumnHeading {
            get {
                return ResourceManager.GetString("PatientClaims_PriceColumnHeading", resourceCulture);
            }
        }
        
        public static string PatientClaims_ReferencePriceColumnHeading {
            get {
                return ResourceManager.GetString("PatientClaims_ReferencePriceColumnHeading", resourceCulture);
            }
        }
        
        public static string PatientClaims_RequestedAmountColumnHeading {
            get {
                return ResourceManager.GetString("PatientClaims_RequestedAmountColumnHeading", resourceCulture);
            }
        }
        
        public static string PatientClaims_SentColumnHeading {
            get {
                return ResourceManager.GetString("PatientClaims_SentColumnHeading", resourceCulture);
            }
        }
        
        public static string PatientClaims_ShowReimbursementContextMenuOption {
            get {
                return ResourceManager.GetString("PatientClaims_ShowReimbursementContextMenuOption", resourceCulture);
            }
        }
        
        public static string PatientClaims_StartDateColumnHeading {
            get {
                return ResourceManager.GetString("PatientClaims_StartDateColumnHeading", resourceCulture);
            }
        }
        
        public static string PatientClaims_StatusColumnHeading {
            get {
                return ResourceManager.GetString("PatientClaims_StatusColumnHeading", resourceCulture);
            }
        }
        
        public static string PatientClaims_STBColumnHeading {
            get {
                return ResourceManager.GetString("PatientClaims_STBColumnHeading", resourceCulture);
            }
        }
        
        public static string PatientClaims_SubscriptionGrid {
            get {
                return ResourceManager.GetString("PatientClaims_SubscriptionGrid", resourceCulture);
            }
        }
        
        public static string PatientClaims_SumColumnHeading {
            get {
                return ResourceManager.GetString("PatientClaims_SumColumnHeading", resourceCulture);
            }
        }
        
        public static string PatientClaims_Title {
            get {
                return ResourceManager.GetString("PatientClaims_Title", resourceCulture);
            }
        }
        
        public static string PatientClaims_TreatmentDateColumnHeading {
            get {
                return ResourceManager.GetString("PatientClaims_TreatmentDateColumnHeading", resourceCulture);
            }
        }
        
        public static string PaymentSpecification {
            get {
                return ResourceManager.GetString("PaymentSpecification", resourceCulture);
            }
        }
        
        public static string PaymentSpecification_ClaimReimbursement_PatientJournalText {
            get {
                return ResourceManager.GetString("PaymentSpecification_ClaimReimbursement_PatientJournalText", resourceCulture);
            }
        }
        
        public static string PaymentSpecification_ClaimReimbursement_SIOJournalText {
            get {
                return ResourceManager.GetString("PaymentSpecification_ClaimReimbursement_SIOJournalText", resourceCulture);
            }
        }
        
        public static string PaymentSpecification_ClaimReimbursementOrgId_PatientJournalText {
            get {
                return ResourceManager.GetString("PaymentSpecification_ClaimReimbursementOrgId_PatientJournalText", resourceCulture);
            }
        }
        
        public static string PaymentSpecification_ClaimReimbursementOrgId_SIOJournalText {
            get {
                return ResourceManager.GetString("PaymentSpecification_ClaimReimbursementOrgId_SIOJournalText", resourceCulture);
            }
        }
        
        public static string PaymentSpecification_ContextMenu_ChoosePatient {
            get {
                return ResourceManager.GetString("PaymentSpecification_ContextMenu_ChoosePatient", resourceCulture);
            }
        }
        
        public static string PaymentSpecification_ContextMenu_Correct {
            get {
                return ResourceManager.GetString("PaymentSpecification_ContextMenu_Correct", resourceCulture);
            }
        }
        
        public static string PaymentSpecification_ContextMenu_CreateNotes {
            get {
                return ResourceManager.GetString("PaymentSpecification_ContextMenu_CreateNotes", resourceCulture);
            }
        }
        
        public static string PaymentSpecification_ContextMenu_ShowReimbursementClaim {
            get {
                return ResourceManager.GetString("PaymentSpecification_ContextMenu_ShowReimbursementClaim", resourceCulture);
            }
        }
        
        public static string PaymentSpecification_CorrectAllMessage {
            get {
                return ResourceManager.GetString("PaymentSpecification_CorrectAllMessage", resourceCulture);
            }
        }
        
        public static string PaymentSpecification_Correction_Message {
            get {
                return ResourceManager.GetString("PaymentSpecification_Correction_Message", resourceCulture);
            }
        }
        
        public static string PaymentSpecification_CorrectionOneClaim_PatientJournalText {
            get {
                return ResourceManager.GetString("PaymentSpecification_CorrectionOneClaim_PatientJournalText", resourceCulture);
            }
        }
        
        public static string PaymentSpecification_CorrectionOneClaim_SIOJournalText {
            get {
                return ResourceManager.GetString("PaymentSpecification_CorrectionOneClaim_SIOJournalText", resourceCulture);
            }
        }
        
        public static string PaymentSpecification_CorrectionOneClaimOrgId_PatientJournalText {
            get {
                return ResourceManager.GetString("PaymentSpecification_CorrectionOneClaimOrgId_PatientJournalText", resourceCulture);
            }
        }
        
        public static string PaymentSpecification_CorrectionOneClaimOrgId_SIOJournalText {
            get {
                return ResourceManager.GetString("PaymentSpecification_CorrectionOneClaimOrgId_SIOJournalText", resourceCulture);
            }
        }
        
        public static string PaymentSpecification_PrintFileName {
            get {
                return ResourceManager.GetString("PaymentSpecification_PrintFileName", resourceCulture);
            }
        }
        
        public static string PaymentSpecification_SIORollbackCorrection_JournalText {
            get {
                return ResourceManager.GetString("PaymentSpecification_SIORollbackCorrection_JournalText", resourceCulture);
            }
        }
        
        public static string PaymentSpecification_SIORollbackCorrection_SIOText {
            get {
                return ResourceManager.GetString("PaymentSpecification_SIORollbackCorrection_SIOText", resourceCulture);
            }
        }
        
        public static string PaymentSpecification_SIORollbackCorrectionOrgId_JournalText {
            get {
                return ResourceManager.GetString("PaymentSpecification_SIORollbackCorrectionOrgId_JournalText", resourceCulture);
            }
        }
        
        public static string PaymentSpecification_SIORollbackCorrectionOrgId_SIOText {
            get {
                return ResourceManager.GetString("PaymentSpecification_SIORollbackCorrectionOrgId_SIOText", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationDetails {
            get {
                return ResourceManager.GetString("PaymentSpecificationDetails", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_ClaimId {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_ClaimId", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_ClinicId {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_ClinicId", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_Corrected {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_Corrected", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_CorrectedAmount {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_CorrectedAmount", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_CorrectionType1 {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_CorrectionType1", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_CorrectionType2 {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_CorrectionType2", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_CorrectionType3 {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_CorrectionType3", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_Created {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_Created", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_FirstName {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_FirstName", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_Invoiced {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_Invoiced", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_Issued {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_Issued", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_LastName {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_LastName", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_Note {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_Note", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_OrgClaimId {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_OrgClaimId", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_PatientNumber {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_PatientNumber", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_Received {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_Received", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_ReceivedAmountFromSIO {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_ReceivedAmountFromSIO", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_RequestedAmount {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_RequestedAmount", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_SSN {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_SSN", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_Status {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_Status", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_Status_Invoiced {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_Status_Invoiced", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_Status_InvoicedEarlier {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_Status_InvoicedEarlier", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_Status_OKtoInvoice {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_Status_OKtoInvoice", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_Status_Subscription {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_Status_Subscription", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_StatusClaimIdUnknown {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_StatusClaimIdUnknown", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_Text {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_Text", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_TooltipClaimHasBeenCorrected {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_TooltipClaimHasBeenCorrected", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_TotalAmount {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_TotalAmount", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGrid_TotalRowTitle {
            get {
                return ResourceManager.GetString("PaymentSpecificationGrid_TotalRowTitle", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGridMenu_ChoosePatient {
            get {
                return ResourceManager.GetString("PaymentSpecificationGridMenu_ChoosePatient", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGridMenu_Correct {
            get {
                return ResourceManager.GetString("PaymentSpecificationGridMenu_Correct", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGridMenu_CreateNotification {
            get {
                return ResourceManager.GetString("PaymentSpecificationGridMenu_CreateNotification", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationGridMenu_ShowReimbursementClaim {
            get {
                return ResourceManager.GetString("PaymentSpecificationGridMenu_ShowReimbursementClaim", resourceCulture);
            }
        }
        
        public static string PaymentSpecificationViewTitle {
            get {
                return ResourceManager.GetString("PaymentSpecificationViewTitle", resourceCulture);
            }
        }
        
        public static string Pedodontics_Current {
            get {
                return ResourceManager.GetString("Pedodontics_Current", resourceCulture);
            }
        }
        
        public static string Pedodontics_Date {
            get {
                return ResourceManager.GetString("Pedodontics_Date", resourceCulture);
            }
        }
        
        public static string Pedodontics_Delist_SpecifyReasonValidation {
            get {
                return ResourceManager.GetString("Pedodontics_Delist_SpecifyReasonValidation", resourceCulture);
            }
        }
        
        public static string Pedodontics_DelistButton {
            get {
                return ResourceManager.GetString("Pedodontics_DelistButton", resourceCulture);
            }
        }
        
        public static string Pedodontics_Delisted {
            get {
                return ResourceManager.GetString("Pedodontics_Delisted", resourceCulture);
            }
        }
        
        public static string Pedodontics_DelistingDateLabel {
            get {
                return ResourceManager.GetString("Pedodontics_DelistingDateLabel", resourceCulture);
            }
        }
        
        public static string Pedodontics_DelistingHeading {
            get {
                return ResourceManager.GetString("Pedodontics_DelistingHeading", resourceCulture);
            }
        }
        
        public static string Pedodontics_ExaminedThisYear {
            get {
                return ResourceManager.GetString("Pedodontics_ExaminedThisYear", resourceCulture);
            }
        }
        
        public static string Pedodontics_Heading {
            get {
                return ResourceManager.GetString("Pedodontics_Heading", resourceCulture);
            }
        }
        
        public static string Pedodontics_HistoryLabel {
            get {
                return ResourceManager.GetString("Pedodontics_HistoryLabel", resourceCulture);
            }
        }
        
        public static string Pedodontics_InCatchmentArea {
            get {
                return ResourceManager.GetString("Pedodontics_InCatchmentArea", resourceCulture);
            }
        }
        
        public static string Pedodontics_ListButton {
            get {
                return ResourceManager.GetString("Pedodontics_ListButton", resourceCulture);
            }
        }
        
        public static string Pedodontics_Listed {
            get {
                return ResourceManager.GetString("Pedodontics_Listed", resourceCulture);
            }
        }
        
        public static string Pedodontics_ListedDelistedBy {
            get {
                return ResourceManager.GetString("Pedodontics_ListedDelistedBy", resourceCulture);
            }
        }
        
        public static string Pedodontics_ListingDateLabel {
            get {
                return ResourceManager.GetString("Pedodontics_ListingDateLabel", resourceCulture);
            }
        }
        
        public static string Pedodontics_ListingHeading {
            get {
                return ResourceManager.GetString("Pedodontics_ListingHeading", resourceCulture);
            }
        }
        
        public static string Pedodontics_MandatoryAge {
            get {
                return ResourceManager.GetString("Pedodontics_MandatoryAge", resourceCulture);
            }
        }
        
        public static string Pedodontics_MovedOut {
            get {
                return ResourceManager.GetString("Pedodontics_MovedOut", resourceCulture);
            }
        }
        
        public static string Pedodontics_NotShownSeveralCalls {
            get {
                return ResourceManager.GetString("Pedodontics_NotShownSeveralCalls", resourceCulture);
            }
        }
        
        public static string Pedodontics_OlderDentistryLimit {
            get {
                return ResourceManager.GetString("Pedodontics_OlderDentistryLimit", resourceCulture);
            }
        }
        
        public static string Pedodontics_OtherCause {
            get {
                return ResourceManager.GetString("Pedodontics_OtherCause", resourceCulture);
            }
        }
        
        public static string Pedodontics_PatientAlreadyListed {
            get {
                return ResourceManager.GetString("Pedodontics_PatientAlreadyListed", resourceCulture);
            }
        }
        
        public static string Pedodontics_PatientNotListed {
            get {
                return ResourceManager.GetString("Pedodontics_PatientNotListed", resourceCulture);
            }
        }
        
        public static string Pedodontics_PrivateDentalLabel {
            get {
                return ResourceManager.GetString("Pedodontics_PrivateDentalLabel", resourceCulture);
            }
        }
        
        public static string Pedodontics_PrivateDentalStatus {
            get {
                return ResourceManager.GetString("Pedodontics_PrivateDentalStatus", resourceCulture);
            }
        }
        
        public static string Pedodontics_PublicDentalLabel {
            get {
                return ResourceManager.GetString("Pedodontics_PublicDentalLabel", resourceCulture);
            }
        }
        
        public static string Pedodontics_PublicDentalStatus {
            get {
                return ResourceManager.GetString("Pedodontics_PublicDentalStatus", resourceCulture);
            }
        }
        
        public static string Pedodontics_StatusButton {
            get {
                return ResourceManager.GetString("Pedodontics_StatusButton", resourceCulture);
            }
        }
        
        public static string Pedodontics_StatusHeading {
            get {
                return ResourceManager.GetString("Pedodontics_StatusHeading", resourceCulture);
            }
        }
        
        public static string Pedodontics_StatusTitle {
            get {
                return ResourceManager.GetString("Pedodontics_StatusTitle", resourceCulture);
            }
        }
        
        public static string Pedodontics_UpdateStatus_FalseRegistrationConfirmation {
            get {
                return ResourceManager.GetString("Pedodontics_UpdateStatus_FalseRegistrationConfirmation", resourceCulture);
            }
        }
        
        public static string Pedodontics_UpdateStatus_SpecifyReasonValidation {
            get {
                return ResourceManager.GetString("Pedodontics_UpdateStatus_SpecifyReasonValidation", resourceCulture);
            }
        }
        
        public static string PedodonticsButton_Tooltip {
            get {
                return ResourceManager.GetString("PedodonticsButton_Tooltip", resourceCulture);
            }
        }
        
        public static string PerformCorrectionInvoicing_DifferenceText {
            get {
                return ResourceManager.GetString("PerformCorrectionInvoicing_DifferenceText", resourceCulture);
            }
        }
        
        public static string PerformCorrectionInvoicing_DiffExtraChargeTextAlreadyInvoiced {
            get {
                return ResourceManager.GetString("PerformCorrectionInvoicing_DiffExtraChargeTextAlreadyInvoiced", resourceCulture);
            }
        }
        
        public static string PerformCorrectionInvoicing_DiffExtraChargeTextMissingClaims {
            get {
                return ResourceManager.GetString("PerformCorrectionInvoicing_DiffExtraChargeTextMissingClaims", resourceCulture);
            }
        }
        
        public static string PerformCorrectionInvoicing_DiffLessChargeTextMissingClaims {
            get {
                return ResourceManager.GetString("PerformCorrectionInvoicing_DiffLessChargeTextMissingClaims", resourceCulture);
            }
        }
        
        public static string PerformCorrectionInvoicing_DiffLessChargeTexttAlreadyInvoiced {
            get {
                return ResourceManager.GetString("PerformCorrectionInvoicing_DiffLessChargeTexttAlreadyInvoiced", resourceCulture);
            }
        }
        
        public static string PerformCorrectionInvoicing_InvoiceText {
            get {
                return ResourceManager.GetString("PerformCorrectionInvoicing_InvoiceText", resourceCulture);
            }
        }
        
        public static string PerformingCorrectionInvoicingMessage {
            get {
                return ResourceManager.GetString("PerformingCorrectionInvoicingMessage", resourceCulture);
            }
        }
        
        public static string PreAssesment_UnsentMessage {
            get {
                return ResourceManager.GetString("PreAssesment_UnsentMessage", resourceCulture);
            }
        }
        
        public static string PreAssessmentClaimType_Procedure {
            get {
                return ResourceManager.GetString("PreAssessmentClaimType_Procedure", resourceCulture);
            }
        }
        
        public static string PreAssessmentClaimType_STB {
            get {
                return ResourceManager.GetString("PreAssessmentClaimType_STB", resourceCulture);
            }
        }
        
        public static string PrefixInvoiceDeleted {
            get {
                return ResourceManager.GetString("PrefixInvoiceDeleted", resourceCulture);
            }
        }
        
        public static string PrintPaymentSpecification_ClaimId_OrgClaimId {
            get {
                return ResourceManager.GetString("PrintPaymentSpecification_ClaimId_OrgClaimId", resourceCulture);
            }
        }
        
        public static string PrintPaymentSpecification_ClinicId {
            get {
                return ResourceManager.GetString("PrintPaymentSpecification_ClinicId", resourceCulture);
            }
        }
        
        public static string PrintPaymentSpecification_Corrected {
            get {
                return ResourceManager.GetString("PrintPaymentSpecification_Corrected", resourceCulture);
            }
        }
        
        public static string PrintPaymentSpecification_CorrectedAmount {
            get {
                return ResourceManager.GetString("PrintPaymentSpecification_CorrectedAmount", resourceCulture);
            }
        }
        
        public static string PrintPaymentSpecification_Created {
            get {
                return ResourceManager.GetString("PrintPaymentSpecification_Created", resourceCulture);
            }
        }
        
        public static string PrintPaymentSpecification_DateOfPrinting {
            get {
                return ResourceManager.GetString("PrintPaymentSpecification_DateOfPrinting", resourceCulture);
            }
        }
        
        public static string PrintPaymentSpecification_Issued {
            get {
                return ResourceManager.GetString("PrintPaymentSpecification_Issued", resourceCulture);
            }
        }
        
        public static string PrintPaymentSpecification_Name {
            get {
                return ResourceManager.GetString("PrintPaymentSpecification_Name", resourceCulture);
            }
        }
        
        public static string PrintPaymentSpecification_Notes {
            get {
                return ResourceManager.GetString("PrintPaymentSpecification_Notes", resourceCulture);
            }
        }
        
        public static string PrintPaymentSpecification_Patient {
            get {
                return ResourceManager.GetString("PrintPaymentSpecification_Patient", resourceCulture);
            }
        }
        
        public static string PrintPaymentSpecification_PatientNumber {
            get {
                return ResourceManager.GetString("PrintPaymentSpecification_PatientNumber", resourceCulture);
            }
        }
        
        public static string PrintPaymentSpecification_ReceivedAmountFromSIO {
            get {
                return ResourceManager.GetString("PrintPaymentSpecification_ReceivedAmountFromSIO", resourceCulture);
            }
        }
        
        public static string PrintPaymentSpecification_RequestedOpus {
            get {
                return ResourceManager.GetString("PrintPaymentSpecification_RequestedOpus", resourceCulture);
            }
        }
        
        public static string PrintPaymentSpecification_Status {
            get {
                return ResourceManager.GetString("PrintPaymentSpecification_Status", resourceCulture);
            }
        }
        
        public static string Provider_SIO_InvalidSocialSecurityNumber {
            get {
                return ResourceManager.GetString("Provider_SIO_InvalidSocialSecurityNumber", resourceCulture);
            }
        }
        
        public static string Reimbursement_Button_AttachFiles {
            get {
                return ResourceManager.GetString("Reimbursement_Button_AttachFiles", resourceCulture);
            }
        }
        
        public static string Reimbursement_Button_SaveNotSent {
            get {
                return ResourceManager.GetString("Reimbursement_Button_SaveNotSent", resourceCulture);
            }
        }
        
        public static string Reimbursement_Button_SearchForAnswersFromSIO {
            get {
                return ResourceManager.GetString("Reimbursement_Button_SearchForAnswersFromSIO", resourceCulture);
            }
        }
        
        public static string Reimbursement_Button_Submit {
            get {
                return ResourceManager.GetString("Reimbursement_Button_Submit", resourceCulture);
            }
        }
        
        public static string Reimbursement_Button_Validate {
            get {
                return ResourceManager.GetString("Reimbursement_Button_Validate", resourceCulture);
            }
        }
        
        public static string Reimbursement_Grid_AlternateTreatmentCode {
            get {
                return ResourceManager.GetString("Reimbursement_Grid_AlternateTreatmentCode", resourceCulture);
            }
        }
        
        public static string Reimbursement_Grid_ATB {
            get {
                return ResourceManager.GetString("Reimbursement_Grid_ATB", resourceCulture);
            }
        }
        
        public static string Reimbursement_Grid_DiagnosisCode {
            get {
                return ResourceManager.GetString("Reimbursement_Grid_DiagnosisCode", resourceCulture);
            }
        }
        
        public static string Reimbursement_Grid_Id {
            get {
                return ResourceManager.GetString("Reimbursement_Grid_Id", resourceCulture);
            }
        }
        
        public static string Reimbursement_Grid_Position {
            get {
                return ResourceManager.GetString("Reimbursement_Grid_Position", resourceCulture);
            }
        }
        
        public static string Reimbursement_Grid_PreliminaryApproved {
            get {
                return ResourceManager.GetString("Reimbursement_Grid_PreliminaryApproved", resourceCulture);
            }
        }
        
        public static string Reimbursement_Grid_Rejection {
            get {
                return ResourceManager.GetString("Reimbursement_Grid_Rejection", resourceCulture);
            }
        }
        
        public static string Reimbursement_Grid_SentResult {
            get {
                return ResourceManager.GetString("Reimbursement_Grid_SentResult", resourceCulture);
            }
        }
        
        public static string Reimbursement_Grid_SentResult_Approved {
            get {
                return ResourceManager.GetString("Reimbursement_Grid_SentResult_Approved", resourceCulture);
            }
        }
        
        public static string Reimbursement_Grid_SentResult_AreBeingHandled {
            get {
                return ResourceManager.GetString("Reimbursement_Grid_SentResult_AreBeingHandled", resourceCulture);
            }
        }
        
        public static string Reimbursement_Grid_SentResult_PreliminaryApproved {
            get {
                return ResourceManager.GetString("Reimbursement_Grid_SentResult_PreliminaryApproved", resourceCulture);
            }
        }
        
        public static string Reimbursement_Grid_SentResult_Rejection {
            get {
                return ResourceManager.GetString("Reimbursement_Grid_SentResult_Rejection", resourceCulture);
            }
        }
        
        public static string Reimbursement_Grid_SentResult_Sent {
            get {
                return ResourceManager.GetString("Reimbursement_Grid_SentResult_Sent", resourceCulture);
            }
        }
        
        public static string Reimbursement_Grid_SentResult_Subscription {
            get {
                return ResourceManager.GetString("Reimbursement_Grid_SentResult_Subscription", resourceCulture);
            }
        }
        
        public static string Reimbursement_Grid_STB {
            get {
                return ResourceManager.GetString("Reimbursement_Grid_STB", resourceCulture);
            }
        }
        
        public static string Reimbursement_Grid_SubmitResultComment {
            get {
                return ResourceManager.GetString("Reimbursement_Grid_SubmitResultComment", resourceCulture);
            }
        }
        
        public static string Reimbursement_Grid_Subscription {
            get {
                return ResourceManager.GetString("Reimbursement_Grid_Subscription", resourceCulture);
            }
        }
        
        public static string Reimbursement_Grid_Text {
            get {
                return ResourceManager.GetString("Reimbursement_Grid_Text", resourceCulture);
            }
        }
        
        public static string Reimbursement_Grid_Tooth {
            get {
                return ResourceManager.GetString("Reimbursement_Grid_Tooth", resourceCulture);
            }
        }
        
        public static string Reimbursement_Grid_ToothNA {
            get {
                return ResourceManager.GetString("Reimbursement_Grid_ToothNA", resourceCulture);
            }
        }
        
        public static string Reimbursement_Grid_ToothPositionNA {
            get {
                return ResourceManager.GetString("Reimbursement_Grid_ToothPositionNA", resourceCulture);
            }
        }
        
        public static string Reimbursement_Grid_TreatmentCode {
            get {
                return ResourceManager.GetString("Reimbursement_Grid_TreatmentCode", resourceCulture);
            }
        }
        
        public static string Reimbursement_Grid_TreatmentDate {
            get {
                return ResourceManager.GetString("Reimbursement_Grid_TreatmentDate", resourceCulture);
            }
        }
        
        public static string Reimbursement_Grid_ValidationResult {
            get {
                return ResourceManager.GetString("Reimbursement_Grid_ValidationResult", resourceCulture);
            }
        }
        
        public static string Reimbursement_Grid_ValidationResultComment {
            get {
                return ResourceManager.GetString("Reimbursement_Grid_ValidationResultComment", resourceCulture);
            }
        }
        
        public static string Reimbursement_PatientSIOStatus_Sent {
            get {
                return ResourceManager.GetString("Reimbursement_PatientSIOStatus_Sent", resourceCulture);
            }
        }
        
        public static string Reimbursement_PatientSIOStatus_SentDateTemplate {
            get {
                return ResourceManager.GetString("Reimbursement_PatientSIOStatus_SentDateTemplate", resourceCulture);
            }
        }
        
        public static string Reimbursement_PatientSIOStatus_Validated {
            get {
                return ResourceManager.GetString("Reimbursement_PatientSIOStatus_Validated", resourceCulture);
            }
        }
        
        public static string Reimbursement_PatientSIOStatus_ValidatedDateTemplate {
            get {
                return ResourceManager.GetString("Reimbursement_PatientSIOStatus_ValidatedDateTemplate", resourceCulture);
            }
        }
        
        public static string Reimbursement_Section_HighcostAmount {
            get {
                return ResourceManager.GetString("Reimbursement_Section_HighcostAmount", resourceCulture);
            }
        }
        
        public static string Reimbursement_Section_Notes {
            get {
                return ResourceManager.GetString("Reimbursement_Section_Notes", resourceCulture);
            }
        }
        
        public static string Reimbursement_Section_Patient {
            get {
                return ResourceManager.GetString("Reimbursement_Section_Patient", resourceCulture);
            }
        }
        
        public static string Reimbursement_Section_Reason {
            get {
                return ResourceManager.GetString("Reimbursement_Section_Reason", resourceCulture);
            }
        }
        
        public static string Reimbursement_Section_SIOStatus {
            get {
                return ResourceManager.GetString("Reimbursement_Section_SIOStatus", resourceCulture);
            }
        }
        
        public static string Reimbursement_SIOStatus_ApprovedAmount {
            get {
                return ResourceManager.GetString("Reimbursement_SIOStatus_ApprovedAmount", resourceCulture);
            }
        }
        
        public static string Reimbursement_SIOStatus_ClaimId {
            get {
                return ResourceManager.GetString("Reimbursement_SIOStatus_ClaimId", resourceCulture);
            }
        }
        
        public static string Reimbursement_SIOStatus_InquiredAmount {
            get {
                return ResourceManager.GetString("Reimbursement_SIOStatus_InquiredAmount", resourceCulture);
            }
        }
        
        public static string Reimbursement_SIOStatus_Notes {
            get {
                return ResourceManager.GetString("Reimbursement_SIOStatus_Notes", resourceCulture);
            }
        }
        
        public static string Reimbursement_SIOStatus_Reason {
            get {
                return ResourceManager.GetString("Reimbursement_SIOStatus_Reason", resourceCulture);
            }
        }
        
        public static string Reimbursement_SIOStatus_ResponseDate {
            get {
                return ResourceManager.GetString("Reimbursement_SIOStatus_ResponseDate", resourceCulture);
            }
        }
        
        public static string Reimbursement_SIOStatus_SIOResponseDateTemplate {
            get {
                return ResourceManager.GetString("Reimbursement_SIOStatus_SIOResponseDateTemplate", resourceCulture);
            }
        }
        
        public static string Reimbursement_SIOStatusText_ReimbursementClaimIsHandledManually {
            get {
                return ResourceManager.GetString("Reimbursement_SIOStatusText_ReimbursementClaimIsHandledManually", resourceCulture);
            }
        }
        
        public static string Reimbursement_SIOStatusText_ReimbursementClaimPreliminaryApproved {
            get {
                return ResourceManager.GetString("Reimbursement_SIOStatusText_ReimbursementClaimPreliminaryApproved", resourceCulture);
            }
        }
        
        public static string Reimbursement_SIOStatusText_RejectedbySIOTechnicalError {
            get {
                return ResourceManager.GetString("Reimbursement_SIOStatusText_RejectedbySIOTechnicalError", resourceCulture);
            }
        }
        
        public static string Reimbursement_SIOStatusText_SIOHasDeniedReimbursement_Template {
            get {
                return ResourceManager.GetString("Reimbursement_SIOStatusText_SIOHasDeniedReimbursement_Template", resourceCulture);
            }
        }
        
        public static string Reimbursement_SIOStatusText_TechnicalError_Template {
            get {
                return ResourceManager.GetString("Reimbursement_SIOStatusText_TechnicalError_Template", resourceCulture);
            }
        }
        
        public static string Reimbursement_ToothPositionLowerJaw {
            get {
                return ResourceManager.GetString("Reimbursement_ToothPositionLowerJaw", resourceCulture);
            }
        }
        
        public static string Reimbursement_ToothPositionNA {
            get {
                return ResourceManager.GetString("Reimbursement_ToothPositionNA", resourceCulture);
            }
        }
        
        public static string Reimbursement_ToothPositionUpperJaw {
            get {
                return ResourceManager.GetString("Reimbursement_ToothPositionUpperJaw", resourceCulture);
            }
        }
        
        public static string ReimbursementATB1Used {
            get {
                return ResourceManager.GetString("ReimbursementATB1Used", resourceCulture);
            }
        }
        
        public static string ReimbursementATB2Used {
            get {
                return ResourceManager.GetString("ReimbursementATB2Used", resourceCulture);
            }
        }
        
        public static string ReimbursementATBAmountTextTemplate {
            get {
                return ResourceManager.GetString("ReimbursementATBAmountTextTemplate", resourceCulture);
            }
        }
        
        public static string ReimbursementHighCostReset {
            get {
                return ResourceManager.GetString("ReimbursementHighCostReset", resourceCulture);
            }
        }
        
        public static string ReimbursementNoATBUsed {
            get {
                return ResourceManager.GetString("ReimbursementNoATBUsed", resourceCulture);
            }
        }
        
        public static string ReimbursementNoSTBUsed {
            get {
                return ResourceManager.GetString("ReimbursementNoSTBUsed", resourceCulture);
            }
        }
        
        public static string ReimbursementPeriod_HCPReset {
            get {
                return ResourceManager.GetString("ReimbursementPeriod_HCPReset", resourceCulture);
            }
        }
        
        public static string ReimbursementStatus_ResponseDate {
            get {
                return ResourceManager.GetString("ReimbursementStatus_ResponseDate", resourceCulture);
            }
        }
        
        public static string ReimbursementStatus_Sent {
            get {
                return ResourceManager.GetString("ReimbursementStatus_Sent", resourceCulture);
            }
        }
        
        public static string ReimbursementStatus_Validated {
            get {
                return ResourceManager.GetString("ReimbursementStatus_Validated", resourceCulture);
            }
        }
        
        public static string ReimbursementSTBAmountTextTemplate {
            get {
                return ResourceManager.GetString("ReimbursementSTBAmountTextTemplate", resourceCulture);
            }
        }
        
        public static string ReimbursementSTBPatientGroup {
            get {
                return ResourceManager.GetString("ReimbursementSTBPatientGroup", resourceCulture);
            }
        }
        
        public static string ReimbursementTeethCount {
            get {
                return ResourceManager.GetString("ReimbursementTeethCount", resourceCulture);
            }
        }
        
        public static string ReimbursementUntreatedTeethCount {
            get {
                return ResourceManager.GetString("ReimbursementUntreatedTeethCount", resourceCulture);
            }
        }
        
        public static string ReimbursementViewTitle {
            get {
                return ResourceManager.GetString("ReimbursementViewTitle", resourceCulture);
            }
        }
        
        public static string ResponseMessageSerialize_NotFoundResponseMessage {
            get {
                return ResourceManager.GetString("ResponseMessageSerialize_NotFoundResponseMessage", resourceCulture);
            }
        }
        
        public static string RollbackSelectedLine {
            get {
                return ResourceManager.GetString("RollbackSelectedLine", resourceCulture);
            }
        }
        
        public static string SaveNormalClaim_ATB_ExceedClaimAmountValidation {
            get {
                return ResourceManager.GetString("SaveNormalClaim_ATB_ExceedClaimAmountValidation", resourceCulture);
            }
        }
        
        public static string SaveNormalClaim_ATB_TeethValidation {
            get {
                return ResourceManager.GetString("SaveNormalClaim_ATB_TeethValidation", resourceCulture);
            }
        }
        
        public static string SaveNormalClaim_ATBSTB_ExceedClaimAmountValidation {
            get {
                return ResourceManager.GetString("SaveNormalClaim_ATBSTB_ExceedClaimAmountValidation", resourceCulture);
            }
        }
        
        public static string SaveNormalClaim_ConnectedTreatmentsValidation {
            get {
                return ResourceManager.GetString("SaveNormalClaim_ConnectedTreatmentsValidation", resourceCulture);
            }
        }
        
        public static string SaveNormalClaim_Journal_Reason {
            get {
                return ResourceManager.GetString("SaveNormalClaim_Journal_Reason", resourceCulture);
            }
        }
        
        public static string SaveNormalClaim_Journal_Reason_ATB {
            get {
                return ResourceManager.GetString("SaveNormalClaim_Journal_Reason_ATB", resourceCulture);
            }
        }
        
        public static string SaveNormalClaim_Journal_Reason_STB {
            get {
                return ResourceManager.GetString("SaveNormalClaim_Journal_Reason_STB", resourceCulture);
            }
        }
        
        public static string SaveNormalClaim_SioJournal_Reason {
            get {
                return ResourceManager.GetString("SaveNormalClaim_SioJournal_Reason", resourceCulture);
            }
        }
        
        public static string SaveNormalClaim_STB_AmountValidation {
            get {
                return ResourceManager.GetString("SaveNormalClaim_STB_AmountValidation", resourceCulture);
            }
        }
        
        public static string SaveNormalClaim_STB_PatientGroupValidation {
            get {
                return ResourceManager.GetString("SaveNormalClaim_STB_PatientGroupValidation", resourceCulture);
            }
        }
        
        public static string SaveNormalClaim_SuccessMessage {
            get {
                return ResourceManager.GetString("SaveNormalClaim_SuccessMessage", resourceCulture);
            }
        }
        
        public static string SaveNotSent {
            get {
                return ResourceManager.GetString("SaveNotSent", resourceCulture);
            }
        }
        
        public static string SearchForAnswerFromSIO_ProcessSendAttachmentResponseFromSIO_SubmitResultComment {
            get {
                return ResourceManager.GetString("SearchForAnswerFromSIO_ProcessSendAttachmentResponseFromSIO_SubmitResultComment", resourceCulture);
            }
        }
        
        public static string SendCheckAndClose {
            get {
                return ResourceManager.GetString("SendCheckAndClose", resourceCulture);
            }
        }
        
        public static string SendReceive_ClaimCorrection_Confirmation_Message {
            get {
                return ResourceManager.GetString("SendReceive_ClaimCorrection_Confirmation_Message", resourceCulture);
            }
        }
        
        public static string SendReceive_ClaimCorrection_Error_Message {
            get {
                return ResourceManager.GetString("SendReceive_ClaimCorrection_Error_Message", resourceCulture);
            }
        }
        
        public static string SendReceive_ClaimCorrection_PatientJournal_Reason_Template {
            get {
                return ResourceManager.GetString("SendReceive_ClaimCorrection_PatientJournal_Reason_Template", resourceCulture);
            }
        }
        
        public static string SendReceive_ClaimCorrection_SIOJournal_Reason_Template {
            get {
                return ResourceManager.GetString("SendReceive_ClaimCorrection_SIOJournal_Reason_Template", resourceCulture);
            }
        }
        
        public static string SendReceive_ClaimCorrection_SuccessMessage {
            get {
                return ResourceManager.GetString("SendReceive_ClaimCorrection_SuccessMessage", resourceCulture);
            }
        }
        
        public static string SendReceive_Grid_MarkAsNotSent_ErrorMessage_for_AlreadyUpdateClaim {
            get {
                return ResourceManager.GetString("SendReceive_Grid_MarkAsNotSent_ErrorMessage_for_AlreadyUpdateClaim", resourceCulture);
            }
        }
        
        public static string SendReceive_Grid_MarkAsNotSent_SuccessMessage {
            get {
                return ResourceManager.GetString("SendReceive_Grid_MarkAsNotSent_SuccessMessage", resourceCulture);
            }
        }
        
        public static string SendReceive_Grid_NotApprovedBySIO_SuccessMessage {
            get {
                return ResourceManager.GetString("SendReceive_Grid_NotApprovedBySIO_SuccessMessage", resourceCulture);
            }
        }
        
        public static string SendReceive_InvalidClaimErrorMessage {
            get {
                return ResourceManager.GetString("SendReceive_InvalidClaimErrorMessage", resourceCulture);
            }
        }
        
        public static string SendReceive_MarkAsCompleted_SuccessMessage {
            get {
                return ResourceManager.GetString("SendReceive_MarkAsCompleted_SuccessMessage", resourceCulture);
            }
        }
        
        public static string SendReceive_MarkAsNotCompleted_SuccessMessage {
            get {
                return ResourceManager.GetString("SendReceive_MarkAsNotCompleted_SuccessMessage", resourceCulture);
            }
        }
        
        public static string SendReceive_MarkAsNotSent_InvalidClaimErrorMessage {
            get {
                return ResourceManager.GetString("SendReceive_MarkAsNotSent_InvalidClaimErrorMessage", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_ChangeClaimIdText {
            get {
                return ResourceManager.GetString("SendReceiveGrid_ChangeClaimIdText", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_ClaimsStatusUpdated {
            get {
                return ResourceManager.GetString("SendReceiveGrid_ClaimsStatusUpdated", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_Column_Amount {
            get {
                return ResourceManager.GetString("SendReceiveGrid_Column_Amount", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_Column_AnswerFromSIO {
            get {
                return ResourceManager.GetString("SendReceiveGrid_Column_AnswerFromSIO", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_Column_ApprovedAmount {
            get {
                return ResourceManager.GetString("SendReceiveGrid_Column_ApprovedAmount", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_Column_Cause {
            get {
                return ResourceManager.GetString("SendReceiveGrid_Column_Cause", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_Column_ClaimAmount {
            get {
                return ResourceManager.GetString("SendReceiveGrid_Column_ClaimAmount", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_Column_ClaimId {
            get {
                return ResourceManager.GetString("SendReceiveGrid_Column_ClaimId", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_Column_Corrected {
            get {
                return ResourceManager.GetString("SendReceiveGrid_Column_Corrected", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_Column_Created {
            get {
                return ResourceManager.GetString("SendReceiveGrid_Column_Created", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_Column_FileStatus {
            get {
                return ResourceManager.GetString("SendReceiveGrid_Column_FileStatus", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_Column_InfoIcon {
            get {
                return ResourceManager.GetString("SendReceiveGrid_Column_InfoIcon", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_Column_Invoiced {
            get {
                return ResourceManager.GetString("SendReceiveGrid_Column_Invoiced", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_Column_InvoiceNumber {
            get {
                return ResourceManager.GetString("SendReceiveGrid_Column_InvoiceNumber", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_Column_LastClaimTreatmentDate {
            get {
                return ResourceManager.GetString("SendReceiveGrid_Column_LastClaimTreatmentDate", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_Column_LastName {
            get {
                return ResourceManager.GetString("SendReceiveGrid_Column_LastName", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_Column_Name {
            get {
                return ResourceManager.GetString("SendReceiveGrid_Column_Name", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_Column_Note {
            get {
                return ResourceManager.GetString("SendReceiveGrid_Column_Note", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_Column_PreAssessmentType {
            get {
                return ResourceManager.GetString("SendReceiveGrid_Column_PreAssessmentType", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_Column_SentDate {
            get {
                return ResourceManager.GetString("SendReceiveGrid_Column_SentDate", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_Column_SSN {
            get {
                return ResourceManager.GetString("SendReceiveGrid_Column_SSN", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_Column_StatisticalVisitTreatmentDate {
            get {
                return ResourceManager.GetString("SendReceiveGrid_Column_StatisticalVisitTreatmentDate", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_Column_Status {
            get {
                return ResourceManager.GetString("SendReceiveGrid_Column_Status", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_ContextMenu_AddCaseId {
            get {
                return ResourceManager.GetString("SendReceiveGrid_ContextMenu_AddCaseId", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_ContextMenu_ChangeClaimId {
            get {
                return ResourceManager.GetString("SendReceiveGrid_ContextMenu_ChangeClaimId", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_ContextMenu_Correction {
            get {
                return ResourceManager.GetString("SendReceiveGrid_ContextMenu_Correction", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_ContextMenu_Delete {
            get {
                return ResourceManager.GetString("SendReceiveGrid_ContextMenu_Delete", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_ContextMenu_EditNotes {
            get {
                return ResourceManager.GetString("SendReceiveGrid_ContextMenu_EditNotes", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_ContextMenu_IsIncludedInMissingPaymentSpecification {
            get {
                return ResourceManager.GetString("SendReceiveGrid_ContextMenu_IsIncludedInMissingPaymentSpecification", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_ContextMenu_IsIncludedInvoicedInPreviousPaymentSpecificationInvoice {
            get {
                return ResourceManager.GetString("SendReceiveGrid_ContextMenu_IsIncludedInvoicedInPreviousPaymentSpecificationInvoice", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_ContextMenu_MarkAsCompleted {
            get {
                return ResourceManager.GetString("SendReceiveGrid_ContextMenu_MarkAsCompleted", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_ContextMenu_MarkAsNotCompleted {
            get {
                return ResourceManager.GetString("SendReceiveGrid_ContextMenu_MarkAsNotCompleted", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_ContextMenu_MarkAsNotSent {
            get {
                return ResourceManager.GetString("SendReceiveGrid_ContextMenu_MarkAsNotSent", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_ContextMenu_NotApprovedBySIO {
            get {
                return ResourceManager.GetString("SendReceiveGrid_ContextMenu_NotApprovedBySIO", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_ContextMenu_SearchForAnswerFromSIO {
            get {
                return ResourceManager.GetString("SendReceiveGrid_ContextMenu_SearchForAnswerFromSIO", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_ContextMenu_SelectPatient {
            get {
                return ResourceManager.GetString("SendReceiveGrid_ContextMenu_SelectPatient", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_ContextMenu_ShowControlCase {
            get {
                return ResourceManager.GetString("SendReceiveGrid_ContextMenu_ShowControlCase", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_ContextMenu_ShowReimbursement {
            get {
                return ResourceManager.GetString("SendReceiveGrid_ContextMenu_ShowReimbursement", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_GridCannotBeUpdatedBecauseOfInvalidDateRangeValues {
            get {
                return ResourceManager.GetString("SendReceiveGrid_GridCannotBeUpdatedBecauseOfInvalidDateRangeValues", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_MarkAsNotSent_TodaysCodeDialogText_Template {
            get {
                return ResourceManager.GetString("SendReceiveGrid_MarkAsNotSent_TodaysCodeDialogText_Template", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_UnhandledPaymentSpecificationsContextMenu_Delete {
            get {
                return ResourceManager.GetString("SendReceiveGrid_UnhandledPaymentSpecificationsContextMenu_Delete", resourceCulture);
            }
        }
        
        public static string SendReceiveGrid_UnhandledPaymentSpecificationsContextMenu_ShowInfo {
            get {
                return ResourceManager.GetString("SendReceiveGrid_UnhandledPaymentSpecificationsContextMenu_ShowInfo", resourceCulture);
            }
        }
        
        public static string SendReceiveUnhandledSpecificationsHeading {
            get {
                return ResourceManager.GetString("SendReceiveUnhandledSpecificationsHeading", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_ATBAmountTextTemplate {
            get {
                return ResourceManager.GetString("ShowReimbursement_ATBAmountTextTemplate", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_Button_AttachFiles {
            get {
                return ResourceManager.GetString("ShowReimbursement_Button_AttachFiles", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_Button_SearchForAnswersFromSIO {
            get {
                return ResourceManager.GetString("ShowReimbursement_Button_SearchForAnswersFromSIO", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_Button_Validate {
            get {
                return ResourceManager.GetString("ShowReimbursement_Button_Validate", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_Grid_AlternateTreatmentCode {
            get {
                return ResourceManager.GetString("ShowReimbursement_Grid_AlternateTreatmentCode", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_HighCostReset {
            get {
                return ResourceManager.GetString("ShowReimbursement_HighCostReset", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_HighCostResetConfirmation {
            get {
                return ResourceManager.GetString("ShowReimbursement_HighCostResetConfirmation", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_NoATBUsed {
            get {
                return ResourceManager.GetString("ShowReimbursement_NoATBUsed", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_NoSTBUsed {
            get {
                return ResourceManager.GetString("ShowReimbursement_NoSTBUsed", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_PatientTooltip {
            get {
                return ResourceManager.GetString("ShowReimbursement_PatientTooltip", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_Section_HighcostAmount {
            get {
                return ResourceManager.GetString("ShowReimbursement_Section_HighcostAmount", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_Section_Notes {
            get {
                return ResourceManager.GetString("ShowReimbursement_Section_Notes", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_Section_Patient {
            get {
                return ResourceManager.GetString("ShowReimbursement_Section_Patient", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_Section_Reason {
            get {
                return ResourceManager.GetString("ShowReimbursement_Section_Reason", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_Section_SIOStatus {
            get {
                return ResourceManager.GetString("ShowReimbursement_Section_SIOStatus", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_SIOStatus_ApprovedAmount {
            get {
                return ResourceManager.GetString("ShowReimbursement_SIOStatus_ApprovedAmount", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_SIOStatus_ClaimId {
            get {
                return ResourceManager.GetString("ShowReimbursement_SIOStatus_ClaimId", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_SIOStatus_InquiredAmount {
            get {
                return ResourceManager.GetString("ShowReimbursement_SIOStatus_InquiredAmount", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_SIOStatus_Notes {
            get {
                return ResourceManager.GetString("ShowReimbursement_SIOStatus_Notes", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_SIOStatusText_ReimbursementClaimIsHandledManually {
            get {
                return ResourceManager.GetString("ShowReimbursement_SIOStatusText_ReimbursementClaimIsHandledManually", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_SIOStatusText_ReimbursementClaimPreliminaryApproved {
            get {
                return ResourceManager.GetString("ShowReimbursement_SIOStatusText_ReimbursementClaimPreliminaryApproved", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_SIOStatusText_SIOHasDeniedReimbursement_Template {
            get {
                return ResourceManager.GetString("ShowReimbursement_SIOStatusText_SIOHasDeniedReimbursement_Template", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_SIOStatusText_TechnicalError_Template {
            get {
                return ResourceManager.GetString("ShowReimbursement_SIOStatusText_TechnicalError_Template", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_STBAmountTextTemplate {
            get {
                return ResourceManager.GetString("ShowReimbursement_STBAmountTextTemplate", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_STBPatientGroup {
            get {
                return ResourceManager.GetString("ShowReimbursement_STBPatientGroup", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_TeethCount {
            get {
                return ResourceManager.GetString("ShowReimbursement_TeethCount", resourceCulture);
            }
        }
        
        public static string ShowReimbursement_UntreatedTeethCount {
            get {
                return ResourceManager.GetString("ShowReimbursement_UntreatedTeethCount", resourceCulture);
            }
        }
        
        public static string ShowReimbursementView_Title {
            get {
                return ResourceManager.GetString("ShowReimbursementView_Title", resourceCulture);
            }
        }
        
        public static string SIOConnectionUrlNotSetException {
            get {
                return ResourceManager.GetString("SIOConnectionUrlNotSetException", resourceCulture);
            }
        }
        
        public static string SIOProductNameNotSetException {
            get {
                return ResourceManager.GetString("SIOProductNameNotSetException", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_Button_Handle {
            get {
                return ResourceManager.GetString("SIOSendReceive_Button_Handle", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_Button_PerformCorrectionOrInvoicing {
            get {
                return ResourceManager.GetString("SIOSendReceive_Button_PerformCorrectionOrInvoicing", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_Button_SendAll {
            get {
                return ResourceManager.GetString("SIOSendReceive_Button_SendAll", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_Button_UpdateStatus {
            get {
                return ResourceManager.GetString("SIOSendReceive_Button_UpdateStatus", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_ContextMenu_SelectPatient {
            get {
                return ResourceManager.GetString("SIOSendReceive_ContextMenu_SelectPatient", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_DeleteReimbursement_SuccessMessage {
            get {
                return ResourceManager.GetString("SIOSendReceive_DeleteReimbursement_SuccessMessage", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_DeleteReimbursementConfirmation {
            get {
                return ResourceManager.GetString("SIOSendReceive_DeleteReimbursementConfirmation", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_GridClaims_LastClaimTreatmentDate_Tooltip {
            get {
                return ResourceManager.GetString("SIOSendReceive_GridClaims_LastClaimTreatmentDate_Tooltip", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_HeadingTemplate {
            get {
                return ResourceManager.GetString("SIOSendReceive_HeadingTemplate", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_ReimbursementStatus_Error {
            get {
                return ResourceManager.GetString("SIOSendReceive_ReimbursementStatus_Error", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_ReimbursementStatus_Hyphen {
            get {
                return ResourceManager.GetString("SIOSendReceive_ReimbursementStatus_Hyphen", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_ReimbursementStatus_Man {
            get {
                return ResourceManager.GetString("SIOSendReceive_ReimbursementStatus_Man", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_ReimbursementStatus_OK {
            get {
                return ResourceManager.GetString("SIOSendReceive_ReimbursementStatus_OK", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_ReimbursementStatus_ReverseClaim_Suffix {
            get {
                return ResourceManager.GetString("SIOSendReceive_ReimbursementStatus_ReverseClaim_Suffix", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_ReimbursementStatus_Some {
            get {
                return ResourceManager.GetString("SIOSendReceive_ReimbursementStatus_Some", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_ReimbursementStatusTooltip_HasErrors {
            get {
                return ResourceManager.GetString("SIOSendReceive_ReimbursementStatusTooltip_HasErrors", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_ReimbursementStatusTooltip_HasErrorsRollback {
            get {
                return ResourceManager.GetString("SIOSendReceive_ReimbursementStatusTooltip_HasErrorsRollback", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_ReimbursementStatusTooltip_ManualHandling {
            get {
                return ResourceManager.GetString("SIOSendReceive_ReimbursementStatusTooltip_ManualHandling", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_ReimbursementStatusTooltip_ManualHandlingRollback {
            get {
                return ResourceManager.GetString("SIOSendReceive_ReimbursementStatusTooltip_ManualHandlingRollback", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_ReimbursementStatusTooltip_NotSent {
            get {
                return ResourceManager.GetString("SIOSendReceive_ReimbursementStatusTooltip_NotSent", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_ReimbursementStatusTooltip_NotSentRollback {
            get {
                return ResourceManager.GetString("SIOSendReceive_ReimbursementStatusTooltip_NotSentRollback", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_ReimbursementStatusTooltip_OK {
            get {
                return ResourceManager.GetString("SIOSendReceive_ReimbursementStatusTooltip_OK", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_ReimbursementStatusTooltip_OK_rollback {
            get {
                return ResourceManager.GetString("SIOSendReceive_ReimbursementStatusTooltip_OK_rollback", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_ReimbursementStatusTooltip_SomeApproved {
            get {
                return ResourceManager.GetString("SIOSendReceive_ReimbursementStatusTooltip_SomeApproved", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_Selection_ActivePatient {
            get {
                return ResourceManager.GetString("SIOSendReceive_Selection_ActivePatient", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_Selection_AllPatients {
            get {
                return ResourceManager.GetString("SIOSendReceive_Selection_AllPatients", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_Selection_ControlCase {
            get {
                return ResourceManager.GetString("SIOSendReceive_Selection_ControlCase", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_Selection_CountryControlStatistics {
            get {
                return ResourceManager.GetString("SIOSendReceive_Selection_CountryControlStatistics", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_Selection_From {
            get {
                return ResourceManager.GetString("SIOSendReceive_Selection_From", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_Selection_PreAssessment {
            get {
                return ResourceManager.GetString("SIOSendReceive_Selection_PreAssessment", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_Selection_Reimbursement {
            get {
                return ResourceManager.GetString("SIOSendReceive_Selection_Reimbursement", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_Selection_Status_Active {
            get {
                return ResourceManager.GetString("SIOSendReceive_Selection_Status_Active", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_Selection_Status_Approved {
            get {
                return ResourceManager.GetString("SIOSendReceive_Selection_Status_Approved", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_Selection_Status_Handled {
            get {
                return ResourceManager.GetString("SIOSendReceive_Selection_Status_Handled", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_Selection_Status_ManualHandling {
            get {
                return ResourceManager.GetString("SIOSendReceive_Selection_Status_ManualHandling", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_Selection_Status_NoAnswer {
            get {
                return ResourceManager.GetString("SIOSendReceive_Selection_Status_NoAnswer", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_Selection_Status_NotAccepted {
            get {
                return ResourceManager.GetString("SIOSendReceive_Selection_Status_NotAccepted", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_Selection_To {
            get {
                return ResourceManager.GetString("SIOSendReceive_Selection_To", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_SendAll_ClaimReimbursementDeleted {
            get {
                return ResourceManager.GetString("SIOSendReceive_SendAll_ClaimReimbursementDeleted", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_SendAll_InformationMessage {
            get {
                return ResourceManager.GetString("SIOSendReceive_SendAll_InformationMessage", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_SendAll_NotUniqueClinicNumber {
            get {
                return ResourceManager.GetString("SIOSendReceive_SendAll_NotUniqueClinicNumber", resourceCulture);
            }
        }
        
        public static string SIOSendReceive_ViewTitle {
            get {
                return ResourceManager.GetString("SIOSendReceive_ViewTitle", resourceCulture);
            }
        }
        
        public static string SIOVersionNumberNotSetException {
            get {
                return ResourceManager.GetString("SIOVersionNumberNotSetException", resourceCulture);
            }
        }
        
        public static string SocialInsuranceOfficeNotSentRow {
            get {
                return ResourceManager.GetString("SocialInsuranceOfficeNotSentRow", resourceCulture);
            }
        }
        
        public static string StartReimbursementPeriod_Confirmation {
            get {
                return ResourceManager.GetString("StartReimbursementPeriod_Confirmation", resourceCulture);
            }
        }
        
        public static string StartReimbursementPeriod_MissingPeriod_Question {
            get {
                return ResourceManager.GetString("StartReimbursementPeriod_MissingPeriod_Question", resourceCulture);
            }
        }
        
        public static string StartReimbursementPeriod_NewerReimbursement_Question {
            get {
                return ResourceManager.GetString("StartReimbursementPeriod_NewerReimbursement_Question", resourceCulture);
            }
        }
        
        public static string StartReimbursementPeriod_NewerReimbursementPeriodText {
            get {
                return ResourceManager.GetString("StartReimbursementPeriod_NewerReimbursementPeriodText", resourceCulture);
            }
        }
        
        public static string StartReimbursementPeriod_OlderThanOneYear_Question {
            get {
                return ResourceManager.GetString("StartReimbursementPeriod_OlderThanOneYear_Question", resourceCulture);
            }
        }
        
        public static string StartReimbursementPeriod_Text {
            get {
                return ResourceManager.GetString("StartReimbursementPeriod_Text", resourceCulture);
            }
        }
        
        public static string StastisticalVisits_UnsentMessage {
            get {
                return ResourceManager.GetString("StastisticalVisits_UnsentMessage", resourceCulture);
            }
        }
        
        public static string StatusButton_Tooltip {
            get {
                return ResourceManager.GetString("StatusButton_Tooltip", resourceCulture);
            }
        }
        
        public static string StatusButton_Tooltip_NoPatient {
            get {
                return ResourceManager.GetString("StatusButton_Tooltip_NoPatient", resourceCulture);
            }
        }
        
        public static string StatusView_ActiveLabel {
            get {
                return ResourceManager.GetString("StatusView_ActiveLabel", resourceCulture);
            }
        }
        
        public static string StatusView_AmountLabel {
            get {
                return ResourceManager.GetString("StatusView_AmountLabel", resourceCulture);
            }
        }
        
        public static string StatusView_ATBTitle {
            get {
                return ResourceManager.GetString("StatusView_ATBTitle", resourceCulture);
            }
        }
        
        public static string StatusView_ContractIdLabel {
            get {
                return ResourceManager.GetString("StatusView_ContractIdLabel", resourceCulture);
            }
        }
        
        public static string StatusView_CreatePatientButton {
            get {
                return ResourceManager.GetString("StatusView_CreatePatientButton", resourceCulture);
            }
        }
        
        public static string StatusView_CreatePatientInformation {
            get {
                return ResourceManager.GetString("StatusView_CreatePatientInformation", resourceCulture);
            }
        }
        
        public static string StatusView_DiagnosisLabel {
            get {
                return ResourceManager.GetString("StatusView_DiagnosisLabel", resourceCulture);
            }
        }
        
        public static string StatusView_EndDateLabel {
            get {
                return ResourceManager.GetString("StatusView_EndDateLabel", resourceCulture);
            }
        }
        
        public static string StatusView_HCPTitle {
            get {
                return ResourceManager.GetString("StatusView_HCPTitle", resourceCulture);
            }
        }
        
        public static string StatusView_Header {
            get {
                return ResourceManager.GetString("StatusView_Header", resourceCulture);
            }
        }
        
        public static string StatusView_LastCheckDate {
            get {
                return ResourceManager.GetString("StatusView_LastCheckDate", resourceCulture);
            }
        }
        
        public static string StatusView_LastTreatmentDateLabel {
            get {
                return ResourceManager.GetString("StatusView_LastTreatmentDateLabel", resourceCulture);
            }
        }
        
        public static string StatusView_OwnerLabel {
            get {
                return ResourceManager.GetString("StatusView_OwnerLabel", resourceCulture);
            }
        }
        
        public static string StatusView_OwnerSubTitle {
            get {
                return ResourceManager.GetString("StatusView_OwnerSubTitle", resourceCulture);
            }
        }
        
        public static string StatusView_PriceLabel {
            get {
                return ResourceManager.GetString("StatusView_PriceLabel", resourceCulture);
            }
        }
        
        public static string StatusView_RegistrationEligible {
            get {
                return ResourceManager.GetString("StatusView_RegistrationEligible", resourceCulture);
            }
        }
        
        public static string StatusView_RegistrationNotEligible {
            get {
                return ResourceManager.GetString("StatusView_RegistrationNotEligible", resourceCulture);
            }
        }
        
        public static string StatusView_RemainingAmountLabel {
            get {
                return ResourceManager.GetString("StatusView_RemainingAmountLabel", resourceCulture);
            }
        }
        
        public static string StatusView_StartDateLabel {
            get {
                return ResourceManager.GetString("StatusView_StartDateLabel", resourceCulture);
            }
        }
        
        public static string StatusView_STBId {
            get {
                return ResourceManager.GetString("StatusView_STBId", resourceCulture);
            }
        }
        
        public static string StatusView_STBTitle {
            get {
                return ResourceManager.GetString("StatusView_STBTitle", resourceCulture);
            }
        }
        
        public static string StatusView_SubscriptionTitle {
            get {
                return ResourceManager.GetString("StatusView_SubscriptionTitle", resourceCulture);
            }
        }
        
        public static string StatusView_UpdateFromSioButton {
            get {
                return ResourceManager.GetString("StatusView_UpdateFromSioButton", resourceCulture);
            }
        }
        
        public static string StatusView_UsedLabel {
            get {
                return ResourceManager.GetString("StatusView_UsedLabel", resourceCulture);
            }
        }
        
        public static string Submit {
            get {
                return ResourceManager.GetString("Submit", resourceCulture);
            }
        }
        
        public static string SubmitNormalClaim_ClaimAlreadySubmitted {
            get {
                return ResourceManager.GetString("SubmitNormalClaim_ClaimAlreadySubmitted", resourceCulture);
            }
        }
        
        public static string SubmitNormalClaim_PreviousNotSubmittedClaims {
            get {
                return ResourceManager.GetString("SubmitNormalClaim_PreviousNotSubmittedClaims", resourceCulture);
            }
        }
        
        public static string SubmitNormalClaim_SuccessMessage {
            get {
                return ResourceManager.GetString("SubmitNormalClaim_SuccessMessage", resourceCulture);
            }
        }
        
        public static string Subscription {
            get {
                return ResourceManager.GetString("Subscription", resourceCulture);
            }
        }
        
        public static string TestimonialConfirmationMessage {
            get {
                return ResourceManager.GetString("TestimonialConfirmationMessage", resourceCulture);
            }
        }
        
        public static string ThisLineWillBeTransferredToDeletedRecord {
            get {
                return ResourceManager.GetString("ThisLineWillBeTransferredToDeletedRecord", resourceCulture);
            }
        }
        
        public static string TodaysCode {
            get {
                return ResourceManager.GetString("TodaysCode", resourceCulture);
            }
        }
        
        public static string UnhandledPaymentSpecificationGrid_Amount {
            get {
                return ResourceManager.GetString("UnhandledPaymentSpecificationGrid_Amount", resourceCulture);
            }
        }
        
        public static string UnhandledPaymentSpecificationGrid_Created {
            get {
                return ResourceManager.GetString("UnhandledPaymentSpecificationGrid_Created", resourceCulture);
            }
        }
        
        public static string UnhandledPaymentSpecificationGrid_Invoiced {
            get {
                return ResourceManager.GetString("UnhandledPaymentSpecificationGrid_Invoiced", resourceCulture);
            }
        }
        
        public static string UnhandledPaymentSpecificationGrid_PaymentId {
            get {
                return ResourceManager.GetString("UnhandledPaymentSpecificationGrid_PaymentId", resourceCulture);
            }
        }
        
        public static string Unknown {
            get {
                return ResourceManager.GetString("Unknown", resourceCulture);
            }
        }
        
        public static string UnsentMessage {
            get {
                return ResourceManager.GetString("UnsentMessage", resourceCulture);
            }
        }
        
        public static string User_SIO_SocialSecurityNumberRequired {
            get {
                return ResourceManager.GetString("User_SIO_SocialSecurityNumberRequired", resourceCulture);
            }
        }
        
        public static string User_SocialSecurityNumberRequired {
            get {
                return ResourceManager.GetString("User_SocialSecurityNumberRequired", resourceCulture);
            }
        }
        
        public static string Validate {
            get {
                return ResourceManager.GetString("Validate", resourceCulture);
            }
        }
        
        public static string ValidateDCR_Amount {
            get {
                return ResourceManager.GetString("ValidateDCR_Amount", resourceCulture);
            }
        }
        
        public static string ValidateDCR_HighcostAmount {
            get {
                return ResourceManager.GetString("ValidateDCR_HighcostAmount", resourceCulture);
            }
        }
        
        public static string ValidateDCR_HighCostResetFlag {
            get {
                return ResourceManager.GetString("ValidateDCR_HighCostResetFlag", resourceCulture);
            }
        }
        
        public static string ValidateDCR_LocallyInOpus {
            get {
                return ResourceManager.GetString("ValidateDCR_LocallyInOpus", resourceCulture);
            }
        }
        
        public static string ValidateDCR_PatientInfoHeading {
            get {
                return ResourceManager.GetString("ValidateDCR_PatientInfoHeading", resourceCulture);
            }
        }
        
        public static string ValidateDCR_PatientSTBAmountAvailable {
            get {
                return ResourceManager.GetString("ValidateDCR_PatientSTBAmountAvailable", resourceCulture);
            }
        }
        
        public static string ValidateDCR_ProviderSSN {
            get {
                return ResourceManager.GetString("ValidateDCR_ProviderSSN", resourceCulture);
            }
        }
        
        public static string ValidateDCR_SocialInsuranceOffice {
            get {
                return ResourceManager.GetString("ValidateDCR_SocialInsuranceOffice", resourceCulture);
            }
        }
        
        public static string ValidateDCR_STBMax {
            get {
                return ResourceManager.GetString("ValidateDCR_STBMax", resourceCulture);
            }
        }
        
        public static string ValidateDCR_Validation_ApprovedMessage {
            get {
                return ResourceManager.GetString("ValidateDCR_Validation_ApprovedMessage", resourceCulture);
            }
        }
        
        public static string ValidateDCR_Validation_NotApprovedMessage {
            get {
                return ResourceManager.GetString("ValidateDCR_Validation_NotApprovedMessage", resourceCulture);
            }
        }
        
        public static string ValidateDCR_ViewTitle {
            get {
                return ResourceManager.GetString("ValidateDCR_ViewTitle", resourceCulture);
            }
        }
        
        public static string ValidateNormalClaim_LateReason {
            get {
                return ResourceManager.GetString("ValidateNormalClaim_LateReason", resourceCulture);
            }
        }
        
        public static string WrongCodeSpecified {
            get {
                return ResourceManager.GetString("WrongCodeSpecified", resourceCulture);
            }
        }
    }
}
