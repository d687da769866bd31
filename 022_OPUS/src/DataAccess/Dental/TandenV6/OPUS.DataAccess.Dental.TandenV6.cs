namespace OPUS.DataAccess.Dental.TandenV6 {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class ATBUsageType2 {
        
        private string atbnumberField;
        
        private string teethcountField;
        
        private string untreatedteethcountField;
        
        [System.Xml.Serialization.XmlElementAttribute("atb-number", DataType="positiveInteger")]
        public string atbnumber {
            get {
                return this.atbnumberField;
            }
            set {
                this.atbnumberField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("teeth-count", DataType="nonNegativeInteger")]
        public string teethcount {
            get {
                return this.teethcountField;
            }
            set {
                this.teethcountField = value;
            }
        }
        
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ErrorResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(GetMessageResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ValidateClaimResponse4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponseBaseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponse6Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponse5Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ReceiptType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RegisterPatientResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TestConnectivityResponseType))]
    public abstract class ResponseType : TandenMessageType {
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class GetMessageResponseType : ResponseType {
        
        private AsyncResponseContentType itemField;
        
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

        public static explicit operator OPUS.DataAccess.Dental.TandenV7.GetMessageResponseType(GetMessageResponseType msg)
        {
            OPUS.DataAccess.Dental.TandenV7.GetMessageResponseType _msg = new OPUS.DataAccess.Dental.TandenV7.GetMessageResponseType();
            _msg.organizationnumber = msg.organizationnumber;
            _msg.requestid = msg.requestid;

            if (msg.Item.GetType() == typeof(PaymentSpecificationResponse2Type))
            {
                _msg.Item = (OPUS.DataAccess.Dental.TandenV7.PaymentSpecificationResponse3Type)(PaymentSpecificationResponse2Type)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(ClaimResponseType))
            {
                _msg.Item = (OPUS.DataAccess.Dental.TandenV7.ClaimResponseType)(ClaimResponseType)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(SubmitClaimResponse3Type))
            {
                _msg.Item = (OPUS.DataAccess.Dental.TandenV7.SubmitClaimResponse3Type)(SubmitClaimResponse3Type)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(SubmitClaimResponse4Type))
            {
                _msg.Item = (OPUS.DataAccess.Dental.TandenV7.SubmitClaimResponse4Type)(SubmitClaimResponse4Type)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(SubscriptionDentalCareNotificationResponse4Type))
            {
                _msg.Item = (OPUS.DataAccess.Dental.TandenV7.SubscriptionDentalCareNotificationResponse4Type)(SubscriptionDentalCareNotificationResponse4Type)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(TestRoundTripResponseType))
            {
                _msg.Item = (OPUS.DataAccess.Dental.TandenV7.TestRoundTripResponseType)(TestRoundTripResponseType)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(PreAssessmentClaimResponse3Type))
            {
                _msg.Item = (OPUS.DataAccess.Dental.TandenV7.PreAssessmentClaimResponse3Type)(PreAssessmentClaimResponse3Type)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(PreAssessmentClaimResponse4Type))
            {
                _msg.Item = (OPUS.DataAccess.Dental.TandenV7.PreAssessmentClaimResponse4Type)(PreAssessmentClaimResponse4Type)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(PreAssessmentSTBResponse3Type))
            {
                _msg.Item = (OPUS.DataAccess.Dental.TandenV7.PreAssessmentSTBResponse3Type)(PreAssessmentSTBResponse3Type)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(SendAttachmentResponse2Type))
            {
                _msg.Item = (OPUS.DataAccess.Dental.TandenV7.SendAttachmentResponse2Type)(SendAttachmentResponse2Type)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(ErrorMessageType))
            {
                _msg.Item = (OPUS.DataAccess.Dental.TandenV7.ErrorMessageType)(ErrorMessageType)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(ReverseClaimResponseType))
            {
                _msg.Item = (OPUS.DataAccess.Dental.TandenV7.ReverseClaimResponseType)(ReverseClaimResponseType)msg.Item;
            }
            else if (msg.Item.GetType() == typeof(ReverseClaimResponse2Type))
            {
                _msg.Item = (OPUS.DataAccess.Dental.TandenV7.ReverseClaimResponse2Type)(ReverseClaimResponse2Type)msg.Item;
            }
            return _msg;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class ValidateClaimResponse4Type : ResponseType {
        
        private bool preassessmentflagField;
        
        private ValidateClaimStatusType claimstatusField;
        
        private decimal claimamountField;
        
        private bool claimamountFieldSpecified;
        
        private ValidateClaimItemResultType[] itemresultField;
        
        private CommentaryType[] commentaryField;
        
        [System.Xml.Serialization.XmlElementAttribute("pre-assessment-flag")]
        public bool preassessmentflag {
            get {
                return this.preassessmentflagField;
            }
            set {
                this.preassessmentflagField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("claim-status")]
        public ValidateClaimStatusType claimstatus {
            get {
                return this.claimstatusField;
            }
            set {
                this.claimstatusField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("claim-amount")]
        public decimal claimamount {
            get {
                return this.claimamountField;
            }
            set {
                this.claimamountField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool claimamountSpecified {
            get {
                return this.claimamountFieldSpecified;
            }
            set {
                this.claimamountFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("item-result")]
        public ValidateClaimItemResultType[] itemresult {
            get {
                return this.itemresultField;
            }
            set {
                this.itemresultField = value;
            }
        }
        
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class CheckPatientResponse6Type : CheckPatientResponseBaseType {
        
        private HighCostDetails2Type highcostdetailsField;
        
        private string stbamountavailableField;
        
        private CheckPatientResponse6TypePreassessmentstb preassessmentstbField;
        
        private SubscriptionShow3Type subscriptionField;
        
        private CommentaryType[] commentaryField;
        
        [System.Xml.Serialization.XmlElementAttribute("high-cost-details")]
        public HighCostDetails2Type highcostdetails {
            get {
                return this.highcostdetailsField;
            }
            set {
                this.highcostdetailsField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("stb-amount-available", DataType="nonNegativeInteger")]
        public string stbamountavailable {
            get {
                return this.stbamountavailableField;
            }
            set {
                this.stbamountavailableField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("pre-assessment-stb")]
        public CheckPatientResponse6TypePreassessmentstb preassessmentstb {
            get {
                return this.preassessmentstbField;
            }
            set {
                this.preassessmentstbField = value;
            }
        }
        
        public SubscriptionShow3Type subscription {
            get {
                return this.subscriptionField;
            }
            set {
                this.subscriptionField = value;
            }
        }
        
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://fk.se/SHS/xsd/tanden")]
    public class CheckPatientResponse6TypePreassessmentstb {
        
        private string pastbidField;
        
        private System.DateTime validfromField;
        
        private System.DateTime validtoField;

        [System.Xml.Serialization.XmlElementAttribute("pa-stb-id", DataType="positiveInteger")]
        public string pastbid {
            get {
                return this.pastbidField;
            }
            set {
                this.pastbidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("valid-from", DataType="date")]
        public System.DateTime validfrom {
            get {
                return this.validfromField;
            }
            set {
                this.validfromField = value;
            }
        }
        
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class CheckPatientResponse5Type : CheckPatientResponseBaseType {
        
        private HighCostDetails2Type highcostdetailsField;
        
        private string stbamountavailableField;
        
        private CheckPatientResponse5TypePreassessmentstb preassessmentstbField;
        
        private SubscriptionShow3Type subscriptionField;
        
        private CommentaryType[] commentaryField;
        
        [System.Xml.Serialization.XmlElementAttribute("high-cost-details")]
        public HighCostDetails2Type highcostdetails {
            get {
                return this.highcostdetailsField;
            }
            set {
                this.highcostdetailsField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("stb-amount-available", DataType="nonNegativeInteger")]
        public string stbamountavailable {
            get {
                return this.stbamountavailableField;
            }
            set {
                this.stbamountavailableField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("pre-assessment-stb")]
        public CheckPatientResponse5TypePreassessmentstb preassessmentstb {
            get {
                return this.preassessmentstbField;
            }
            set {
                this.preassessmentstbField = value;
            }
        }
        
        public SubscriptionShow3Type subscription {
            get {
                return this.subscriptionField;
            }
            set {
                this.subscriptionField = value;
            }
        }
        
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://fk.se/SHS/xsd/tanden")]
    public class CheckPatientResponse5TypePreassessmentstb {
        
        private string pastbidField;
        
        private System.DateTime validfromField;
        
        private System.DateTime validtoField;

        [System.Xml.Serialization.XmlElementAttribute("pa-stb-id", DataType="positiveInteger")]
        public string pastbid {
            get {
                return this.pastbidField;
            }
            set {
                this.pastbidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("valid-from", DataType="date")]
        public System.DateTime validfrom {
            get {
                return this.validfromField;
            }
            set {
                this.validfromField = value;
            }
        }
        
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class StatisticalVisitRequest3Type : RequestType {
        
        private string clinicidField;
        
        private string itemField;
        
        private ItemChoiceType6 itemElementNameField;
        
        private System.DateTime dateField;
        
        private bool eupatientField;
        
        private Gender genderField;
        
        private string causeField;
        
        private StatisticalVisitRequest3TypeTreatment[] treatmentField;
        
        private string teethcountField;
        
        private string untreatedteethcountField;

        [System.Xml.Serialization.XmlElementAttribute("clinic-id", DataType="positiveInteger")]
        public string clinicid {
            get {
                return this.clinicidField;
            }
            set {
                this.clinicidField = value;
            }
        }
        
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
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public ItemChoiceType6 ItemElementName {
            get {
                return this.itemElementNameField;
            }
            set {
                this.itemElementNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="date")]
        public System.DateTime date {
            get {
                return this.dateField;
            }
            set {
                this.dateField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("eu-patient")]
        public bool eupatient {
            get {
                return this.eupatientField;
            }
            set {
                this.eupatientField = value;
            }
        }
        
        public Gender gender {
            get {
                return this.genderField;
            }
            set {
                this.genderField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="positiveInteger")]
        public string cause {
            get {
                return this.causeField;
            }
            set {
                this.causeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("treatment")]
        public StatisticalVisitRequest3TypeTreatment[] treatment {
            get {
                return this.treatmentField;
            }
            set {
                this.treatmentField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("teeth-count", DataType="nonNegativeInteger")]
        public string teethcount {
            get {
                return this.teethcountField;
            }
            set {
                this.teethcountField = value;
            }
        }
        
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

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class ReverseClaimRequestType : RequestType {
        
        private string clinicidField;
        
        private string claimidField;
        
        [System.Xml.Serialization.XmlElementAttribute("clinic-id", DataType="positiveInteger")]
        public string clinicid {
            get {
                return this.clinicidField;
            }
            set {
                this.clinicidField = value;
            }
        }
        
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class SendAttachmentRequest2Type : RequestType {
        
        private string externalidField;
        
        private string clinicidField;
        
        private string transactionidField;
        
        private bool endflagField;
        
        private string filenameField;
        
        private base64Binary contentField;

        [System.Xml.Serialization.XmlElementAttribute("external-id")]
        public string externalid {
            get {
                return this.externalidField;
            }
            set {
                this.externalidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("clinic-id", DataType="positiveInteger")]
        public string clinicid {
            get {
                return this.clinicidField;
            }
            set {
                this.clinicidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("transaction-id", DataType="positiveInteger")]
        public string transactionid {
            get {
                return this.transactionidField;
            }
            set {
                this.transactionidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("end-flag")]
        public bool endflag {
            get {
                return this.endflagField;
            }
            set {
                this.endflagField = value;
            }
        }
        
        public string filename {
            get {
                return this.filenameField;
            }
            set {
                this.filenameField = value;
            }
        }
        
        public base64Binary content {
            get {
                return this.contentField;
            }
            set {
                this.contentField = value;
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class SubscriptionDentalCareNotificationRequest4Type : RequestType {
        
        private string externalidField;
        
        private string itemField;
        
        private ItemChoiceType5 itemElementNameField;
        
        private string clinicidField;
        
        private object item1Field;
        
        private ATBUsageType2 atbusageField;
        
        private string stbcauseField;

        [System.Xml.Serialization.XmlElementAttribute("external-id")]
        public string externalid {
            get {
                return this.externalidField;
            }
            set {
                this.externalidField = value;
            }
        }
        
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
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public ItemChoiceType5 ItemElementName {
            get {
                return this.itemElementNameField;
            }
            set {
                this.itemElementNameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("clinic-id", DataType="positiveInteger")]
        public string clinicid {
            get {
                return this.clinicidField;
            }
            set {
                this.clinicidField = value;
            }
        }
        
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
        
        [System.Xml.Serialization.XmlElementAttribute("atb-usage")]
        public ATBUsageType2 atbusage {
            get {
                return this.atbusageField;
            }
            set {
                this.atbusageField = value;
            }
        }
        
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
