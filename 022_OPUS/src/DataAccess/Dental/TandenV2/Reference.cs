namespace OPUS.DataAccess.Dental.TandenV2 {
    using System.Xml.Serialization;
    using tanden_v3 = OPUS.DataAccess.Dental.TandenV3;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ReverseClaimRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TestRoundTripRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SendAttachmentRequest2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SubscriptionDentalCareNotificationRequest2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SubscriptionDentalCareNotificationRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(GetMessageRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PreAssessmentClaimRequest2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(FullClaimRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ClaimType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SubmitClaimRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RegisterPatientRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientRequestType))]
    public partial class RequestType : TandenMessageType {
        
        private RequestTypeShsinvokedinterface shsinvokedinterfaceField;
        
        private bool shsinvokedinterfaceFieldSpecified;
        
        private string vendornameField;
        
        private string productnameField;
        
        private string versionnumberField;
        
        private string useridField;
        
        [System.Xml.Serialization.XmlAttributeAttribute("shs-invoked-interface")]
        public RequestTypeShsinvokedinterface shsinvokedinterface {
            get {
                return this.shsinvokedinterfaceField;
            }
            set {
                this.shsinvokedinterfaceField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool shsinvokedinterfaceSpecified {
            get {
                return this.shsinvokedinterfaceFieldSpecified;
            }
            set {
                this.shsinvokedinterfaceFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute("vendor-name")]
        public string vendorname {
            get {
                return this.vendornameField;
            }
            set {
                this.vendornameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute("product-name")]
        public string productname {
            get {
                return this.productnameField;
            }
            set {
                this.productnameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlAttributeAttribute("version-number")]
        public string versionnumber {
            get {
                return this.versionnumberField;
            }
            set {
                this.versionnumberField = value;
            }
        }
        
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ErrorResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(GetMessageResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ValidateClaimResponse2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ValidateClaimResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponseBaseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponse2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ReceiptType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RegisterPatientResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TestConnectivityResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ReverseClaimRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TestRoundTripRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SendAttachmentRequest2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SubscriptionDentalCareNotificationRequest2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SubscriptionDentalCareNotificationRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(GetMessageRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PreAssessmentClaimRequest2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(FullClaimRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ClaimType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SubmitClaimRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RegisterPatientRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientRequestType))]
    public abstract partial class TandenMessageType {
        
        private string organizationnumberField;
        
        private string requestidField;
        
        [System.Xml.Serialization.XmlAttributeAttribute("organization-number", DataType="positiveInteger")]
        public string organizationnumber {
            get {
                return this.organizationnumberField;
            }
            set {
                this.organizationnumberField = value;
            }
        }
        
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ErrorType {
        
        private string errorcodeField;
        
        private string errortextField;
        
        private string errordetailsField;
        
        [System.Xml.Serialization.XmlElementAttribute("error-code")]
        public string errorcode {
            get {
                return this.errorcodeField;
            }
            set {
                this.errorcodeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("error-text")]
        public string errortext {
            get {
                return this.errortextField;
            }
            set {
                this.errortextField = value;
            }
        }
        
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ReverseClaimResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ErrorMessageType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PaymentSpecificationResponse2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PaymentSpecificationResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SubscriptionDentalCareNotificationResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SendAttachmentResponse2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PreAssessmentClaimResponse2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SubmitClaimResponse2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ClaimResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PreAssessmentClaimResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TestRoundTripResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(QueueEmptyResponseType))]
    public abstract partial class AsyncResponseContentType {
        
        private string requestidField;
        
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ReverseClaimResponseType : AsyncResponseContentType {
        
        private ReverseClaimStatusType statusField;
        
        private string correctioncaseidField;
        
        public ReverseClaimStatusType status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("correction-case-id", DataType="positiveInteger")]
        public string correctioncaseid {
            get {
                return this.correctioncaseidField;
            }
            set {
                this.correctioncaseidField = value;
            }
        }
        
        public static explicit operator tanden_v3.ReverseClaimResponseType(ReverseClaimResponseType msg)
        {
            return new tanden_v3.ReverseClaimResponseType()
            { 
                requestid = msg.requestid,
                status = (tanden_v3.ReverseClaimStatusType)msg.status,
                correctioncaseid = msg.correctioncaseid
            };
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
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
        
        [System.Xml.Serialization.XmlElementAttribute("clinic-id", DataType="positiveInteger")]
        public string clinicid {
            get {
                return this.clinicidField;
            }
            set {
                this.clinicidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("payment-id")]
        public string paymentid {
            get {
                return this.paymentidField;
            }
            set {
                this.paymentidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("total-amount")]
        public decimal totalamount {
            get {
                return this.totalamountField;
            }
            set {
                this.totalamountField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("issue-date", DataType="date")]
        public System.DateTime issuedate {
            get {
                return this.issuedateField;
            }
            set {
                this.issuedateField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("reimbursed-claim")]
        public PaymentSpecificationResponse2TypeReimbursedclaim[] reimbursedclaim {
            get {
                return this.reimbursedclaimField;
            }
            set {
                this.reimbursedclaimField = value;
            }
        }
        
        public static explicit operator tanden_v3.PaymentSpecificationResponse2Type(PaymentSpecificationResponse2Type msg)
        {
            tanden_v3.PaymentSpecificationResponse2Type retVal = new tanden_v3.PaymentSpecificationResponse2Type();

            tanden_v3.PaymentSpecificationResponse2TypeReimbursedclaim[] claimlines = msg.reimbursedclaim == null ? null : new tanden_v3.PaymentSpecificationResponse2TypeReimbursedclaim[msg.reimbursedclaim.Length];
            
            retVal.clinicid = msg.clinicid;
            retVal.issuedate = msg.issuedate;
            retVal.paymentid = msg.paymentid;
            retVal.requestid = msg.requestid;
            retVal.totalamount = msg.totalamount;
            retVal.reimbursedclaim = claimlines;
            for (int i = 0; msg.reimbursedclaim != null && i < msg.reimbursedclaim.Length; i++)
            {
                retVal.reimbursedclaim[i] = new tanden_v3.PaymentSpecificationResponse2TypeReimbursedclaim()
                {
                    claimamount = msg.reimbursedclaim[i].claimamount,
                    claimid = msg.reimbursedclaim[i].claimid
                };
            }
            
            return retVal;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PaymentSpecificationResponse2TypeReimbursedclaim {
        
        private string claimidField;
        
        private decimal claimamountField;
        
        private string itemField;
        
        private ItemChoiceType5 itemElementNameField;
        
        private string originalclaimidField;
        
        [System.Xml.Serialization.XmlElementAttribute("claim-id", DataType="nonNegativeInteger")]
        public string claimid {
            get {
                return this.claimidField;
            }
            set {
                this.claimidField = value;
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PaymentSpecificationResponseType : AsyncResponseContentType {
        
        private string clinicidField;
        
        private string paymentidField;
        
        private string totalamountField;
        
        private System.DateTime issuedateField;
        
        private PaymentSpecificationResponseTypeReimbursedclaim[] reimbursedclaimField;
        
        [System.Xml.Serialization.XmlElementAttribute("clinic-id", DataType="positiveInteger")]
        public string clinicid {
            get {
                return this.clinicidField;
            }
            set {
                this.clinicidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("payment-id", DataType="positiveInteger")]
        public string paymentid {
            get {
                return this.paymentidField;
            }
            set {
                this.paymentidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("total-amount", DataType="integer")]
        public string totalamount {
            get {
                return this.totalamountField;
            }
            set {
                this.totalamountField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("issue-date", DataType="date")]
        public System.DateTime issuedate {
            get {
                return this.issuedateField;
            }
            set {
                this.issuedateField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("reimbursed-claim")]
        public PaymentSpecificationResponseTypeReimbursedclaim[] reimbursedclaim {
            get {
                return this.reimbursedclaimField;
            }
            set {
                this.reimbursedclaimField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubscriptionDentalCareNotificationResponseType : AsyncResponseContentType {
        
        private string contractidField;
        
        private string atbusagetotalField;

        [System.Xml.Serialization.XmlElementAttribute("contract-id", DataType="positiveInteger")]
        public string contractid {
            get {
                return this.contractidField;
            }
            set {
                this.contractidField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute("atb-usage-total", DataType="nonNegativeInteger")]
        public string atbusagetotal {
            get {
                return this.atbusagetotalField;
            }
            set {
                this.atbusagetotalField = value;
            }
        }

        public static explicit operator tanden_v3.SubscriptionDentalCareNotificationResponseType(SubscriptionDentalCareNotificationResponseType msg)
        {
            return new tanden_v3.SubscriptionDentalCareNotificationResponseType()
            {
                atbusagetotal = msg.atbusagetotal,
                contractid = msg.contractid,
                requestid = msg.requestid
            };
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PreAssessmentClaimResponse2Type : AsyncResponseContentType {
        
        private string claimidField;
        
        private ClaimStatusType claimstatusField;
        
        private ClaimItemResultType[] itemresultField;
        
        [System.Xml.Serialization.XmlElementAttribute("claim-id", DataType="positiveInteger")]
        public string claimid {
            get {
                return this.claimidField;
            }
            set {
                this.claimidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("claim-status")]
        public ClaimStatusType claimstatus {
            get {
                return this.claimstatusField;
            }
            set {
                this.claimstatusField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("item-result")]
        public ClaimItemResultType[] itemresult {
            get {
                return this.itemresultField;
            }
            set {
                this.itemresultField = value;
            }
        }
        
        public static explicit operator tanden_v3.PreAssessmentClaimResponse3Type(PreAssessmentClaimResponse2Type msg)
        { 
            tanden_v3.PreAssessmentClaimResponse3Type retVal = new tanden_v3.PreAssessmentClaimResponse3Type()
            {
                claimid = msg.claimid,
                requestid = msg.requestid,
                claimstatus = (tanden_v3.ClaimStatusType)msg.claimstatus
            };
            
            retVal.itemresult = msg.itemresult == null ? null : new tanden_v3.PAClaimItemResultType[msg.itemresult.Length];
            for (int i = 0; msg.itemresult != null && i < msg.itemresult.Length; i++)
            {
                    retVal.itemresult[i] = new tanden_v3.PAClaimItemResultType()
                    {
                        itemid = msg.itemresult[i].itemid,
                        reimbursementcomment = msg.itemresult[i].reimbursementcomment,
                        status = (tanden_v3.PAClaimItemStatusType)msg.itemresult[i].status
                    };
            }
            
            retVal.commentary = null;
            return retVal;
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ClaimItemResultType {
        
        private ClaimItemStatusType statusField;
        
        private string reimbursementcommentField;
        
        private string itemidField;
        
        public ClaimItemStatusType status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("reimbursement-comment")]
        public string reimbursementcomment {
            get {
                return this.reimbursementcommentField;
            }
            set {
                this.reimbursementcommentField = value;
            }
        }
        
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

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubmitClaimResponse2Type : AsyncResponseContentType {
        
        private string claimidField;
        
        private ClaimStatusType claimstatusField;
        
        private decimal claimamountField;
        
        private bool claimamountFieldSpecified;
        
        private ClaimItemResultType[] itemresultField;
        
        [System.Xml.Serialization.XmlElementAttribute("claim-id", DataType="positiveInteger")]
        public string claimid {
            get {
                return this.claimidField;
            }
            set {
                this.claimidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("claim-status")]
        public ClaimStatusType claimstatus {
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
        public ClaimItemResultType[] itemresult {
            get {
                return this.itemresultField;
            }
            set {
                this.itemresultField = value;
            }
        }
        
        public static explicit operator tanden_v3.SubmitClaimResponse2Type(SubmitClaimResponse2Type msg)
        {
            tanden_v3.SubmitClaimResponse2Type retVal = new tanden_v3.SubmitClaimResponse2Type()
            {
                claimamount = msg.claimamount,
                claimid = msg.claimid,
                requestid = msg.requestid,
                claimamountSpecified = msg.claimamountFieldSpecified,
                claimstatus = (tanden_v3.ClaimStatusType)msg.claimstatus
            };
            
            retVal.itemresult = msg.itemresult == null ? null : new tanden_v3.ClaimItemResultType[msg.itemresult.Length];
            for (int i = 0; msg.itemresult != null && i < msg.itemresult.Length; i++)
            {
                retVal.itemresult[i] = new tanden_v3.ClaimItemResultType() 
                { 
                    itemid = msg.itemresult[i].itemid,
                    reimbursementcomment = msg.itemresult[i].reimbursementcomment,
                    status = (tanden_v3.ClaimItemStatusType)msg.itemresult[i].status
                };
            }
            return retVal;
        }
    }
}
