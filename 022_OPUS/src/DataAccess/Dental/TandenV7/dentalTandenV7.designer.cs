namespace OPUS.DataAccess.Dental.TandenV7 {
    using System.Xml.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(StatisticalVisitRequest3Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ReverseClaimRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TestRoundTripRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SendAttachmentRequest2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SubscriptionDentalCareNotificationRequest4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(GetMessageRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PreAssessmentSTBRequest3Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PreAssessmentClaimRequest4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(FullClaimRequest5Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(FullClaimRequest4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RegisterPatientRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientRequest6Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientRequest3Type))]
    public partial class RequestType : TandenMessageType {
        
        private string shsinvokedinterfaceField;
        
        private string vendornameField;
        
        private string productnameField;
        
        private string versionnumberField;
        
        private string useridField;
        
        [System.Xml.Serialization.XmlAttributeAttribute("shs-invoked-interface")]
        public string shsinvokedinterface {
            get {
                return this.shsinvokedinterfaceField;
            }
            set {
                this.shsinvokedinterfaceField = value;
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
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ErrorResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(StatisticalVisitRequest3Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ReverseClaimRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TestRoundTripRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SendAttachmentRequest2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SubscriptionDentalCareNotificationRequest4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(GetMessageRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PreAssessmentSTBRequest3Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PreAssessmentClaimRequest4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(FullClaimRequest5Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(FullClaimRequest4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RegisterPatientRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientRequest6Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientRequest3Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(GetMessageResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ValidateClaimResponse5Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ValidateClaimResponse4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponseBaseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponse6Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponse5Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ReceiptType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RegisterPatientResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TestConnectivityResponseType))]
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
    public partial class PAClaimItemResultType {
        
        private PAClaimItemStatusType statusField;
        
        private string reimbursementcommentField;
        
        private string diagnosisField;
        
        private string treatmentField;
        
        private string toothField;
        
        private string positionField;
        
        private string itemidField;
        
        public PAClaimItemStatusType status {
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

        public string diagnosis {
            get {
                return this.diagnosisField;
            }
            set {
                this.diagnosisField = value;
            }
        }
        
        public string treatment {
            get {
                return this.treatmentField;
            }
            set {
                this.treatmentField = value;
            }
        }
        
        public string tooth {
            get {
                return this.toothField;
            }
            set {
                this.toothField = value;
            }
        }
        
        public string position {
            get {
                return this.positionField;
            }
            set {
                this.positionField = value;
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
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ReverseClaimResponse2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ReverseClaimResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ErrorMessageType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PaymentSpecificationResponse3Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PaymentSpecificationResponse2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SubscriptionDentalCareNotificationResponse4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SendAttachmentResponse2Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PreAssessmentSTBResponse3Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PreAssessmentClaimResponse4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PreAssessmentClaimResponse3Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SubmitClaimResponse5Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SubmitClaimResponse4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SubmitClaimResponse3Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ClaimResponseType))]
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
    public partial class ReverseClaimResponse2Type : AsyncResponseContentType {
        
        private ReverseClaimStatusType statusField;
        
        private string correctioncaseidField;
        
        private CommentaryType[] commentaryField;
        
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
        
        [System.Xml.Serialization.XmlElementAttribute("commentary")]
        public CommentaryType[] commentary {
            get {
                return this.commentaryField;
            }
            set {
                this.commentaryField = value;
            }
        }

        public static explicit operator TandenV8.ReverseClaimResponse2Type(ReverseClaimResponse2Type msg)
        {
            TandenV8.ReverseClaimResponse2Type result = new TandenV8.ReverseClaimResponse2Type()
                         {
                             requestid = msg.requestid,
                             status = (TandenV8.ReverseClaimStatusType)msg.status,
                             correctioncaseid = msg.correctioncaseid
                         };
            if (msg.commentary != null)
            {
                result.commentary = new TandenV8.Commentary2Type[msg.commentary.Length];
                for (int idx = 0; idx < msg.commentary.Length; idx++)
                {
                    result.commentary[idx] = new TandenV8.Commentary2Type()
                    {
                        code = msg.commentary[idx].code,
                        commentary = msg.commentary[idx].commentary,
                        id = msg.commentary[idx].id
                    };
                }
            }
            return result;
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

        public static explicit operator TandenV8.ReverseClaimResponseType(ReverseClaimResponseType msg)
        {
            return new TandenV8.ReverseClaimResponseType()
            {
                requestid = msg.requestid,
                status = (TandenV8.ReverseClaimStatusType)msg.status,
                correctioncaseid = msg.correctioncaseid
            };
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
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

        public static explicit operator TandenV8.ErrorMessageType(ErrorMessageType msg)
        {
            TandenV8.ErrorMessageType result = new TandenV8.ErrorMessageType();
            result.requestid = msg.requestid;
            if (msg.error != null)
            {
                result.error = new TandenV8.ErrorType[msg.error.Length];
                for (int idx = 0; idx < msg.error.Length; idx++)
                {
                    result.error[idx] = new TandenV8.ErrorType()
                    {
                        errorcode = msg.error[idx].errorcode,
                        errordetails= msg.error[idx].errordetails,
                        errortext= msg.error[idx].errortext,
                    };
                }
            }
            return result;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PaymentSpecificationResponse3Type : AsyncResponseContentType {
        
        private string clinicidField;
        
        private string paymentidField;
        
        private decimal totalamountField;
        
        private decimal totalmunicipalamountField;
        
        private System.DateTime issuedateField;

        private PaymentSpecificationResponse3TypeReimbursedclaim[] reimbursedclaimField;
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
        
        [System.Xml.Serialization.XmlElementAttribute("total-municipal-amount")]
        public decimal totalmunicipalamount {
            get {
                return this.totalmunicipalamountField;
            }
            set {
                this.totalmunicipalamountField = value;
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
        public PaymentSpecificationResponse3TypeReimbursedclaim[] reimbursedclaim {
            get {
                return this.reimbursedclaimField;
            }
            set {
                this.reimbursedclaimField = value;
            }
        }

        public static explicit operator TandenV8.PaymentSpecificationResponse3Type(PaymentSpecificationResponse3Type msg)
        {
            TandenV8.PaymentSpecificationResponse3Type result = new TandenV8.PaymentSpecificationResponse3Type();
            TandenV8.PaymentSpecificationResponse3TypeReimbursedclaim[] claims = msg.reimbursedclaim == null ? null : new TandenV8.PaymentSpecificationResponse3TypeReimbursedclaim[msg.reimbursedclaim.Length];
            result.clinicid = msg.clinicid;
            result.issuedate = msg.issuedate;
            result.paymentid = msg.paymentid;
            result.requestid = msg.requestid;
            result.totalamount = msg.totalamount;
            result.totalmunicipalamount = msg.totalmunicipalamount;
            result.reimbursedclaim = claims;
            for (int idx = 0; msg.reimbursedclaim != null && idx < msg.reimbursedclaim.Length; idx++)
            {
                result.reimbursedclaim[idx] = new TandenV8.PaymentSpecificationResponse3TypeReimbursedclaim()
                                              {
                                                  claimamount = msg.reimbursedclaim[idx].claimamount,
                                                  claimid = msg.reimbursedclaim[idx].claimid,
                                                  municipalamount = msg.reimbursedclaim[idx].municipalamount,
                                                  Item = msg.reimbursedclaim[idx].Item,
                                                  ItemElementName = (TandenV8.ItemChoiceType9)msg.reimbursedclaim[idx].ItemElementName,
                                                  originalclaimid = msg.reimbursedclaim[idx].originalclaimid
                                              };
            }
            return result;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PaymentSpecificationResponse3TypeReimbursedclaim {
        
        private string claimidField;
        
        private decimal claimamountField;

        private decimal municipalamountField;

        private string itemField;
        
        private ItemChoiceType9 itemElementNameField;
        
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

        [System.Xml.Serialization.XmlElementAttribute("municipal-amount")]
        public decimal municipalamount
        {
            get
            {
                return this.municipalamountField;
            }
            set
            {
                this.municipalamountField = value;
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
        public ItemChoiceType9 ItemElementName {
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

        public static explicit operator TandenV8.PaymentSpecificationResponse3Type(PaymentSpecificationResponse2Type msg)
        {
            TandenV8.PaymentSpecificationResponse3Type result = new TandenV8.PaymentSpecificationResponse3Type();
            TandenV8.PaymentSpecificationResponse3TypeReimbursedclaim[] claims = msg.reimbursedclaim == null ? null : new TandenV8.PaymentSpecificationResponse3TypeReimbursedclaim[msg.reimbursedclaim.Length];
            result.clinicid = msg.clinicid;
            result.issuedate = msg.issuedate;
            result.paymentid = msg.paymentid;
            result.requestid = msg.requestid;
            result.totalamount = msg.totalamount;
            result.reimbursedclaim = claims;
            for (int idx = 0; msg.reimbursedclaim != null && idx < msg.reimbursedclaim.Length; idx++)
            {
                result.reimbursedclaim[idx] = new TandenV8.PaymentSpecificationResponse3TypeReimbursedclaim()
                                              {
                                                  claimamount = msg.reimbursedclaim[idx].claimamount,
                                                  claimid = msg.reimbursedclaim[idx].claimid,
                                                  Item = msg.reimbursedclaim[idx].Item,
                                                  ItemElementName = (TandenV8.ItemChoiceType9)msg.reimbursedclaim[idx].ItemElementName,
                                                  originalclaimid = msg.reimbursedclaim[idx].originalclaimid
                                              };
            }
            return result;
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
        
        private ItemChoiceType8 itemElementNameField;
        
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
        public ItemChoiceType8 ItemElementName {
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
}
