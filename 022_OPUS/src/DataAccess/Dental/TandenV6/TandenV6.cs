namespace OPUS.DataAccess.Dental.TandenV6 {
    using System.Xml.Serialization;

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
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
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientRequest6Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientRequest3Type))]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class RequestType : TandenMessageType {
        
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
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ErrorResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(GetMessageResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ValidateClaimResponse4Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponseBaseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponse6Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponse5Type))]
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
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientRequest6Type))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientRequest3Type))]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public abstract class TandenMessageType {
        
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
    public class ErrorType {
        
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
    public class PAClaimItemResultType {
        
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
    public class ClaimItemResultType {
        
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
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public abstract class AsyncResponseContentType {
        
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
    public class ReverseClaimResponse2Type : AsyncResponseContentType {
        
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
        public static explicit operator OPUS.DataAccess.Dental.TandenV7.ReverseClaimResponse2Type(ReverseClaimResponse2Type msg)
        {
            OPUS.DataAccess.Dental.TandenV7.ReverseClaimResponse2Type V7msg = new OPUS.DataAccess.Dental.TandenV7.ReverseClaimResponse2Type();
            V7msg.requestid = msg.requestid;
            V7msg.status = (OPUS.DataAccess.Dental.TandenV7.ReverseClaimStatusType)msg.status;
            V7msg.correctioncaseid = msg.correctioncaseid;
            if (msg.commentary != null) {
                V7msg.commentary = new OPUS.DataAccess.Dental.TandenV7.CommentaryType[msg.commentary.Length];
                for (int i = 0; i < msg.commentary.Length; i++)
                {
                    V7msg.commentary[i] = new OPUS.DataAccess.Dental.TandenV7.CommentaryType();
                    V7msg.commentary[i].code = msg.commentary[i].code;
                    V7msg.commentary[i].commentary = msg.commentary[i].commentary;
                    V7msg.commentary[i].id = msg.commentary[i].id;
                }
            }
            return V7msg;
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class ReverseClaimResponseType : AsyncResponseContentType {
        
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
        public static explicit operator OPUS.DataAccess.Dental.TandenV7.ReverseClaimResponseType(ReverseClaimResponseType msg)
        {
            return new OPUS.DataAccess.Dental.TandenV7.ReverseClaimResponseType
            {
                requestid = msg.requestid,
                status = (OPUS.DataAccess.Dental.TandenV7.ReverseClaimStatusType)msg.status,
                correctioncaseid = msg.correctioncaseid
            };
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class ErrorMessageType : AsyncResponseContentType {
        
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
        public static explicit operator OPUS.DataAccess.Dental.TandenV7.ErrorMessageType(ErrorMessageType msg)
        {
            OPUS.DataAccess.Dental.TandenV7.ErrorMessageType V7msg = new OPUS.DataAccess.Dental.TandenV7.ErrorMessageType();
            V7msg.requestid = msg.requestid;
            if (msg.error != null)
            {
                OPUS.DataAccess.Dental.TandenV7.ErrorType[] v7errors = new OPUS.DataAccess.Dental.TandenV7.ErrorType[msg.error.Length];
                V7msg.error = v7errors;
                for (int i = 0; i < msg.error.Length; i++)
                {
                    V7msg.error[i] = new OPUS.DataAccess.Dental.TandenV7.ErrorType()
                    {
                        errorcode = msg.error[i].errorcode,
                        errordetails = msg.error[i].errordetails,
                        errortext = msg.error[i].errortext
                    };
                }
            }
            return V7msg;
        }
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class PaymentSpecificationResponse2Type : AsyncResponseContentType {
        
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
        public static explicit operator OPUS.DataAccess.Dental.TandenV7.PaymentSpecificationResponse3Type(PaymentSpecificationResponse2Type msg)
        {
            OPUS.DataAccess.Dental.TandenV7.PaymentSpecificationResponse3Type V7msg = new OPUS.DataAccess.Dental.TandenV7.PaymentSpecificationResponse3Type();
            OPUS.DataAccess.Dental.TandenV7.PaymentSpecificationResponse3TypeReimbursedclaim[] v7Claims
                = msg.reimbursedclaim == null ? null : new OPUS.DataAccess.Dental.TandenV7.PaymentSpecificationResponse3TypeReimbursedclaim[msg.reimbursedclaim.Length];
            V7msg.clinicid = msg.clinicid;
            V7msg.issuedate = msg.issuedate;
            V7msg.paymentid = msg.paymentid;
            V7msg.requestid = msg.requestid;
            V7msg.totalamount = msg.totalamount;
            V7msg.reimbursedclaim = v7Claims;
            for (int i = 0; msg.reimbursedclaim != null && i < msg.reimbursedclaim.Length; i++)
            {
                V7msg.reimbursedclaim[i] = new OPUS.DataAccess.Dental.TandenV7.PaymentSpecificationResponse3TypeReimbursedclaim()
                {
                    claimamount = msg.reimbursedclaim[i].claimamount,
                    claimid = msg.reimbursedclaim[i].claimid
                };
            }
            return V7msg;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://fk.se/SHS/xsd/tanden")]
    public class PaymentSpecificationResponse2TypeReimbursedclaim {
        
        private string claimidField;

        private decimal claimamountField;

        private string itemField;

        private ItemChoiceType7 itemElementNameField;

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
        public ItemChoiceType7 ItemElementName {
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
    public class SubscriptionDentalCareNotificationResponse4Type : AsyncResponseContentType {
        
        private string contractidField;

        private string totalreimbursementamountField;

        private string rfridField;

        private RfrStatus rfrstatusField;

        private bool rfrstatusFieldSpecified;

        private CommentaryType[] commentaryField;

        [System.Xml.Serialization.XmlElementAttribute("contract-id", DataType="positiveInteger")]
        public string contractid {
            get {
                return this.contractidField;
            }
            set {
                this.contractidField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute("total-reimbursement-amount", DataType="nonNegativeInteger")]
        public string totalreimbursementamount {
            get {
                return this.totalreimbursementamountField;
            }
            set {
                this.totalreimbursementamountField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute("rfr-id", DataType="positiveInteger")]
        public string rfrid {
            get {
                return this.rfridField;
            }
            set {
                this.rfridField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute("rfr-status")]
        public RfrStatus rfrstatus {
            get {
                return this.rfrstatusField;
            }
            set {
                this.rfrstatusField = value;
            }
        }

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool rfrstatusSpecified {
            get {
                return this.rfrstatusFieldSpecified;
            }
            set {
                this.rfrstatusFieldSpecified = value;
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
        public static explicit operator OPUS.DataAccess.Dental.TandenV7.SubscriptionDentalCareNotificationResponse4Type(SubscriptionDentalCareNotificationResponse4Type msg)
        {
            OPUS.DataAccess.Dental.TandenV7.SubscriptionDentalCareNotificationResponse4Type v7msg = new OPUS.DataAccess.Dental.TandenV7.SubscriptionDentalCareNotificationResponse4Type();
            v7msg.requestid = msg.requestid;
            v7msg.contractid = msg.contractid;
            v7msg.totalreimbursementamount = msg.totalreimbursementamount;
            v7msg.rfrid = msg.rfrid;
            v7msg.rfrstatus = (OPUS.DataAccess.Dental.TandenV7.RfrStatus)msg.rfrstatus;
            v7msg.rfrstatusSpecified = msg.rfrstatusSpecified;

            if (msg.commentary != null)
            {
                v7msg.commentary = new OPUS.DataAccess.Dental.TandenV7.CommentaryType[msg.commentary.Length];
                for (int i = 0; i < msg.commentary.Length; i++)
                {
                    v7msg.commentary[i] = new OPUS.DataAccess.Dental.TandenV7.CommentaryType();
                    v7msg.commentary[i].code = msg.commentary[i].code;
                    v7msg.commentary[i].commentary = msg.commentary[i].commentary;
                    v7msg.commentary[i].id = msg.commentary[i].id;
                }
            }
            return v7msg;
        }
    }
}
