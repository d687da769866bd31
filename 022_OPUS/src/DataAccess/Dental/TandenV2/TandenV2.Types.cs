// Schema classes of the FK Tanden TandenV2 messages that the client and its callers use and that no other file of
// this version holds: those that stand in another Tanden version's files are written as there (named on each); the
// others hold only the members these read or set.
namespace OPUS.DataAccess.Dental.TandenV2 {
    using System;
    using System.CodeDom.Compiler;
    using System.ComponentModel;
    using System.Diagnostics;
    using System.Xml.Serialization;

    // written as CheckPatientRequestType (033_RALLAVIK/src/RALLAVIK/DataAccess/Dental/TandenV2/TandenService.cs) has it
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class CheckPatientRequestType : RequestType {
        
        private string itemField;
        
        private ItemChoiceType itemElementNameField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("foreign-identity-number", typeof(string))]
        [System.Xml.Serialization.XmlElementAttribute("social-security-number", typeof(string))]
        [System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")]
        public string Item {
            get {
                return this.itemField;
            }
            set {
                this.itemField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public ItemChoiceType ItemElementName {
            get {
                return this.itemElementNameField;
            }
            set {
                this.itemElementNameField = value;
            }
        }
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class CheckPatientResponse2Type : CheckPatientResponseBaseType {

        
        private HighCostDetails2Type highcostdetailsField;
        
        private SubscriptionShow2Type subscriptionField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("high-cost-details")]
        public HighCostDetails2Type highcostdetails {
            get {
                return this.highcostdetailsField;
            }
            set {
                this.highcostdetailsField = value;
            }
        }
        
        /// <remarks/>
        public SubscriptionShow2Type subscription {
            get {
                return this.subscriptionField;
            }
            set {
                this.subscriptionField = value;
            }
        }
        
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public abstract partial class CheckPatientResponseBaseType : ResponseType {

        
        private System.DateTime birthdateField;
        
        private bool eligbleField;
        
        private ATBType[] atbField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("birth-date", DataType="date")]
        public System.DateTime birthdate {
            get {
                return this.birthdateField;
            }
            set {
                this.birthdateField = value;
            }
        }
        
        /// <remarks/>
        public bool eligble {
            get {
                return this.eligbleField;
            }
            set {
                this.eligbleField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("atb")]
        public ATBType[] atb {
            get {
                return this.atbField;
            }
            set {
                this.atbField = value;
            }
        }
        
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class CheckPatientResponseType : CheckPatientResponseBaseType {
    }

    // written as ClaimResponseType (DataAccess/Dental/TandenV3/TandenTypesv5.cs) has it
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://fk.se/SHS/xsd/tanden")]
    public partial class ClaimResponseType : AsyncResponseContentType {
        
        private string claimidField;
        
        private string claimamountField;
        
        private ReimbursementType[] failedreimbursementField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("claim-id", DataType = "positiveInteger")]
        public string claimid {
            get {
                return this.claimidField;
            }
            set {
                this.claimidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("claim-amount", DataType = "nonNegativeInteger")]
        public string claimamount {
            get {
                return this.claimamountField;
            }
            set {
                this.claimamountField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("failed-reimbursement")]
        public ReimbursementType[] failedreimbursement {
            get {
                return this.failedreimbursementField;
            }
            set {
                this.failedreimbursementField = value;
            }
        }

    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ClaimType : RequestType {
    }

    // written as ErrorMessageType (DataAccess/Dental/TandenV3/TandenV3.cs) has it
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ErrorMessageType : AsyncResponseContentType {
        
        private ErrorType[] errorField;
        
        [System.Xml.Serialization.XmlElementAttribute("error")]
        public ErrorType[] error {
            get {
                return this.errorField;
            }
            set {
                this.errorField = value;
            }
        }

    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ErrorResponseType : ResponseType {

        
        private ErrorType[] errorField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("error")]
        public ErrorType[] error {
            get {
                return this.errorField;
            }
            set {
                this.errorField = value;
            }
        }
        
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class FullClaimRequestType : RequestType {

        
        private string externalidField;
        
        private string clinicidField;
        
        private string dentistidField;
        
        private bool highcostresetField;
        
        private string ItemField;
        
        private ItemChoiceType2 ItemElementNameField;
        
        private string latesendingreasonField;
        
        private string claimidField;
        
        private System.DateTime dateField;
        
        private ATBUsageType atbusageField;
        
        private FullClaimRequestTypeTreatment[] treatmentField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("external-id")]
        public string externalid {
            get {
                return this.externalidField;
            }
            set {
                this.externalidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("clinic-id", DataType="positiveInteger")]
        public string clinicid {
            get {
                return this.clinicidField;
            }
            set {
                this.clinicidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("dentist-id")]
        public string dentistid {
            get {
                return this.dentistidField;
            }
            set {
                this.dentistidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("high-cost-reset")]
        public bool highcostreset {
            get {
                return this.highcostresetField;
            }
            set {
                this.highcostresetField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("foreign-identity-number", typeof(string))]
        [System.Xml.Serialization.XmlElementAttribute("social-security-number", typeof(string))]
        [System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")]
        public string Item {
            get {
                return this.ItemField;
            }
            set {
                this.ItemField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public ItemChoiceType2 ItemElementName {
            get {
                return this.ItemElementNameField;
            }
            set {
                this.ItemElementNameField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("late-sending-reason")]
        public string latesendingreason {
            get {
                return this.latesendingreasonField;
            }
            set {
                this.latesendingreasonField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("claim-id", DataType="positiveInteger")]
        public string claimid {
            get {
                return this.claimidField;
            }
            set {
                this.claimidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("date", DataType="date")]
        public System.DateTime date {
            get {
                return this.dateField;
            }
            set {
                this.dateField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("atb-usage")]
        public ATBUsageType atbusage {
            get {
                return this.atbusageField;
            }
            set {
                this.atbusageField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("treatment")]
        public FullClaimRequestTypeTreatment[] treatment {
            get {
                return this.treatmentField;
            }
            set {
                this.treatmentField = value;
            }
        }
        
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class GetMessageRequestType : RequestType {

        
        private string clinicidField;
        
        private string messagerequestidField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("clinic-id", DataType="positiveInteger")]
        public string clinicid {
            get {
                return this.clinicidField;
            }
            set {
                this.clinicidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("message-request-id")]
        public string messagerequestid {
            get {
                return this.messagerequestidField;
            }
            set {
                this.messagerequestidField = value;
            }
        }
        
    }

    // GetMessageResponse as TandenV3 has it, holding the V2 messages (033's ItemChoiceType6 names them)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class GetMessageResponseType : ResponseType {
        
        private AsyncResponseContentType itemField;
        
        private ItemChoiceType6 itemElementNameField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("ClaimResponse", typeof(ClaimResponseType))]
        [System.Xml.Serialization.XmlElementAttribute("ErrorMessage", typeof(ErrorMessageType))]
        [System.Xml.Serialization.XmlElementAttribute("PaymentSpecificationResponse", typeof(PaymentSpecificationResponseType))]
        [System.Xml.Serialization.XmlElementAttribute("PaymentSpecificationResponse.v2", typeof(PaymentSpecificationResponse2Type))]
        [System.Xml.Serialization.XmlElementAttribute("PreAssessmentClaimResponse", typeof(PreAssessmentClaimResponseType))]
        [System.Xml.Serialization.XmlElementAttribute("PreAssessmentClaimResponse.v2", typeof(PreAssessmentClaimResponse2Type))]
        [System.Xml.Serialization.XmlElementAttribute("QueueEmptyResponse", typeof(QueueEmptyResponseType))]
        [System.Xml.Serialization.XmlElementAttribute("ReverseClaimResponse.v1", typeof(ReverseClaimResponseType))]
        [System.Xml.Serialization.XmlElementAttribute("SendAttachmentResponse.v2", typeof(SendAttachmentResponse2Type))]
        [System.Xml.Serialization.XmlElementAttribute("SubmitClaimResponse.v2", typeof(SubmitClaimResponse2Type))]
        [System.Xml.Serialization.XmlElementAttribute("SubscriptionDentalCareNotificationResponse", typeof(SubscriptionDentalCareNotificationResponseType))]
        [System.Xml.Serialization.XmlElementAttribute("SubscriptionDentalCareNotificationResponse.v2", typeof(SubscriptionDentalCareNotificationResponseType))]
        [System.Xml.Serialization.XmlElementAttribute("TestRoundTripResponse", typeof(TestRoundTripResponseType))]
        [System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")]
        public AsyncResponseContentType Item {
            get {
                return this.itemField;
            }
            set {
                this.itemField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public ItemChoiceType6 ItemElementName {
            get {
                return this.itemElementNameField;
            }
            set {
                this.itemElementNameField = value;
            }
        }
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PaymentSpecificationResponseTypeReimbursedclaim {

        
        private string claimidField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("claim-id", DataType="positiveInteger")]
        public string claimid {
            get {
                return this.claimidField;
            }
            set {
                this.claimidField = value;
            }
        }
        
        private string claimamountField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("claim-amount")]
        public string claimamount {
            get {
                return this.claimamountField;
            }
            set {
                this.claimamountField = value;
            }
        }
        
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PreAssessmentClaimRequest2Type : RequestType {

        
        private string externalidField;
        
        private string clinicidField;
        
        private string dentistidField;
        
        private string ItemField;
        
        private ItemChoiceType3 ItemElementNameField;
        
        private string claimidField;
        
        private PreAssessmentClaimRequest2TypeTreatment[] treatmentField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("external-id")]
        public string externalid {
            get {
                return this.externalidField;
            }
            set {
                this.externalidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("clinic-id", DataType="positiveInteger")]
        public string clinicid {
            get {
                return this.clinicidField;
            }
            set {
                this.clinicidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("dentist-id")]
        public string dentistid {
            get {
                return this.dentistidField;
            }
            set {
                this.dentistidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("foreign-identity-number", typeof(string))]
        [System.Xml.Serialization.XmlElementAttribute("social-security-number", typeof(string))]
        [System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")]
        public string Item {
            get {
                return this.ItemField;
            }
            set {
                this.ItemField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public ItemChoiceType3 ItemElementName {
            get {
                return this.ItemElementNameField;
            }
            set {
                this.ItemElementNameField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("claim-id", DataType="positiveInteger")]
        public string claimid {
            get {
                return this.claimidField;
            }
            set {
                this.claimidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("treatment")]
        public PreAssessmentClaimRequest2TypeTreatment[] treatment {
            get {
                return this.treatmentField;
            }
            set {
                this.treatmentField = value;
            }
        }
        
    }

    // written as PreAssessmentClaimResponseType (DataAccess/Dental/TandenMessageTypes.cs) has it
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PreAssessmentClaimResponseType: AsyncResponseContentType {
        
        private string claimidField;
        
        private ReimbursementType[] failedreimbursementField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("claim-id", DataType="positiveInteger")]
        public string claimid {
            get {
                return this.claimidField;
            }
            set {
                this.claimidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("failed-reimbursement")]
        public ReimbursementType[] failedreimbursement {
            get {
                return this.failedreimbursementField;
            }
            set {
                this.failedreimbursementField = value;
            }
        }
        
        
    }

    // written as QueueEmptyResponseType (DataAccess/Dental/TandenV4/API_V4_Model.cs) has it
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class QueueEmptyResponseType : AsyncResponseContentType {
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ReceiptType : ResponseType {
    }

    // written as RegisterPatientRequestType (DataAccess/Dental/Forsakringskassan.Tandvardsstod.cs) has it
    [System.Serializable]
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class RegisterPatientRequestType : RequestType {
        
        private string foreignidentitynumberField;
        
        private string countryField;
        
        private string surnameField;
        
        private string nameField;
        
        private System.DateTime birthdateField;
        
        [System.Xml.Serialization.XmlElementAttribute("foreign-identity-number")]
        public string foreignidentitynumber {
            get {
                return this.foreignidentitynumberField;
            }
            set {
                this.foreignidentitynumberField = value;
            }
        }
        
        public string country {
            get {
                return this.countryField;
            }
            set {
                this.countryField = value;
            }
        }
        
        public string surname {
            get {
                return this.surnameField;
            }
            set {
                this.surnameField = value;
            }
        }
        
        public string name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("birth-date", DataType="date")]
        public System.DateTime birthdate {
            get {
                return this.birthdateField;
            }
            set {
                this.birthdateField = value;
            }
        }
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class RegisterPatientResponseType : ResponseType {
    }

    // written as RequestTypeShsinvokedinterface (033_RALLAVIK/src/RALLAVIK/DataAccess/Dental/TandenV2/SHS-tanden-v11.8.2.cs) has it
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum RequestTypeShsinvokedinterface {
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("Test Connectivity")]
        TestConnectivity,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("Register Patient")]
        RegisterPatient,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("Check Patient")]
        CheckPatient,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("Validate Claim")]
        ValidateClaim,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("Pre-Assessment Claim")]
        PreAssessmentClaim,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("Submit Claim")]
        SubmitClaim,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("Subscription Dental Care")]
        SubscriptionDentalCare,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("Test Round-Trip")]
        TestRoundTrip,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("Get Message")]
        GetMessage,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("Check Patient v2")]
        CheckPatientv2,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("Validate Claim v2")]
        ValidateClaimv2,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("Pre-Assessment Claim v2")]
        PreAssessmentClaimv2,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("Submit Claim v2")]
        SubmitClaimv2,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("Subscription Dental Care v2")]
        SubscriptionDentalCarev2,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("Reverse Claim v1")]
        ReverseClaimv1,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("Send Attachment v2")]
        SendAttachmentv2,
    }

    // written as ResponseType (DataAccess/Dental/TandenV3/response.cs) has it
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ErrorResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(GetMessageResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ValidateClaimResponse2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponseBaseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ValidateClaimResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponse2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ReceiptType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RegisterPatientResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TestConnectivityResponseType))]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public abstract partial class ResponseType : TandenMessageType {
    }

    // written as ReverseClaimRequestType (DataAccess/Dental/TandenV3/ReverseClaimRequestType.cs) has it
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ReverseClaimRequestType : RequestType {
        
        private string clinicidField;
        
        private string claimidField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("clinic-id", DataType="positiveInteger")]
        public string clinicid {
            get {
                return this.clinicidField;
            }
            set {
                this.clinicidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("claim-id", DataType="positiveInteger")]
        public string claimid {
            get {
                return this.claimidField;
            }
            set {
                this.claimidField = value;
            }
        }
    }

    // written as ReverseClaimStatusType (033_RALLAVIK/src/RALLAVIK/DataAccess/Dental/TandenV2/SHS-tanden-v11.8.2.cs) has it
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum ReverseClaimStatusType {
        
        /// <remarks/>
        A,
        
        /// <remarks/>
        M,
        
        /// <remarks/>
        D,
    }

    // written as SendAttachmentRequest2Type (DataAccess/Dental/TandenV3/SendAttachmentRequest2Type.cs) has it
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SendAttachmentRequest2Type : RequestType {
        
        private string externalidField;
        
        private string clinicidField;
        
        private string transactionidField;
        
        private bool endflagField;
        
        private string filenameField;
        
        private base64Binary contentField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("external-id")]
        public string externalid {
            get {
                return this.externalidField;
            }
            set {
                this.externalidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("clinic-id", DataType="positiveInteger")]
        public string clinicid {
            get {
                return this.clinicidField;
            }
            set {
                this.clinicidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("transaction-id", DataType="positiveInteger")]
        public string transactionid {
            get {
                return this.transactionidField;
            }
            set {
                this.transactionidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("end-flag")]
        public bool endflag {
            get {
                return this.endflagField;
            }
            set {
                this.endflagField = value;
            }
        }
        
        /// <remarks/>
        public string filename {
            get {
                return this.filenameField;
            }
            set {
                this.filenameField = value;
            }
        }
        
        /// <remarks/>
        public base64Binary content {
            get {
                return this.contentField;
            }
            set {
                this.contentField = value;
            }
        }
    }

    // written as SendAttachmentResponse2Type (DataAccess/Dental/TandenV4/API_V4_Model.cs) has it
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SendAttachmentResponse2Type : AsyncResponseContentType {

    }

    // written as SubmitClaimRequestType (033_RALLAVIK/src/RALLAVIK/DataAccess/Dental/TandenV2/TandenService.cs) has it
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubmitClaimRequestType : ClaimType {
        
        private ATBUsageType atbusageField;
        
        private bool highcostresetField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("atb-usage")]
        public ATBUsageType atbusage {
            get {
                return this.atbusageField;
            }
            set {
                this.atbusageField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("high-cost-reset")]
        public bool highcostreset {
            get {
                return this.highcostresetField;
            }
            set {
                this.highcostresetField = value;
            }
        }
    }

    // written as SubscriptionDentalCareNotificationRequest2Type (DataAccess/Dental/TandenV3/SubscriptionDentalCareNotificationRequest2Type.cs) has it
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubscriptionDentalCareNotificationRequest2Type : RequestType {
        
        private string itemField;

        private ItemChoiceType4 itemElementNameField;

        private string clinicidField;
        
        private object item1Field;
        
        private ATBUsageType atbusageField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("foreign-identity-number", typeof(string))]
        [System.Xml.Serialization.XmlElementAttribute("social-security-number", typeof(string))]
        [System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")]
        public string Item {
            get {
                return this.itemField;
            }
            set {
                this.itemField = value;
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public ItemChoiceType4 ItemElementName {
            get {
                return this.itemElementNameField;
            }
            set {
                this.itemElementNameField = value;
            }
        }

        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("clinic-id", DataType="positiveInteger")]
        public string clinicid {
            get {
                return this.clinicidField;
            }
            set {
                this.clinicidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("contract-payment", typeof(SubscriptionPayment2Type))]
        [System.Xml.Serialization.XmlElementAttribute("new-contract", typeof(SubscriptionDefinition2Type))]
        public object Item1 {
            get {
                return this.item1Field;
            }
            set {
                this.item1Field = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("atb-usage")]
        public ATBUsageType atbusage {
            get {
                return this.atbusageField;
            }
            set {
                this.atbusageField = value;
            }
        }
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubscriptionDentalCareNotificationRequestType : RequestType {
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    // a receipt: the callers of FKTVTestConnectivity in every Tanden version take its answer as a ReceiptType
    public partial class TestConnectivityResponseType : ReceiptType {
    }

    // written as TestRoundTripRequestType (033_RALLAVIK/src/RALLAVIK/DataAccess/Dental/TandenV5/TandenMessage-1.8.xsd.cs) has it
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    [System.Xml.Serialization.XmlRootAttribute("FK.TV.TestRoundTripRequest", Namespace="http://fk.se/SHS/xsd/tanden", IsNullable=false)]
    public partial class TestRoundTripRequestType : RequestType {
        
        private string clinicidField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("clinic-id", DataType="positiveInteger")]
        public string clinicid {
            get {
                return this.clinicidField;
            }
            set {
                this.clinicidField = value;
            }
        }
    }

    // written as TestRoundTripResponseType (DataAccess/Dental/TandenV4/API_V4_Model.cs) has it
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class TestRoundTripResponseType : AsyncResponseContentType {
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class TreatmentCombinationType {
    }

    // written as ValidateClaimResponse2Type (DataAccess/Dental/TandenV3/response.cs) has it
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ValidateClaimResponse2Type : ResponseType {
        
        private bool preassessmentflagField;
        
        private string claimidField;
        
        private ClaimStatusType claimstatusField;
        
        private decimal claimamountField;
        
        private bool claimamountFieldSpecified;
        
        private ClaimItemResultType[] itemresultField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("pre-assessment-flag")]
        public bool preassessmentflag {
            get {
                return this.preassessmentflagField;
            }
            set {
                this.preassessmentflagField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("claim-id", DataType="positiveInteger")]
        public string claimid {
            get {
                return this.claimidField;
            }
            set {
                this.claimidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("claim-status")]
        public ClaimStatusType claimstatus {
            get {
                return this.claimstatusField;
            }
            set {
                this.claimstatusField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("claim-amount")]
        public decimal claimamount {
            get {
                return this.claimamountField;
            }
            set {
                this.claimamountField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool claimamountSpecified {
            get {
                return this.claimamountFieldSpecified;
            }
            set {
                this.claimamountFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("item-result")]
        public ClaimItemResultType[] itemresult {
            get {
                return this.itemresultField;
            }
            set {
                this.itemresultField = value;
            }
        }
    }

    // written as ValidateClaimResponseType (DataAccess/Dental/SchemaV8-1.cs) has it
    [GeneratedCodeAttribute("wsdl", "2.0.50727.42")]
    [SerializableAttribute()]
    [DebuggerStepThroughAttribute()]
    [DesignerCategoryAttribute("code")]
    [XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ValidateClaimResponseType : ResponseType
    {

        private bool preassessmentflagField;

        private string claimamountField;

        private ReimbursementType[] failedreimbursementField;

        [XmlElementAttribute("pre-assessment-flag")]
        public bool preassessmentflag
        {
            get
            {
                return this.preassessmentflagField;
            }
            set
            {
                this.preassessmentflagField = value;
            }
        }

        [XmlElementAttribute("claim-amount", DataType="nonNegativeInteger")]
        public string claimamount
        {
            get
            {
                return this.claimamountField;
            }
            set
            {
                this.claimamountField = value;
            }
        }

        [XmlElementAttribute("failed-reimbursement")]
        public ReimbursementType[] failedreimbursement
        {
            get
            {
                return this.failedreimbursementField;
            }
            set
            {
                this.failedreimbursementField = value;
            }
        }
    }

    // written as ATBUsageType (DataAccess/Dental/TandenV3/TandenTypesv5.cs) has it
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://fk.se/SHS/xsd/tanden")]
    public partial class ATBUsageType {
        
        private string atbusagecountField;
        
        private string teethcountField;
        
        private string untreatedteethcountField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("atb-usage-count", DataType = "positiveInteger")]
        public string atbusagecount {
            get {
                return this.atbusagecountField;
            }
            set {
                this.atbusagecountField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("teeth-count", DataType = "nonNegativeInteger")]
        public string teethcount {
            get {
                return this.teethcountField;
            }
            set {
                this.teethcountField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("untreated-teeth-count", DataType = "nonNegativeInteger")]
        public string untreatedteethcount {
            get {
                return this.untreatedteethcountField;
            }
            set {
                this.untreatedteethcountField = value;
            }
        }
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ReimbursementType {

        
        private string itemidField;
        
        private string reimbursementcommentField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute("item-id", DataType="positiveInteger")]
        public string itemid {
            get {
                return this.itemidField;
            }
            set {
                this.itemidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("reimbursement-comment")]
        public string reimbursementcomment {
            get {
                return this.reimbursementcommentField;
            }
            set {
                this.reimbursementcommentField = value;
            }
        }
        
    }

    // written as SubscriptionDefinition2Type (DataAccess/Dental/TandenV3/TandenTypesv5.cs) has it
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://fk.se/SHS/xsd/tanden")]
    public partial class SubscriptionDefinition2Type {
        
        private System.DateTime startdateField;
        
        private System.DateTime enddateField;
        
        private string priceField;
        
        private string[] diagnosisField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("start-date", DataType = "date")]
        public System.DateTime startdate {
            get {
                return this.startdateField;
            }
            set {
                this.startdateField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("end-date", DataType = "date")]
        public System.DateTime enddate {
            get {
                return this.enddateField;
            }
            set {
                this.enddateField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType = "nonNegativeInteger")]
        public string price {
            get {
                return this.priceField;
            }
            set {
                this.priceField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("diagnosis")]
        public string[] diagnosis {
            get {
                return this.diagnosisField;
            }
            set {
                this.diagnosisField = value;
            }
        }
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubscriptionPayment2Type {

        
        private string contractidField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("contract-id")]
        public string contractid {
            get {
                return this.contractidField;
            }
            set {
                this.contractidField = value;
            }
        }
        
    }

    // written as base64Binary (Rallavik/DataAccess/Dental/TandenV6/base64Binary.cs) has it
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.w3.org/2005/05/xmlmime")]
    public partial class base64Binary {
        
        private string contentTypeField;
        
        private byte[] valueField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        public string contentType {
            get {
                return this.contentTypeField;
            }
            set {
                this.contentTypeField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlTextAttribute(DataType="base64Binary")]
        public byte[] Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }
    }

    // written as ATBType (DataAccess/Dental/TandenV3/TandenTypesv5.cs) has it
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://fk.se/SHS/xsd/tanden")]
    public partial class ATBType {
        
        private string amountField;
        
        private System.DateTime startdateField;
        
        private System.DateTime enddateField;
        
        private bool usedField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType = "nonNegativeInteger")]
        public string amount {
            get {
                return this.amountField;
            }
            set {
                this.amountField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("start-date", DataType = "date")]
        public System.DateTime startdate {
            get {
                return this.startdateField;
            }
            set {
                this.startdateField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("end-date", DataType = "date")]
        public System.DateTime enddate {
            get {
                return this.enddateField;
            }
            set {
                this.enddateField = value;
            }
        }
        
        /// <remarks/>
        public bool used {
            get {
                return this.usedField;
            }
            set {
                this.usedField = value;
            }
        }
    }

    // written as HighCostDetails2Type (DataAccess/Dental/TandenV3/TandenTypesv5.cs) has it
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://fk.se/SHS/xsd/tanden")]
    public partial class HighCostDetails2Type {
        
        private decimal amountField;
        
        private System.DateTime startdateField;
        
        private System.DateTime enddateField;
        
        private System.DateTime lasttreatmentdateField;
        
        /// <remarks/>
        public decimal amount {
            get {
                return this.amountField;
            }
            set {
                this.amountField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("start-date", DataType = "date")]
        public System.DateTime startdate {
            get {
                return this.startdateField;
            }
            set {
                this.startdateField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("end-date", DataType = "date")]
        public System.DateTime enddate {
            get {
                return this.enddateField;
            }
            set {
                this.enddateField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("last-treatment-date", DataType = "date")]
        public System.DateTime lasttreatmentdate {
            get {
                return this.lasttreatmentdateField;
            }
            set {
                this.lasttreatmentdateField = value;
            }
        }
    }

    // written as SubscriptionShow2Type (DataAccess/Dental/TandenV3/TandenTypesv5.cs) has it
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://fk.se/SHS/xsd/tanden")]
    public partial class SubscriptionShow2Type {
        
        private string contractidField;
        
        private string careprovideridField;
        
        private string priceField;
        
        private System.DateTime startdateField;
        
        private System.DateTime enddateField;
        
        private string[] diagnosisField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("contract-id", DataType = "positiveInteger")]
        public string contractid {
            get {
                return this.contractidField;
            }
            set {
                this.contractidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("care-provider-id", DataType = "positiveInteger")]
        public string careproviderid {
            get {
                return this.careprovideridField;
            }
            set {
                this.careprovideridField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType = "nonNegativeInteger")]
        public string price {
            get {
                return this.priceField;
            }
            set {
                this.priceField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("start-date", DataType = "date")]
        public System.DateTime startdate {
            get {
                return this.startdateField;
            }
            set {
                this.startdateField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("end-date", DataType = "date")]
        public System.DateTime enddate {
            get {
                return this.enddateField;
            }
            set {
                this.enddateField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("diagnosis")]
        public string[] diagnosis {
            get {
                return this.diagnosisField;
            }
            set {
                this.diagnosisField = value;
            }
        }
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PreAssessmentClaimRequest2TypeTreatment {

        
        private string itemidField;
        
        private string diagnosisField;
        
        private string treatmentField;
        
        private string alternatetreatmentField;
        
        private string toothField;
        
        private string positionField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute("item-id", DataType="positiveInteger")]
        public string itemid {
            get {
                return this.itemidField;
            }
            set {
                this.itemidField = value;
            }
        }
        
        /// <remarks/>
        public string diagnosis {
            get {
                return this.diagnosisField;
            }
            set {
                this.diagnosisField = value;
            }
        }
        
        /// <remarks/>
        public string treatment {
            get {
                return this.treatmentField;
            }
            set {
                this.treatmentField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("alternate-treatment")]
        public string alternatetreatment {
            get {
                return this.alternatetreatmentField;
            }
            set {
                this.alternatetreatmentField = value;
            }
        }
        
        /// <remarks/>
        public string tooth {
            get {
                return this.toothField;
            }
            set {
                this.toothField = value;
            }
        }
        
        /// <remarks/>
        public string position {
            get {
                return this.positionField;
            }
            set {
                this.positionField = value;
            }
        }
        
        private string priceField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("price", DataType="nonNegativeInteger")]
        public string price {
            get {
                return this.priceField;
            }
            set {
                this.priceField = value;
            }
        }
        
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class FullClaimRequestTypeTreatment {

        
        private string itemidField;
        
        private string diagnosisField;
        
        private string treatmentField;
        
        private string alternatetreatmentField;
        
        private string toothField;
        
        private string positionField;
        
        private string priceField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute("item-id", DataType="positiveInteger")]
        public string itemid {
            get {
                return this.itemidField;
            }
            set {
                this.itemidField = value;
            }
        }
        
        /// <remarks/>
        public string diagnosis {
            get {
                return this.diagnosisField;
            }
            set {
                this.diagnosisField = value;
            }
        }
        
        /// <remarks/>
        public string treatment {
            get {
                return this.treatmentField;
            }
            set {
                this.treatmentField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("alternate-treatment")]
        public string alternatetreatment {
            get {
                return this.alternatetreatmentField;
            }
            set {
                this.alternatetreatmentField = value;
            }
        }
        
        /// <remarks/>
        public string tooth {
            get {
                return this.toothField;
            }
            set {
                this.toothField = value;
            }
        }
        
        /// <remarks/>
        public string position {
            get {
                return this.positionField;
            }
            set {
                this.positionField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("price", DataType="nonNegativeInteger")]
        public string price {
            get {
                return this.priceField;
            }
            set {
                this.priceField = value;
            }
        }
        
    }

}
