namespace OPUS.DataAccess.Dental.TandenV4 {
    using System.Xml.Serialization;

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubscriptionDefinition4Type {
        
        private string contractidField;
        
        private object itemField;
        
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
        [System.Xml.Serialization.XmlElementAttribute("cancel", typeof(bool))]
        [System.Xml.Serialization.XmlElementAttribute("end-date", typeof(System.DateTime), DataType="date")]
        public object Item {
            get {
                return this.itemField;
            }
            set {
                this.itemField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubscriptionDefinition2Type {
        
        private System.DateTime startdateField;
        
        private System.DateTime enddateField;
        
        private string priceField;
        
        private string[] diagnosisField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("start-date", DataType="date")]
        public System.DateTime startdate {
            get {
                return this.startdateField;
            }
            set {
                this.startdateField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("end-date", DataType="date")]
        public System.DateTime enddate {
            get {
                return this.enddateField;
            }
            set {
                this.enddateField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="nonNegativeInteger")]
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
    public partial class ATBUsageType {
        
        private string atbusagecountField;
        
        private string teethcountField;
        
        private string untreatedteethcountField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("atb-usage-count", DataType="positiveInteger")]
        public string atbusagecount {
            get {
                return this.atbusagecountField;
            }
            set {
                this.atbusagecountField = value;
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
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ErrorResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(GetMessageResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ValidateClaimResponse4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ValidateClaimResponse3Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponseBaseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponse3Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ReceiptType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RegisterPatientResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TestConnectivityResponseType))]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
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
        [System.Xml.Serialization.XmlElementAttribute("ReverseClaimResponse.v2", typeof(ReverseClaimResponse2Type))]
        [System.Xml.Serialization.XmlElementAttribute("SendAttachmentResponse.v2", typeof(SendAttachmentResponse2Type))]
        [System.Xml.Serialization.XmlElementAttribute("SubmitClaimResponse.v3", typeof(SubmitClaimResponse3Type))]
        [System.Xml.Serialization.XmlElementAttribute("SubmitClaimResponse.v4", typeof(SubmitClaimResponse4Type))]
        [System.Xml.Serialization.XmlElementAttribute("SubscriptionDentalCareNotificationResponse.v3", typeof(SubscriptionDentalCareNotificationResponse3Type))]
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
    public partial class ValidateClaimResponse3Type : ResponseType {
        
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
    public partial class CheckPatientResponse3Type : CheckPatientResponseBaseType {
        private HighCostDetails2Type highcostdetailsField;
        
        private string stbamountavailableField;
        
        private CheckPatientResponse3TypePreassessmentstb preassessmentstbField;
        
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
        public CheckPatientResponse3TypePreassessmentstb preassessmentstb {
            get {
                return this.preassessmentstbField;
            }
            set {
                this.preassessmentstbField = value;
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
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class CheckPatientResponse3TypePreassessmentstb {
        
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
        
        private ItemChoiceType8 itemElementNameField;
        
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
        public ItemChoiceType8 ItemElementName {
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
}
