namespace OPUS.DataAccess.Dental.TandenV2 {
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum ClaimItemStatusType {
        
        /// <remarks/>
        A,
        
        /// <remarks/>
        S,
        
        /// <remarks/>
        R,
        
        /// <remarks/>
        N,
        
        /// <remarks/>
        D,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum ClaimStatusType {
        
        /// <remarks/>
        A,
        
        /// <remarks/>
        M,
        
        /// <remarks/>
        P,
        
        /// <remarks/>
        D,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType {
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType1 {
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType2 {
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType3 {
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType4 {
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType5 {
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType6 {
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ClaimResponse")]
        ClaimResponse,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ErrorMessage")]
        ErrorMessage,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PaymentSpecificationResponse")]
        PaymentSpecificationResponse,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PaymentSpecificationResponse.v2")]
        PaymentSpecificationResponsev2,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PreAssessmentClaimResponse")]
        PreAssessmentClaimResponse,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("PreAssessmentClaimResponse.v2")]
        PreAssessmentClaimResponsev2,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("QueueEmptyResponse")]
        QueueEmptyResponse,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("ReverseClaimResponse.v1")]
        ReverseClaimResponsev1,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SendAttachmentResponse.v2")]
        SendAttachmentResponsev2,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SubmitClaimResponse.v2")]
        SubmitClaimResponsev2,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SubscriptionDentalCareNotificationResponse")]
        SubscriptionDentalCareNotificationResponse,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("SubscriptionDentalCareNotificationResponse.v2")]
        SubscriptionDentalCareNotificationResponsev2,
        
        /// <remarks/>
        [System.Xml.Serialization.XmlEnumAttribute("TestRoundTripResponse")]
        TestRoundTripResponse,
    }
}
