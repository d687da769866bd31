namespace OPUS.DataAccess.Dental.TandenV5 {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType6 {
        
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum RequestTypeShsinvokedinterface {
        
        [System.Xml.Serialization.XmlEnumAttribute("Test Connectivity")]
        TestConnectivity,
        
        [System.Xml.Serialization.XmlEnumAttribute("Register Patient")]
        RegisterPatient,
        
        [System.Xml.Serialization.XmlEnumAttribute("Test Round-Trip")]
        TestRoundTrip,
        
        [System.Xml.Serialization.XmlEnumAttribute("Get Message")]
        GetMessage,
        
        [System.Xml.Serialization.XmlEnumAttribute("Check Patient v2")]
        CheckPatientv2,
        
        [System.Xml.Serialization.XmlEnumAttribute("Validate Claim v2")]
        ValidateClaimv2,
        
        [System.Xml.Serialization.XmlEnumAttribute("Pre-Assessment Claim v2")]
        PreAssessmentClaimv2,
        
        [System.Xml.Serialization.XmlEnumAttribute("Submit Claim v2")]
        SubmitClaimv2,
        
        [System.Xml.Serialization.XmlEnumAttribute("Subscription Dental Care v2")]
        SubscriptionDentalCarev2,
        
        [System.Xml.Serialization.XmlEnumAttribute("Reverse Claim v1")]
        ReverseClaimv1,
        
        [System.Xml.Serialization.XmlEnumAttribute("Send Attachment v2")]
        SendAttachmentv2,
        
        [System.Xml.Serialization.XmlEnumAttribute("Check Patient v3")]
        CheckPatientv3,
        
        [System.Xml.Serialization.XmlEnumAttribute("Check Patient v5")]
        CheckPatientv5,
        
        [System.Xml.Serialization.XmlEnumAttribute("Pre-Assessment Claim v3")]
        PreAssessmentClaimv3,
        
        [System.Xml.Serialization.XmlEnumAttribute("Pre-Assessment Claim v4")]
        PreAssessmentClaimv4,
        
        [System.Xml.Serialization.XmlEnumAttribute("Pre-Assessment STB v3")]
        PreAssessmentSTBv3,
        
        [System.Xml.Serialization.XmlEnumAttribute("Statistical Visit v3")]
        StatisticalVisitv3,
        
        [System.Xml.Serialization.XmlEnumAttribute("Submit Claim v3")]
        SubmitClaimv3,
        
        [System.Xml.Serialization.XmlEnumAttribute("Submit Claim v4")]
        SubmitClaimv4,
        
        [System.Xml.Serialization.XmlEnumAttribute("Subscription Dental Care v3")]
        SubscriptionDentalCarev3,
        
        [System.Xml.Serialization.XmlEnumAttribute("Subscription Dental Care v4")]
        SubscriptionDentalCarev4,
        
        [System.Xml.Serialization.XmlEnumAttribute("Validate Claim v3")]
        ValidateClaimv3,
        
        [System.Xml.Serialization.XmlEnumAttribute("Validate Claim v4")]
        ValidateClaimv4,
        
        [System.Xml.Serialization.XmlEnumAttribute("Reverse Claim v2")]
        ReverseClaimv2,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum Gender {
        
        K,
        
        X,
        
        // the names TandenFacade.V5.SubmitAndPreAssessmentRequests.cs gives (another version's): F is K (kvinna), M the other one
        [System.Xml.Serialization.XmlIgnore()]
        F = K,
        
        [System.Xml.Serialization.XmlIgnore()]
        M = X,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType5 {
        
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum ValidateClaimStatusType {
        
        A,
        
        D,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum PASTBStatusType {
        
        A,
        
        D,
        
        M,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum RfrStatus {
        
        A,
        
        D,
        
        M,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum ValidateClaimItemStatusType {
        
        S,
        
        R,
        
        N,
        
        D,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType4 {
        
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum ReverseClaimStatusType {
        
        A,
        
        M,
        
        D,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType3 {
        
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType2 {
        
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType1 {
        
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType {
        
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum PAClaimItemStatusType {
        
        A,
        
        S,
        
        R,
        
        N,
        
        D,
        
        O,
    }
}

namespace OPUS.DataAccess.Dental.TandenV6 {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType {
        
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum RequestTypeShsinvokedinterface {
        
        [System.Xml.Serialization.XmlEnumAttribute("Test Connectivity")]
        TestConnectivity,
        
        [System.Xml.Serialization.XmlEnumAttribute("Register Patient")]
        RegisterPatient,
        
        [System.Xml.Serialization.XmlEnumAttribute("Test Round-Trip")]
        TestRoundTrip,
        
        [System.Xml.Serialization.XmlEnumAttribute("Get Message")]
        GetMessage,
        
        [System.Xml.Serialization.XmlEnumAttribute("Check Patient v2")]
        CheckPatientv2,
        
        [System.Xml.Serialization.XmlEnumAttribute("Validate Claim v2")]
        ValidateClaimv2,
        
        [System.Xml.Serialization.XmlEnumAttribute("Pre-Assessment Claim v2")]
        PreAssessmentClaimv2,
        
        [System.Xml.Serialization.XmlEnumAttribute("Submit Claim v2")]
        SubmitClaimv2,
        
        [System.Xml.Serialization.XmlEnumAttribute("Subscription Dental Care v2")]
        SubscriptionDentalCarev2,
        
        [System.Xml.Serialization.XmlEnumAttribute("Reverse Claim v1")]
        ReverseClaimv1,
        
        [System.Xml.Serialization.XmlEnumAttribute("Send Attachment v2")]
        SendAttachmentv2,
        
        [System.Xml.Serialization.XmlEnumAttribute("Check Patient v3")]
        CheckPatientv3,
        
        [System.Xml.Serialization.XmlEnumAttribute("Check Patient v5")]
        CheckPatientv5,
        
        [System.Xml.Serialization.XmlEnumAttribute("Check Patient v6")]
        CheckPatientv6,
        
        [System.Xml.Serialization.XmlEnumAttribute("Pre-Assessment Claim v3")]
        PreAssessmentClaimv3,
        
        [System.Xml.Serialization.XmlEnumAttribute("Pre-Assessment Claim v4")]
        PreAssessmentClaimv4,
        
        [System.Xml.Serialization.XmlEnumAttribute("Pre-Assessment STB v3")]
        PreAssessmentSTBv3,
        
        [System.Xml.Serialization.XmlEnumAttribute("Statistical Visit v3")]
        StatisticalVisitv3,
        
        [System.Xml.Serialization.XmlEnumAttribute("Submit Claim v3")]
        SubmitClaimv3,
        
        [System.Xml.Serialization.XmlEnumAttribute("Submit Claim v4")]
        SubmitClaimv4,
        
        [System.Xml.Serialization.XmlEnumAttribute("Subscription Dental Care v3")]
        SubscriptionDentalCarev3,
        
        [System.Xml.Serialization.XmlEnumAttribute("Subscription Dental Care v4")]
        SubscriptionDentalCarev4,
        
        [System.Xml.Serialization.XmlEnumAttribute("Validate Claim v3")]
        ValidateClaimv3,
        
        [System.Xml.Serialization.XmlEnumAttribute("Validate Claim v4")]
        ValidateClaimv4,
        
        [System.Xml.Serialization.XmlEnumAttribute("Reverse Claim v2")]
        ReverseClaimv2,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum Gender {
        
        K,
        
        X,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType7 {
        
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum PAClaimItemStatusType {
        
        A,
        
        S,
        
        R,
        
        N,
        
        D,
        
        O,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType6 {
        
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType5 {
        
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType4 {
        
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType3 {
        
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType2 {
        
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType1 {
        
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum RfrStatus {
        
        A,
        
        D,
        
        M,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum ClaimItemStatusType {
        
        A,
        
        S,
        
        R,
        
        N,
        
        D,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum ValidateClaimItemStatusType {
        
        S,
        
        R,
        
        N,
        
        D,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum ValidateClaimStatusType {
        
        A,
        
        D,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum ReverseClaimStatusType {
        
        A,
        
        M,
        
        D,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum ClaimStatusType {
        
        A,
        
        M,
        
        P,
        
        D,
        
        L,
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum PASTBStatusType {
        
        A,
        
        D,
        
        M,
    }
}

namespace OPUS.DataAccess.Dental.TandenV7 {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum ClaimItemStatusType {
        
        A,
        
        S,
        
        R,
        
        N,
        
        D,
    }

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum ClaimStatusType {
        
        A,
        
        M,
        
        P,
        
        D,
        
        L,
    }
}
namespace OPUS.DataAccess.Dental.TandenV5 {
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public delegate void FKTVGetMessageCompletedEventHandler(object sender, FKTVGetMessageCompletedEventArgs e);
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public delegate void FKTVTestRoundTripCompletedEventHandler(object sender, FKTVTestRoundTripCompletedEventArgs e);
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public delegate void FKTVCheckPatientv5CompletedEventHandler(object sender, FKTVCheckPatientv5CompletedEventArgs e);
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public delegate void FKTVValidateClaimv4CompletedEventHandler(object sender, FKTVValidateClaimv4CompletedEventArgs e);
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public delegate void FKTVPreAssessmentClaimv4CompletedEventHandler(object sender, FKTVPreAssessmentClaimv4CompletedEventArgs e);
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public delegate void FKTVPreAssessmentSTBv3CompletedEventHandler(object sender, FKTVPreAssessmentSTBv3CompletedEventArgs e);
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public delegate void FKTVStatisticalVisitv3CompletedEventHandler(object sender, FKTVStatisticalVisitv3CompletedEventArgs e);
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public delegate void FKTVSubmitClaimv4CompletedEventHandler(object sender, FKTVSubmitClaimv4CompletedEventArgs e);
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public delegate void FKTVReverseClaimv2CompletedEventHandler(object sender, FKTVReverseClaimv2CompletedEventArgs e);
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public delegate void FKTVSendAttachmentv2CompletedEventHandler(object sender, FKTVSendAttachmentv2CompletedEventArgs e);
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public delegate void FKTVCheckPatientv4CompletedEventHandler(object sender, FKTVCheckPatientv4CompletedEventArgs e);
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public delegate void FKTVTestConnectivityCompletedEventHandler(object sender, FKTVTestConnectivityCompletedEventArgs e);
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public delegate void FKTVRegisterPatientCompletedEventHandler(object sender, FKTVRegisterPatientCompletedEventArgs e);
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    public delegate void FKTVSubscriptionDentalCarev4CompletedEventHandler(object sender, FKTVSubscriptionDentalCarev4CompletedEventArgs e);
}

namespace OPUS.DataAccess.Dental.TandenV6 {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVGetMessageCompletedEventHandler(object sender, FKTVGetMessageCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVTestRoundTripCompletedEventHandler(object sender, FKTVTestRoundTripCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVCheckPatientv5CompletedEventHandler(object sender, FKTVCheckPatientv5CompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVCheckPatientv6CompletedEventHandler(object sender, FKTVCheckPatientv6CompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVValidateClaimv4CompletedEventHandler(object sender, FKTVValidateClaimv4CompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVPreAssessmentClaimv4CompletedEventHandler(object sender, FKTVPreAssessmentClaimv4CompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVPreAssessmentSTBv3CompletedEventHandler(object sender, FKTVPreAssessmentSTBv3CompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVStatisticalVisitv3CompletedEventHandler(object sender, FKTVStatisticalVisitv3CompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVSubmitClaimv4CompletedEventHandler(object sender, FKTVSubmitClaimv4CompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVReverseClaimv2CompletedEventHandler(object sender, FKTVReverseClaimv2CompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVSendAttachmentv2CompletedEventHandler(object sender, FKTVSendAttachmentv2CompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVTestConnectivityCompletedEventHandler(object sender, FKTVTestConnectivityCompletedEventArgs e);
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVRegisterPatientCompletedEventHandler(object sender, FKTVRegisterPatientCompletedEventArgs e);
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVSubscriptionDentalCarev4CompletedEventHandler(object sender, FKTVSubscriptionDentalCarev4CompletedEventArgs e);
}
namespace OPUS.DataAccess.Dental.TandenV7 {
    using System;
    using System.Web.Services;
    using System.Web.Services.Protocols;
    using System.Xml.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVGetMessageCompletedEventHandler(object sender, FKTVGetMessageCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVSubmitClaimv5CompletedEventHandler(object sender, FKTVSubmitClaimv5CompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVCheckPatientv5CompletedEventHandler(object sender, FKTVCheckPatientv5CompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVCheckPatientv6CompletedEventHandler(object sender, FKTVCheckPatientv6CompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVPreAssessmentClaimv4CompletedEventHandler(object sender, FKTVPreAssessmentClaimv4CompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVPreAssessmentSTBv3CompletedEventHandler(object sender, FKTVPreAssessmentSTBv3CompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVStatisticalVisitv3CompletedEventHandler(object sender, FKTVStatisticalVisitv3CompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVSubmitClaimv4CompletedEventHandler(object sender, FKTVSubmitClaimv4CompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVReverseClaimv2CompletedEventHandler(object sender, FKTVReverseClaimv2CompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVSendAttachmentv2CompletedEventHandler(object sender, FKTVSendAttachmentv2CompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVRegisterPatientCompletedEventHandler(object sender, FKTVRegisterPatientCompletedEventArgs e);
}
