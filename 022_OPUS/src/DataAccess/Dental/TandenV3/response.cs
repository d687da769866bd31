namespace OPUS.DataAccess.Dental.TandenV3 {
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ErrorResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(GetMessageResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ValidateClaimResponse3Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ValidateClaimResponse2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponseBaseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponse3Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponse2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ReceiptType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RegisterPatientResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TestConnectivityResponseType))]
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
        [System.Xml.Serialization.XmlElementAttribute("PreAssessmentClaimResponse.v2", typeof(PreAssessmentClaimResponse2Type))]
        [System.Xml.Serialization.XmlElementAttribute("PreAssessmentClaimResponse.v3", typeof(PreAssessmentClaimResponse3Type))]
        [System.Xml.Serialization.XmlElementAttribute("PreAssessmentSTBResponse.v3", typeof(PreAssessmentSTBResponse3Type))]
        [System.Xml.Serialization.XmlElementAttribute("QueueEmptyResponse", typeof(QueueEmptyResponseType))]
        [System.Xml.Serialization.XmlElementAttribute("ReverseClaimResponse.v1", typeof(ReverseClaimResponseType))]
        [System.Xml.Serialization.XmlElementAttribute("ReverseClaimResponse.v2", typeof(ReverseClaimResponse2Type))]
        [System.Xml.Serialization.XmlElementAttribute("SendAttachmentResponse.v2", typeof(SendAttachmentResponse2Type))]
        [System.Xml.Serialization.XmlElementAttribute("SubmitClaimResponse.v2", typeof(SubmitClaimResponse2Type))]
        [System.Xml.Serialization.XmlElementAttribute("SubmitClaimResponse.v3", typeof(SubmitClaimResponse3Type))]
        [System.Xml.Serialization.XmlElementAttribute("SubscriptionDentalCareNotificationResponse.v2", typeof(SubscriptionDentalCareNotificationResponseType))]
        [System.Xml.Serialization.XmlElementAttribute("SubscriptionDentalCareNotificationResponse.v3", typeof(SubscriptionDentalCareNotificationResponse3Type))]
        [System.Xml.Serialization.XmlElementAttribute("TestRoundTripResponse", typeof(TestRoundTripResponseType))]
        public AsyncResponseContentType Item {
            get {
                return this.itemField;
            }
            set {
                this.itemField = value;
            }
        }

        /// <summary>
        /// For compability reasons version 5 uses OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType and must be changed to fit Version 5
        /// </summary>
        /// <param name="msg"></param>
        /// <returns></returns>
        public static explicit operator OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType (GetMessageResponseType msg)
        {
            OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType rmsg = new OPUS.DataAccess.Dental.TandenV4.GetMessageResponseType();

            //copy non changed things
            rmsg.organizationnumber = msg.organizationnumber;
            rmsg.requestid = msg.requestid;
        
            //casting Version 4 structure
            if (msg.Item.GetType() == typeof(PaymentSpecificationResponse2Type))
            {
                rmsg.Item = (OPUS.DataAccess.Dental.TandenV4.PaymentSpecificationResponse2Type)((PaymentSpecificationResponse2Type)msg.Item);
            }
            else if (msg.Item.GetType() == typeof(ClaimResponseType))
            {
                rmsg.Item = (OPUS.DataAccess.Dental.TandenV4.ClaimResponseType)((ClaimResponseType)msg.Item);
            }
            else if (msg.Item.GetType() == typeof(SubmitClaimResponse2Type))
            {
                rmsg.Item = (OPUS.DataAccess.Dental.TandenV4.SubmitClaimResponse3Type)((SubmitClaimResponse2Type)msg.Item);
            }
            else if (msg.Item.GetType() == typeof(SubmitClaimResponse3Type))
            {
                rmsg.Item = (OPUS.DataAccess.Dental.TandenV4.SubmitClaimResponse3Type)((SubmitClaimResponse3Type)msg.Item);
            }
            else if (msg.Item.GetType() == typeof(SubscriptionDentalCareNotificationResponse3Type))
            {
                rmsg.Item = (OPUS.DataAccess.Dental.TandenV4.SubscriptionDentalCareNotificationResponse3Type)((SubscriptionDentalCareNotificationResponse3Type)msg.Item);
            }
            else if (msg.Item.GetType() == typeof(TestRoundTripResponseType))
            {
                rmsg.Item = (OPUS.DataAccess.Dental.TandenV4.TestRoundTripResponseType)((TestRoundTripResponseType)msg.Item);
            }
            else if (msg.Item.GetType() == typeof(PreAssessmentClaimResponse3Type))
            {
                rmsg.Item = (OPUS.DataAccess.Dental.TandenV4.PreAssessmentClaimResponse3Type)((PreAssessmentClaimResponse3Type)msg.Item);
            }
            else if (msg.Item.GetType() == typeof(PreAssessmentSTBResponse3Type))
            {
                rmsg.Item = (OPUS.DataAccess.Dental.TandenV4.PreAssessmentSTBResponse3Type)((PreAssessmentSTBResponse3Type)msg.Item);
            }
            else if (msg.Item.GetType() == typeof(SendAttachmentResponse2Type))
            {
                rmsg.Item = (OPUS.DataAccess.Dental.TandenV4.SendAttachmentResponse2Type)((SendAttachmentResponse2Type)msg.Item);
            }
            else if (msg.Item.GetType() == typeof(ErrorMessageType))
            {
                rmsg.Item = (OPUS.DataAccess.Dental.TandenV4.ErrorMessageType)((ErrorMessageType)msg.Item);
            }
            else if (msg.Item.GetType() == typeof(ReverseClaimResponseType))
            {
                rmsg.Item = (OPUS.DataAccess.Dental.TandenV4.ReverseClaimResponseType)((ReverseClaimResponseType)msg.Item);
            }
            else if (msg.Item.GetType() == typeof(ReverseClaimResponse2Type))
            {
                rmsg.Item = (OPUS.DataAccess.Dental.TandenV4.ReverseClaimResponse2Type)((ReverseClaimResponse2Type)msg.Item);
            }

            return rmsg;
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
    
}
