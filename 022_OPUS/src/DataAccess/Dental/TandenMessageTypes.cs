namespace OPUS.DataAccess.Dental.TandenV1 {
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ErrorResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(GetMessageResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ValidateClaimResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ReceiptType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RegisterPatientResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TestConnectivityResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(TestRoundTripRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SubscriptionDentalCareNotificationType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(GetMessageRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ClaimType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SubmitClaimRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(RegisterPatientRequestType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(CheckPatientRequestType))]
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")]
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ErrorMessageType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PaymentSpecificationResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(SubscriptionDentalCareNotificationResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(ClaimResponseType))]
    [System.Xml.Serialization.XmlIncludeAttribute(typeof(PreAssessmentClaimResponseType))]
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ErrorMessageType: AsyncResponseContentType {
        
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
        
        public static explicit operator OPUS.DataAccess.Dental.TandenV2.ErrorMessageType(ErrorMessageType source) {
            OPUS.DataAccess.Dental.TandenV2.ErrorMessageType converted = new OPUS.DataAccess.Dental.TandenV2.ErrorMessageType();
            converted.requestid = source.requestid;
            if (source.error != null) {
                converted.error = new OPUS.DataAccess.Dental.TandenV2.ErrorType[source.error.Length];
                for (int index = 0; index < source.error.Length; index++) {
                    OPUS.DataAccess.Dental.TandenV2.ErrorType item = new OPUS.DataAccess.Dental.TandenV2.ErrorType();
                    item.errorcode = source.error[index].errorcode;
                    item.errordetails = source.error[index].errordetails;
                    item.errortext = source.error[index].errortext;
                    converted.error[index] = item;
                }
            }
            return converted;
        }
        
        public static explicit operator OPUS.DataAccess.Dental.TandenV3.ErrorMessageType(ErrorMessageType source) {
            OPUS.DataAccess.Dental.TandenV3.ErrorMessageType converted = new OPUS.DataAccess.Dental.TandenV3.ErrorMessageType();
            converted.requestid = source.requestid;
            if (source.error != null) {
                converted.error = new OPUS.DataAccess.Dental.TandenV3.ErrorType[source.error.Length];
                for (int index = 0; index < source.error.Length; index++) {
                    OPUS.DataAccess.Dental.TandenV3.ErrorType item = new OPUS.DataAccess.Dental.TandenV3.ErrorType();
                    item.errorcode = source.error[index].errorcode;
                    item.errordetails = source.error[index].errordetails;
                    item.errortext = source.error[index].errortext;
                    converted.error[index] = item;
                }
            }
            return converted;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PaymentSpecificationResponseType: AsyncResponseContentType {
        
        private string clinicidField;
        
        private string paymentidField;
        
        private string totalamountField;
        
        private System.DateTime issuedateField;
        
        private PaymentSpecificationResponseTypeReimbursedclaim[] reimbursedclaimField;
        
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
        [System.Xml.Serialization.XmlElementAttribute("payment-id", DataType="positiveInteger")]
        public string paymentid {
            get {
                return this.paymentidField;
            }
            set {
                this.paymentidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("total-amount", DataType="integer")]
        public string totalamount {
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
        public PaymentSpecificationResponseTypeReimbursedclaim[] reimbursedclaim {
            get {
                return this.reimbursedclaimField;
            }
            set {
                this.reimbursedclaimField = value;
            }
        }
        
        public static explicit operator OPUS.DataAccess.Dental.TandenV2.PaymentSpecificationResponseType(PaymentSpecificationResponseType source) {
            OPUS.DataAccess.Dental.TandenV2.PaymentSpecificationResponseType converted = new OPUS.DataAccess.Dental.TandenV2.PaymentSpecificationResponseType();
            converted.clinicid = source.clinicid;
            converted.issuedate = source.issuedate;
            converted.paymentid = source.paymentid;
            converted.requestid = source.requestid;
            converted.totalamount = source.totalamount;
            if (source.reimbursedclaim != null) {
                converted.reimbursedclaim = new OPUS.DataAccess.Dental.TandenV2.PaymentSpecificationResponseTypeReimbursedclaim[source.reimbursedclaim.Length];
                for (int index = 0; index < source.reimbursedclaim.Length; index++) {
                    OPUS.DataAccess.Dental.TandenV2.PaymentSpecificationResponseTypeReimbursedclaim item = new OPUS.DataAccess.Dental.TandenV2.PaymentSpecificationResponseTypeReimbursedclaim();
                    item.claimamount = source.reimbursedclaim[index].claimamount;
                    item.claimid = source.reimbursedclaim[index].claimid;
                    converted.reimbursedclaim[index] = item;
                }
            }
            return converted;
        }
        
        public static explicit operator OPUS.DataAccess.Dental.TandenV3.PaymentSpecificationResponse2Type(PaymentSpecificationResponseType source) {
            OPUS.DataAccess.Dental.TandenV3.PaymentSpecificationResponse2Type converted = new OPUS.DataAccess.Dental.TandenV3.PaymentSpecificationResponse2Type();
            converted.clinicid = source.clinicid;
            converted.issuedate = source.issuedate;
            converted.paymentid = source.paymentid;
            converted.requestid = source.requestid;
            converted.totalamount = decimal.Parse(source.totalamount);
            if (source.reimbursedclaim != null) {
                converted.reimbursedclaim = new OPUS.DataAccess.Dental.TandenV3.PaymentSpecificationResponse2TypeReimbursedclaim[source.reimbursedclaim.Length];
                for (int index = 0; index < source.reimbursedclaim.Length; index++) {
                    OPUS.DataAccess.Dental.TandenV3.PaymentSpecificationResponse2TypeReimbursedclaim item = new OPUS.DataAccess.Dental.TandenV3.PaymentSpecificationResponse2TypeReimbursedclaim();
                    item.claimamount = decimal.Parse(source.reimbursedclaim[index].claimamount);
                    item.claimid = source.reimbursedclaim[index].claimid;
                    converted.reimbursedclaim[index] = item;
                }
            }
            return converted;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubscriptionDentalCareNotificationResponseType: AsyncResponseContentType {
        
        private string contractidField;
        
        private string atbusagetotalField;
        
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
        [System.Xml.Serialization.XmlElementAttribute("atb-usage-total", DataType="nonNegativeInteger")]
        public string atbusagetotal {
            get {
                return this.atbusagetotalField;
            }
            set {
                this.atbusagetotalField = value;
            }
        }
        
        public static explicit operator OPUS.DataAccess.Dental.TandenV2.SubscriptionDentalCareNotificationResponseType(SubscriptionDentalCareNotificationResponseType source) {
            OPUS.DataAccess.Dental.TandenV2.SubscriptionDentalCareNotificationResponseType converted = new OPUS.DataAccess.Dental.TandenV2.SubscriptionDentalCareNotificationResponseType();
            converted.atbusagetotal = source.atbusagetotal;
            converted.contractid = source.contractid;
            converted.requestid = source.requestid;
            return converted;
        }
        
        public static explicit operator OPUS.DataAccess.Dental.TandenV3.SubscriptionDentalCareNotificationResponseType(SubscriptionDentalCareNotificationResponseType source) {
            OPUS.DataAccess.Dental.TandenV3.SubscriptionDentalCareNotificationResponseType converted = new OPUS.DataAccess.Dental.TandenV3.SubscriptionDentalCareNotificationResponseType();
            converted.atbusagetotal = source.atbusagetotal;
            converted.contractid = source.contractid;
            converted.requestid = source.requestid;
            return converted;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ClaimResponseType: AsyncResponseContentType {
        
        private string claimidField;
        
        private string claimamountField;
        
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
        [System.Xml.Serialization.XmlElementAttribute("claim-amount", DataType="nonNegativeInteger")]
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
        
        public static explicit operator OPUS.DataAccess.Dental.TandenV2.ClaimResponseType(ClaimResponseType source) {
            OPUS.DataAccess.Dental.TandenV2.ClaimResponseType converted = new OPUS.DataAccess.Dental.TandenV2.ClaimResponseType();
            converted.claimamount = source.claimamount;
            converted.claimid = source.claimid;
            converted.requestid = source.requestid;
            if (source.failedreimbursement != null) {
                converted.failedreimbursement = new OPUS.DataAccess.Dental.TandenV2.ReimbursementType[source.failedreimbursement.Length];
                for (int index = 0; index < source.failedreimbursement.Length; index++) {
                    OPUS.DataAccess.Dental.TandenV2.ReimbursementType item = new OPUS.DataAccess.Dental.TandenV2.ReimbursementType();
                    item.itemid = source.failedreimbursement[index].itemid;
                    item.reimbursementcomment = source.failedreimbursement[index].reimbursementcomment;
                    converted.failedreimbursement[index] = item;
                }
            }
            return converted;
        }
        
        public static explicit operator OPUS.DataAccess.Dental.TandenV3.ClaimResponseType(ClaimResponseType source) {
            OPUS.DataAccess.Dental.TandenV3.ClaimResponseType converted = new OPUS.DataAccess.Dental.TandenV3.ClaimResponseType();
            converted.claimamount = source.claimamount;
            converted.claimid = source.claimid;
            converted.requestid = source.requestid;
            if (source.failedreimbursement != null) {
                converted.failedreimbursement = new OPUS.DataAccess.Dental.TandenV3.ReimbursementType[source.failedreimbursement.Length];
                for (int index = 0; index < source.failedreimbursement.Length; index++) {
                    OPUS.DataAccess.Dental.TandenV3.ReimbursementType item = new OPUS.DataAccess.Dental.TandenV3.ReimbursementType();
                    item.itemid = source.failedreimbursement[index].itemid;
                    item.reimbursementcomment = source.failedreimbursement[index].reimbursementcomment;
                    converted.failedreimbursement[index] = item;
                }
            }
            return converted;
        }
    }
    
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
        
        public static explicit operator OPUS.DataAccess.Dental.TandenV2.PreAssessmentClaimResponseType(PreAssessmentClaimResponseType source) {
            OPUS.DataAccess.Dental.TandenV2.PreAssessmentClaimResponseType converted = new OPUS.DataAccess.Dental.TandenV2.PreAssessmentClaimResponseType();
            converted.claimid = source.claimid;
            converted.requestid = source.requestid;
            if (source.failedreimbursement != null) {
                converted.failedreimbursement = new OPUS.DataAccess.Dental.TandenV2.ReimbursementType[source.failedreimbursement.Length];
                for (int index = 0; index < source.failedreimbursement.Length; index++) {
                    OPUS.DataAccess.Dental.TandenV2.ReimbursementType item = new OPUS.DataAccess.Dental.TandenV2.ReimbursementType();
                    item.itemid = source.failedreimbursement[index].itemid;
                    item.reimbursementcomment = source.failedreimbursement[index].reimbursementcomment;
                    converted.failedreimbursement[index] = item;
                }
            }
            return converted;
        }
        
        public static explicit operator OPUS.DataAccess.Dental.TandenV3.PreAssessmentClaimResponse3Type(PreAssessmentClaimResponseType source) {
            OPUS.DataAccess.Dental.TandenV3.PreAssessmentClaimResponse3Type converted = new OPUS.DataAccess.Dental.TandenV3.PreAssessmentClaimResponse3Type();
            converted.claimid = source.claimid;
            converted.requestid = source.requestid;
            if (source.failedreimbursement != null) {
                converted.commentary = new OPUS.DataAccess.Dental.TandenV3.CommentaryType[source.failedreimbursement.Length];
                for (int index = 0; index < source.failedreimbursement.Length; index++) {
                    OPUS.DataAccess.Dental.TandenV3.CommentaryType item = new OPUS.DataAccess.Dental.TandenV3.CommentaryType();
                    item.id = source.failedreimbursement[index].itemid;
                    item.commentary = source.failedreimbursement[index].reimbursementcomment;
                    converted.commentary[index] = item;
                }
            }
            return converted;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubscriptionShowType {
        
        private string contractidField;
        
        private string careprovideridField;
        
        private string priceField;
        
        private System.DateTime startdateField;
        
        private System.DateTime enddateField;
        
        private string[] diagnosisField;
        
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
        [System.Xml.Serialization.XmlElementAttribute("care-provider-id", DataType="positiveInteger")]
        public string careproviderid {
            get {
                return this.careprovideridField;
            }
            set {
                this.careprovideridField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="positiveInteger")]
        public string price {
            get {
                return this.priceField;
            }
            set {
                this.priceField = value;
            }
        }
        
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
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class HighCostDetailsType {
        
        private string amountField;
        
        private System.DateTime startdateField;
        
        private System.DateTime enddateField;
        
        private System.DateTime lasttreatmentdateField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="nonNegativeInteger")]
        public string amount {
            get {
                return this.amountField;
            }
            set {
                this.amountField = value;
            }
        }
        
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
        [System.Xml.Serialization.XmlElementAttribute("last-treatment-date", DataType="date")]
        public System.DateTime lasttreatmentdate {
            get {
                return this.lasttreatmentdateField;
            }
            set {
                this.lasttreatmentdateField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ATBType {
        
        private string amountField;
        
        private System.DateTime startdateField;
        
        private System.DateTime enddateField;
        
        private bool usedField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="positiveInteger")]
        public string amount {
            get {
                return this.amountField;
            }
            set {
                this.amountField = value;
            }
        }
        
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
        public bool used {
            get {
                return this.usedField;
            }
            set {
                this.usedField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubscriptionPaymentType {
        
        private string contractidField;
        
        private string atbusagecountField;
        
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
        [System.Xml.Serialization.XmlElementAttribute("atb-usage-count", DataType="positiveInteger")]
        public string atbusagecount {
            get {
                return this.atbusagecountField;
            }
            set {
                this.atbusagecountField = value;
            }
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.42")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubscriptionDefinitionType {
        
        private System.DateTime startdateField;
        
        private System.DateTime enddateField;
        
        private string priceField;
        
        private string atbusagecountField;
        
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
}
