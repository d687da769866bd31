namespace RALLAVIK.DataAccess.Dental.TandenV5 {
    using System.Xml.Serialization;
    
    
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
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    [System.Xml.Serialization.XmlRootAttribute("FK.TV.TestConnectivityRequest", Namespace="http://fk.se/SHS/xsd/tanden", IsNullable=false)]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(StatisticalVisitRequest3Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ReverseClaimRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TestRoundTripRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SendAttachmentRequest2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SubscriptionDentalCareNotificationRequest4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(GetMessageRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PreAssessmentSTBRequest3Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PreAssessmentClaimRequest4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(FullClaimRequest4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RegisterPatientRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientRequest3Type))]
    public partial class RequestType : TandenMessageType {
        
        private string shsinvokedinterfaceField;
        
        private string vendornameField;
        
        private string productnameField;
        
        private string versionnumberField;
        
        private string useridField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute("shs-invoked-interface")]
        public string shsinvokedinterface {
            get {
                return this.shsinvokedinterfaceField;
            }
            set {
                this.shsinvokedinterfaceField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute("vendor-name")]
        public string vendorname {
            get {
                return this.vendornameField;
            }
            set {
                this.vendornameField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute("product-name")]
        public string productname {
            get {
                return this.productnameField;
            }
            set {
                this.productnameField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute("version-number")]
        public string versionnumber {
            get {
                return this.versionnumberField;
            }
            set {
                this.versionnumberField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute("user-id")]
        public string userid {
            get {
                return this.useridField;
            }
            set {
                this.useridField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ErrorResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(GetMessageResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ValidateClaimResponse4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponseBaseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponse5Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponse4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ReceiptType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RegisterPatientResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TestConnectivityResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(StatisticalVisitRequest3Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ReverseClaimRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TestRoundTripRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SendAttachmentRequest2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SubscriptionDentalCareNotificationRequest4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(GetMessageRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PreAssessmentSTBRequest3Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PreAssessmentClaimRequest4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(FullClaimRequest4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RegisterPatientRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientRequest3Type))]
    public abstract partial class TandenMessageType {
        
        private string organizationnumberField;
        
        private string requestidField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute("organization-number", DataType="positiveInteger")]
        public string organizationnumber {
            get {
                return this.organizationnumberField;
            }
            set {
                this.organizationnumberField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute("request-id")]
        public string requestid {
            get {
                return this.requestidField;
            }
            set {
                this.requestidField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ErrorType {
        
        private string errorcodeField;
        
        private string errortextField;
        
        private string errordetailsField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("error-code")]
        public string errorcode {
            get {
                return this.errorcodeField;
            }
            set {
                this.errorcodeField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("error-text")]
        public string errortext {
            get {
                return this.errortextField;
            }
            set {
                this.errortextField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("error-details")]
        public string errordetails {
            get {
                return this.errordetailsField;
            }
            set {
                this.errordetailsField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PAClaimItemResultType {
        
        private PAClaimItemStatusType statusField;
        
        private string reimbursementcommentField;
        
        private string diagnosisField;
        
        private string treatmentField;
        
        private string toothField;
        
        private string positionField;
        
        private string itemidField;
        
        /// <remarks/>
        public PAClaimItemStatusType status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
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
        [System.Xml.Serialization.XmlAttributeAttribute("item-id", DataType="positiveInteger")]
        public string itemid {
            get {
                return this.itemidField;
            }
            set {
                this.itemidField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ClaimItemResultType {
        
        private ClaimItemStatusType statusField;
        
        private string reimbursementcommentField;
        
        private string itemidField;
        
        /// <remarks/>
        public ClaimItemStatusType status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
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
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ReverseClaimResponse2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ReverseClaimResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ErrorMessageType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PaymentSpecificationResponse2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SubscriptionDentalCareNotificationResponse4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SendAttachmentResponse2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PreAssessmentSTBResponse3Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PreAssessmentClaimResponse4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PreAssessmentClaimResponse3Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SubmitClaimResponse4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SubmitClaimResponse3Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ClaimResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TestRoundTripResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(QueueEmptyResponseType))]
    public abstract partial class AsyncResponseContentType {
        
        private string requestidField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute("request-id")]
        public string requestid {
            get {
                return this.requestidField;
            }
            set {
                this.requestidField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ReverseClaimResponse2Type : AsyncResponseContentType {
        
        private ReverseClaimStatusType statusField;
        
        private string correctioncaseidField;
        
        private CommentaryType[] commentaryField;
        
        /// <remarks/>
        public ReverseClaimStatusType status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("correction-case-id", DataType="positiveInteger")]
        public string correctioncaseid {
            get {
                return this.correctioncaseidField;
            }
            set {
                this.correctioncaseidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("commentary")]
        public CommentaryType[] commentary {
            get {
                return this.commentaryField;
            }
            set {
                this.commentaryField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PaymentSpecificationResponse2Type : AsyncResponseContentType {
        
        private string clinicidField;
        
        private string paymentidField;
        
        private decimal totalamountField;
        
        private System.DateTime issuedateField;
        
        private PaymentSpecificationResponse2TypeReimbursedclaim[] reimbursedclaimField;
        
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
        [System.Xml.Serialization.XmlElementAttribute("payment-id")]
        public string paymentid {
            get {
                return this.paymentidField;
            }
            set {
                this.paymentidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("total-amount")]
        public decimal totalamount {
            get {
                return this.totalamountField;
            }
            set {
                this.totalamountField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("issue-date", DataType="date")]
        public System.DateTime issuedate {
            get {
                return this.issuedateField;
            }
            set {
                this.issuedateField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("reimbursed-claim")]
        public PaymentSpecificationResponse2TypeReimbursedclaim[] reimbursedclaim {
            get {
                return this.reimbursedclaimField;
            }
            set {
                this.reimbursedclaimField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PaymentSpecificationResponse2TypeReimbursedclaim {
        
        private string claimidField;
        
        private decimal claimamountField;
        
        private string itemField;
        
        private ItemChoiceType6 itemElementNameField;
        
        private string originalclaimidField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("claim-id", DataType="nonNegativeInteger")]
        public string claimid {
            get {
                return this.claimidField;
            }
            set {
                this.claimidField = value;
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
        public ItemChoiceType6 ItemElementName {
            get {
                return this.itemElementNameField;
            }
            set {
                this.itemElementNameField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("original-claim-id", DataType="nonNegativeInteger")]
        public string originalclaimid {
            get {
                return this.originalclaimidField;
            }
            set {
                this.originalclaimidField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubscriptionDentalCareNotificationResponse4Type : AsyncResponseContentType {
        
        private string contractidField;
        
        private string totalreimbursementamountField;
        
        private string rfridField;
        
        private RfrStatus rfrstatusField;
        
        private bool rfrstatusFieldSpecified;
        
        private CommentaryType[] commentaryField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("contract-id", DataType="positiveInteger")]
        public string contractid {
            get {
                return this.contractidField;
            }
            set {
                this.contractidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("total-reimbursement-amount", DataType="nonNegativeInteger")]
        public string totalreimbursementamount {
            get {
                return this.totalreimbursementamountField;
            }
            set {
                this.totalreimbursementamountField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("rfr-id", DataType="positiveInteger")]
        public string rfrid {
            get {
                return this.rfridField;
            }
            set {
                this.rfridField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("rfr-status")]
        public RfrStatus rfrstatus {
            get {
                return this.rfrstatusField;
            }
            set {
                this.rfrstatusField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool rfrstatusSpecified {
            get {
                return this.rfrstatusFieldSpecified;
            }
            set {
                this.rfrstatusFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("commentary")]
        public CommentaryType[] commentary {
            get {
                return this.commentaryField;
            }
            set {
                this.commentaryField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PreAssessmentSTBResponse3Type : AsyncResponseContentType {
        
        private string pastbidField;
        
        private PASTBStatusType pastbstatusField;
        
        private System.DateTime validfromField;
        
        private bool validfromFieldSpecified;
        
        private System.DateTime validtoField;
        
        private bool validtoFieldSpecified;
        
        private CommentaryType[] commentaryField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("pa-stb-id", DataType="positiveInteger")]
        public string pastbid {
            get {
                return this.pastbidField;
            }
            set {
                this.pastbidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("pa-stb-status")]
        public PASTBStatusType pastbstatus {
            get {
                return this.pastbstatusField;
            }
            set {
                this.pastbstatusField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("valid-from", DataType="date")]
        public System.DateTime validfrom {
            get {
                return this.validfromField;
            }
            set {
                this.validfromField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool validfromSpecified {
            get {
                return this.validfromFieldSpecified;
            }
            set {
                this.validfromFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("valid-to", DataType="date")]
        public System.DateTime validto {
            get {
                return this.validtoField;
            }
            set {
                this.validtoField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool validtoSpecified {
            get {
                return this.validtoFieldSpecified;
            }
            set {
                this.validtoFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("commentary")]
        public CommentaryType[] commentary {
            get {
                return this.commentaryField;
            }
            set {
                this.commentaryField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PreAssessmentClaimResponse4Type : AsyncResponseContentType {
        
        private string claimidField;
        
        private ClaimStatusType claimstatusField;
        
        private PAClaimItemResultType[] itemresultField;
        
        private string obsoleteclaimidField;
        
        private CommentaryType[] commentaryField;
        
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
        [System.Xml.Serialization.XmlElementAttribute("item-result")]
        public PAClaimItemResultType[] itemresult {
            get {
                return this.itemresultField;
            }
            set {
                this.itemresultField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("obsolete-claim-id", DataType="positiveInteger")]
        public string obsoleteclaimid {
            get {
                return this.obsoleteclaimidField;
            }
            set {
                this.obsoleteclaimidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("commentary")]
        public CommentaryType[] commentary {
            get {
                return this.commentaryField;
            }
            set {
                this.commentaryField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PreAssessmentClaimResponse3Type : AsyncResponseContentType {
        
        private string claimidField;
        
        private ClaimStatusType claimstatusField;
        
        private PAClaimItemResultType[] itemresultField;
        
        private string obsoleteclaimidField;
        
        private CommentaryType[] commentaryField;
        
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
        [System.Xml.Serialization.XmlElementAttribute("item-result")]
        public PAClaimItemResultType[] itemresult {
            get {
                return this.itemresultField;
            }
            set {
                this.itemresultField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("obsolete-claim-id", DataType="positiveInteger")]
        public string obsoleteclaimid {
            get {
                return this.obsoleteclaimidField;
            }
            set {
                this.obsoleteclaimidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("commentary")]
        public CommentaryType[] commentary {
            get {
                return this.commentaryField;
            }
            set {
                this.commentaryField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubmitClaimResponse4Type : AsyncResponseContentType {
        
        private string claimidField;
        
        private ClaimStatusType claimstatusField;
        
        private decimal claimamountField;
        
        private bool claimamountFieldSpecified;
        
        private ClaimItemResultType[] itemresultField;
        
        private CommentaryType[] commentaryField;
        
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
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("commentary")]
        public CommentaryType[] commentary {
            get {
                return this.commentaryField;
            }
            set {
                this.commentaryField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubmitClaimResponse3Type : AsyncResponseContentType {
        
        private string claimidField;
        
        private ClaimStatusType claimstatusField;
        
        private decimal claimamountField;
        
        private bool claimamountFieldSpecified;
        
        private ClaimItemResultType[] itemresultField;
        
        private CommentaryType[] commentaryField;
        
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
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("commentary")]
        public CommentaryType[] commentary {
            get {
                return this.commentaryField;
            }
            set {
                this.commentaryField = value;
            }
        }
    }
}
