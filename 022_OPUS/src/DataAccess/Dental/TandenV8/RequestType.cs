using System.Xml.Serialization;

namespace OPUS.DataAccess.Dental.TandenV8 {

/// <remarks/>
[System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.8.3928.0")]
[System.SerializableAttribute()]
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
[XmlInclude(typeof(StatisticalVisitRequest3Type))]
[XmlInclude(typeof(ReverseClaimRequestType))]
[XmlInclude(typeof(TestRoundTripRequestType))]
[XmlInclude(typeof(SendAttachmentRequest2Type))]
[XmlInclude(typeof(SubscriptionDentalCareNotificationRequest5Type))]
[XmlInclude(typeof(SubscriptionDentalCareNotificationRequest4Type))]
[XmlInclude(typeof(GetMessageRequestType))]
[XmlInclude(typeof(PreAssessmentSTBRequest4Type))]
[XmlInclude(typeof(PreAssessmentSTBRequest3Type))]
[XmlInclude(typeof(PreAssessmentClaimRequest5Type))]
[XmlInclude(typeof(PreAssessmentClaimRequest4Type))]
[XmlInclude(typeof(SubmitClaimRequest6Type))]
[XmlInclude(typeof(ValidateClaimRequest6Type))]
[XmlInclude(typeof(FullClaimRequest5Type))]
[XmlInclude(typeof(FullClaimRequest4Type))]
[XmlInclude(typeof(RegisterPatientRequestType))]
[XmlInclude(typeof(CheckPatientRequest7Type))]
[XmlInclude(typeof(CheckPatientRequest6Type))]
[XmlInclude(typeof(CheckPatientRequest3Type))]
public class RequestType : TandenMessageType {
    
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
[System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.8.3928.0")]
[System.SerializableAttribute()]
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
[XmlInclude(typeof(ResponseType))]
[XmlInclude(typeof(ErrorResponseType))]
[XmlInclude(typeof(GetMessageResponseType))]
[XmlInclude(typeof(ValidateClaimResponse6Type))]
[XmlInclude(typeof(ValidateClaimResponse5Type))]
[XmlInclude(typeof(ValidateClaimResponse4Type))]
[XmlInclude(typeof(CheckPatientResponseBaseType))]
[XmlInclude(typeof(CheckPatientResponse7Type))]
[XmlInclude(typeof(CheckPatientResponse6Type))]
[XmlInclude(typeof(CheckPatientResponse5Type))]
[XmlInclude(typeof(ReceiptType))]
[XmlInclude(typeof(RegisterPatientResponseType))]
[XmlInclude(typeof(TestConnectivityResponseType))]
[XmlInclude(typeof(RequestType))]
[XmlInclude(typeof(StatisticalVisitRequest3Type))]
[XmlInclude(typeof(ReverseClaimRequestType))]
[XmlInclude(typeof(TestRoundTripRequestType))]
[XmlInclude(typeof(SendAttachmentRequest2Type))]
[XmlInclude(typeof(SubscriptionDentalCareNotificationRequest5Type))]
[XmlInclude(typeof(SubscriptionDentalCareNotificationRequest4Type))]
[XmlInclude(typeof(GetMessageRequestType))]
[XmlInclude(typeof(PreAssessmentSTBRequest4Type))]
[XmlInclude(typeof(PreAssessmentSTBRequest3Type))]
[XmlInclude(typeof(PreAssessmentClaimRequest5Type))]
[XmlInclude(typeof(PreAssessmentClaimRequest4Type))]
[XmlInclude(typeof(SubmitClaimRequest6Type))]
[XmlInclude(typeof(ValidateClaimRequest6Type))]
[XmlInclude(typeof(FullClaimRequest5Type))]
[XmlInclude(typeof(FullClaimRequest4Type))]
[XmlInclude(typeof(RegisterPatientRequestType))]
[XmlInclude(typeof(CheckPatientRequest7Type))]
[XmlInclude(typeof(CheckPatientRequest6Type))]
[XmlInclude(typeof(CheckPatientRequest3Type))]
public abstract class TandenMessageType {
    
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
[System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.8.3928.0")]
[System.SerializableAttribute()]
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
public class ErrorType {
    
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
[System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.8.3928.0")]
[System.SerializableAttribute()]
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
public class PAClaimItemResult5Type {
    
    private PAClaimItemStatusType statusField;
    
    private bool steField;
    
    private string reimbursementcommentField;
    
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
    public bool ste {
        get {
            return this.steField;
        }
        set {
            this.steField = value;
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
[System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.8.3928.0")]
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
[System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.8.3928.0")]
[System.SerializableAttribute()]
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
public class SubmitClaimItemResult6Type {
    
    private ClaimItemStatusType statusField;
    
    private bool steField;
    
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
    public bool ste {
        get {
            return this.steField;
        }
        set {
            this.steField = value;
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
[System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.8.3928.0")]
[System.SerializableAttribute()]
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
public class ClaimItemResultType {
    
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
[System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.8.3928.0")]
[System.SerializableAttribute()]
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
[XmlInclude(typeof(ReverseClaimResponse2Type))]
[XmlInclude(typeof(ReverseClaimResponseType))]
[XmlInclude(typeof(ErrorMessageType))]
[XmlInclude(typeof(PaymentSpecificationResponse3Type))]
[XmlInclude(typeof(PaymentSpecificationResponse2Type))]
[XmlInclude(typeof(SubscriptionDentalCareNotificationResponse5Type))]
[XmlInclude(typeof(SubscriptionDentalCareNotificationResponse4Type))]
[XmlInclude(typeof(SendAttachmentResponse2Type))]
[XmlInclude(typeof(PreAssessmentSTBResponse4Type))]
[XmlInclude(typeof(PreAssessmentSTBResponse3Type))]
[XmlInclude(typeof(PreAssessmentClaimResponse5Type))]
[XmlInclude(typeof(PreAssessmentClaimResponse4Type))]
[XmlInclude(typeof(PreAssessmentClaimResponse3Type))]
[XmlInclude(typeof(SubmitClaimResponse6Type))]
[XmlInclude(typeof(SubmitClaimResponse5Type))]
[XmlInclude(typeof(SubmitClaimResponse4Type))]
[XmlInclude(typeof(SubmitClaimResponse3Type))]
[XmlInclude(typeof(ClaimResponseType))]
[XmlInclude(typeof(TestRoundTripResponseType))]
[XmlInclude(typeof(QueueEmptyResponseType))]
public abstract class AsyncResponseContentType {
    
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
[System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.8.3928.0")]
[System.SerializableAttribute()]
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
public class ReverseClaimResponse2Type : AsyncResponseContentType {
    
    private ReverseClaimStatusType statusField;
    
    private string correctioncaseidField;
    
    private Commentary2Type[] commentaryField;
    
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
    public Commentary2Type[] commentary {
        get {
            return this.commentaryField;
        }
        set {
            this.commentaryField = value;
        }
    }
}

/// <remarks/>
[System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.8.3928.0")]
[System.SerializableAttribute()]
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
public class PaymentSpecificationResponse3Type : AsyncResponseContentType {
    
    private string clinicidField;
    
    private string paymentidField;
    
    private decimal totalamountField;
    
    private decimal totalmunicipalamountField;
    
    private System.DateTime issuedateField;
    
    private PaymentSpecificationResponse3TypeReimbursedclaim[] reimbursedclaimField;
    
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
    [System.Xml.Serialization.XmlElementAttribute("total-municipal-amount")]
    public decimal totalmunicipalamount {
        get {
            return this.totalmunicipalamountField;
        }
        set {
            this.totalmunicipalamountField = value;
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
    public PaymentSpecificationResponse3TypeReimbursedclaim[] reimbursedclaim {
        get {
            return this.reimbursedclaimField;
        }
        set {
            this.reimbursedclaimField = value;
        }
    }
}

/// <remarks/>
[System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.8.3928.0")]
[System.SerializableAttribute()]
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://fk.se/SHS/xsd/tanden")]
public class PaymentSpecificationResponse3TypeReimbursedclaim {
    
    private string claimidField;
    
    private decimal claimamountField;
    
    private decimal municipalamountField;
    
    private string itemField;
    
    private ItemChoiceType9 itemElementNameField;
    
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
    [System.Xml.Serialization.XmlElementAttribute("municipal-amount")]
    public decimal municipalamount {
        get {
            return this.municipalamountField;
        }
        set {
            this.municipalamountField = value;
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
    public ItemChoiceType9 ItemElementName {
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
[System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.8.3928.0")]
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
[System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.8.3928.0")]
[System.SerializableAttribute()]
[System.Diagnostics.DebuggerStepThroughAttribute()]
[System.ComponentModel.DesignerCategoryAttribute("code")]
[System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://fk.se/SHS/xsd/tanden")]
public class PaymentSpecificationResponse2TypeReimbursedclaim {
    
    private string claimidField;
    
    private decimal claimamountField;
    
    private string itemField;
    
    private ItemChoiceType8 itemElementNameField;
    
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
    public ItemChoiceType8 ItemElementName {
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
}
