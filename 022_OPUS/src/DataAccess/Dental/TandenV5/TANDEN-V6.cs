namespace OPUS.DataAccess.Dental.TandenV5 {
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ATBUsageType2 {
        
        private string atbnumberField;
        
        private string teethcountField;
        
        private string untreatedteethcountField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("atb-number", DataType="positiveInteger")]
        public string atbnumber {
            get {
                return this.atbnumberField;
            }
            set {
                this.atbnumberField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("teeth-count", DataType="nonNegativeInteger")]
        public string teethcount {
            get {
                return this.teethcountField;
            }
            set {
                this.teethcountField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("untreated-teeth-count", DataType="nonNegativeInteger")]
        public string untreatedteethcount {
            get {
                return this.untreatedteethcountField;
            }
            set {
                this.untreatedteethcountField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ErrorResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(GetMessageResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ValidateClaimResponse4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponseBaseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponse5Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponse4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ReceiptType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RegisterPatientResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TestConnectivityResponseType))]
    public abstract partial class ResponseType : TandenMessageType {
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class GetMessageResponseType : ResponseType {
        
        private AsyncResponseContentType itemField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("ClaimResponse", typeof(ClaimResponseType))]
        [System.Xml.Serialization.XmlElementAttribute("ErrorMessage", typeof(ErrorMessageType))]
        [System.Xml.Serialization.XmlElementAttribute("PaymentSpecificationResponse.v2", typeof(PaymentSpecificationResponse2Type))]
        [System.Xml.Serialization.XmlElementAttribute("PreAssessmentClaimResponse.v3", typeof(PreAssessmentClaimResponse3Type))]
        [System.Xml.Serialization.XmlElementAttribute("PreAssessmentClaimResponse.v4", typeof(PreAssessmentClaimResponse4Type))]
        [System.Xml.Serialization.XmlElementAttribute("PreAssessmentSTBResponse.v3", typeof(PreAssessmentSTBResponse3Type))]
        [System.Xml.Serialization.XmlElementAttribute("QueueEmptyResponse", typeof(QueueEmptyResponseType))]
        [System.Xml.Serialization.XmlElementAttribute("ReverseClaimResponse.v1", typeof(ReverseClaimResponseType))]
        [System.Xml.Serialization.XmlElementAttribute("ReverseClaimResponse.v2", typeof(ReverseClaimResponse2Type))]
        [System.Xml.Serialization.XmlElementAttribute("SendAttachmentResponse.v2", typeof(SendAttachmentResponse2Type))]
        [System.Xml.Serialization.XmlElementAttribute("SubmitClaimResponse.v3", typeof(SubmitClaimResponse3Type))]
        [System.Xml.Serialization.XmlElementAttribute("SubmitClaimResponse.v4", typeof(SubmitClaimResponse4Type))]
        [System.Xml.Serialization.XmlElementAttribute("SubscriptionDentalCareNotificationResponse.v4", typeof(SubscriptionDentalCareNotificationResponse4Type))]
        [System.Xml.Serialization.XmlElementAttribute("TestRoundTripResponse", typeof(TestRoundTripResponseType))]
        public AsyncResponseContentType Item {
            get {
                return this.itemField;
            }
            set {
                this.itemField = value;
            }
        }

        public static explicit operator OPUS.DataAccess.Dental.TandenV6.GetMessageResponseType(GetMessageResponseType msg)
        {
            OPUS.DataAccess.Dental.TandenV6.GetMessageResponseType resType = new OPUS.DataAccess.Dental.TandenV6.GetMessageResponseType();
            resType.organizationnumber = msg.organizationnumber;
            resType.requestid = msg.requestid;
            if (msg.Item.GetType() == typeof(PaymentSpecificationResponse2Type))
            {
                resType.Item = (OPUS.DataAccess.Dental.TandenV6.PaymentSpecificationResponse2Type)(PaymentSpecificationResponse2Type)msg.Item;
            }
            else if(msg.Item.GetType() == typeof(ClaimResponseType))
            {
                resType.Item = (OPUS.DataAccess.Dental.TandenV6.ClaimResponseType)(ClaimResponseType)msg.Item;
            }
            else if(msg.Item.GetType() == typeof(SubmitClaimResponse3Type))
            {
                resType.Item = (OPUS.DataAccess.Dental.TandenV6.SubmitClaimResponse3Type)(SubmitClaimResponse3Type)msg.Item;
            }
            else if(msg.Item.GetType() == typeof(SubmitClaimResponse4Type))
            {
                resType.Item = (OPUS.DataAccess.Dental.TandenV6.SubmitClaimResponse4Type)(SubmitClaimResponse4Type)msg.Item;
            }
            else if(msg.Item.GetType() == typeof(SubscriptionDentalCareNotificationResponse4Type))
            {
                resType.Item = (OPUS.DataAccess.Dental.TandenV6.SubscriptionDentalCareNotificationResponse4Type)(SubscriptionDentalCareNotificationResponse4Type)msg.Item;
            }
            else if(msg.Item.GetType() == typeof(TestRoundTripResponseType))
            {
                resType.Item = (OPUS.DataAccess.Dental.TandenV6.TestRoundTripResponseType)(TestRoundTripResponseType)msg.Item;
            }
            else if(msg.Item.GetType() == typeof(PreAssessmentClaimResponse3Type))
            {
                resType.Item = (OPUS.DataAccess.Dental.TandenV6.PreAssessmentClaimResponse3Type)(PreAssessmentClaimResponse3Type)msg.Item;
            }
            else if(msg.Item.GetType() == typeof(PreAssessmentClaimResponse4Type))
            {
                resType.Item = (OPUS.DataAccess.Dental.TandenV6.PreAssessmentClaimResponse4Type)(PreAssessmentClaimResponse4Type)msg.Item;
            }
            else if(msg.Item.GetType() == typeof(PreAssessmentSTBResponse3Type))
            {
                resType.Item = (OPUS.DataAccess.Dental.TandenV6.PreAssessmentSTBResponse3Type)(PreAssessmentSTBResponse3Type)msg.Item;
            }
            else if(msg.Item.GetType() == typeof(SendAttachmentResponse2Type))
            {
                resType.Item = (OPUS.DataAccess.Dental.TandenV6.SendAttachmentResponse2Type)(SendAttachmentResponse2Type)msg.Item;
            }
            else if(msg.Item.GetType() == typeof(ErrorMessageType))
            {
                resType.Item = (OPUS.DataAccess.Dental.TandenV6.ErrorMessageType)(ErrorMessageType)msg.Item;
            }
            else if(msg.Item.GetType() == typeof(ReverseClaimResponseType))
            {
                resType.Item = (OPUS.DataAccess.Dental.TandenV6.ReverseClaimResponseType)(ReverseClaimResponseType)msg.Item;
            }
            else if(msg.Item.GetType() == typeof(ReverseClaimResponse2Type))
            {
                resType.Item = (OPUS.DataAccess.Dental.TandenV6.ReverseClaimResponse2Type)(ReverseClaimResponse2Type)msg.Item;
            }
            else if(msg.Item.GetType() == typeof(QueueEmptyResponseType))
            {
                resType.Item = new OPUS.DataAccess.Dental.TandenV6.QueueEmptyResponseType() { requestid = ((QueueEmptyResponseType)msg.Item).requestid };
            }
            return resType;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ValidateClaimResponse4Type : ResponseType {
        
        private bool preassessmentflagField;
        
        private ValidateClaimStatusType claimstatusField;
        
        private decimal claimamountField;
        
        private bool claimamountFieldSpecified;
        
        private ValidateClaimItemResultType[] itemresultField;
        
        private CommentaryType[] commentaryField;
        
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
        [System.Xml.Serialization.XmlElementAttribute("claim-status")]
        public ValidateClaimStatusType claimstatus {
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
        public ValidateClaimItemResultType[] itemresult {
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class CheckPatientResponse5Type : CheckPatientResponseBaseType {
        
        private HighCostDetails2Type highcostdetailsField;
        
        private string stbamountavailableField;
        
        private CheckPatientResponse5TypePreassessmentstb preassessmentstbField;
        
        private SubscriptionShow3Type subscriptionField;
        
        private CommentaryType[] commentaryField;
        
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
        [System.Xml.Serialization.XmlElementAttribute("stb-amount-available", DataType="nonNegativeInteger")]
        public string stbamountavailable {
            get {
                return this.stbamountavailableField;
            }
            set {
                this.stbamountavailableField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("pre-assessment-stb")]
        public CheckPatientResponse5TypePreassessmentstb preassessmentstb {
            get {
                return this.preassessmentstbField;
            }
            set {
                this.preassessmentstbField = value;
            }
        }
        
        /// <remarks/>
        public SubscriptionShow3Type subscription {
            get {
                return this.subscriptionField;
            }
            set {
                this.subscriptionField = value;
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class CheckPatientResponse5TypePreassessmentstb {
        
        private string pastbidField;
        
        private System.DateTime validfromField;
        
        private System.DateTime validtoField;
        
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
        [System.Xml.Serialization.XmlElementAttribute("valid-to", DataType="date")]
        public System.DateTime validto {
            get {
                return this.validtoField;
            }
            set {
                this.validtoField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class CheckPatientResponse4Type : CheckPatientResponseBaseType {
        
        private HighCostDetails2Type highcostdetailsField;
        
        private string stbamountavailableField;
        
        private CheckPatientResponse4TypePreassessmentstb preassessmentstbField;
        
        private SubscriptionShow3Type subscriptionField;
        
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
        [System.Xml.Serialization.XmlElementAttribute("stb-amount-available", DataType="nonNegativeInteger")]
        public string stbamountavailable {
            get {
                return this.stbamountavailableField;
            }
            set {
                this.stbamountavailableField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("pre-assessment-stb")]
        public CheckPatientResponse4TypePreassessmentstb preassessmentstb {
            get {
                return this.preassessmentstbField;
            }
            set {
                this.preassessmentstbField = value;
            }
        }
        
        /// <remarks/>
        public SubscriptionShow3Type subscription {
            get {
                return this.subscriptionField;
            }
            set {
                this.subscriptionField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class CheckPatientResponse4TypePreassessmentstb {
        
        private string pastbidField;
        
        private System.DateTime validfromField;
        
        private System.DateTime validtoField;
        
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
        [System.Xml.Serialization.XmlElementAttribute("valid-to", DataType="date")]
        public System.DateTime validto {
            get {
                return this.validtoField;
            }
            set {
                this.validtoField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class StatisticalVisitRequest3Type : RequestType {
        
        private string clinicidField;
        
        private string itemField;
        
        private ItemChoiceType5 itemElementNameField;
        
        private System.DateTime dateField;
        
        private bool eupatientField;
        
        private Gender genderField;
        
        private string causeField;
        
        private StatisticalVisitRequest3TypeTreatment[] treatmentField;
        
        private string teethcountField;
        
        private string untreatedteethcountField;
        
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
        public ItemChoiceType5 ItemElementName {
            get {
                return this.itemElementNameField;
            }
            set {
                this.itemElementNameField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="date")]
        public System.DateTime date {
            get {
                return this.dateField;
            }
            set {
                this.dateField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("eu-patient")]
        public bool eupatient {
            get {
                return this.eupatientField;
            }
            set {
                this.eupatientField = value;
            }
        }
        
        /// <remarks/>
        public Gender gender {
            get {
                return this.genderField;
            }
            set {
                this.genderField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="positiveInteger")]
        public string cause {
            get {
                return this.causeField;
            }
            set {
                this.causeField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("treatment")]
        public StatisticalVisitRequest3TypeTreatment[] treatment {
            get {
                return this.treatmentField;
            }
            set {
                this.treatmentField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("teeth-count", DataType="nonNegativeInteger")]
        public string teethcount {
            get {
                return this.teethcountField;
            }
            set {
                this.teethcountField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("untreated-teeth-count", DataType="nonNegativeInteger")]
        public string untreatedteethcount {
            get {
                return this.untreatedteethcountField;
            }
            set {
                this.untreatedteethcountField = value;
            }
        }
    }
    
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
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubscriptionDentalCareNotificationRequest4Type : RequestType {
        
        private string externalidField;
        
        private string itemField;
        
        private ItemChoiceType4 itemElementNameField;
        
        private string clinicidField;
        
        private object item1Field;
        
        private ATBUsageType2 atbusageField;
        
        private string stbcauseField;
        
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
        [System.Xml.Serialization.XmlElementAttribute("contract-payment", typeof(SubscriptionPayment4Type))]
        [System.Xml.Serialization.XmlElementAttribute("modify-contract", typeof(SubscriptionDefinition4Type))]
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
        public ATBUsageType2 atbusage {
            get {
                return this.atbusageField;
            }
            set {
                this.atbusageField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("stb-cause", DataType="positiveInteger")]
        public string stbcause {
            get {
                return this.stbcauseField;
            }
            set {
                this.stbcauseField = value;
            }
        }
    }
}
