// FK "Tanden" schema classes of this version that the clients and the facade use and that stand in no file of
// this namespace: copied from the same generated class of another version where it stands there (source named
// above each), else plain XmlSerializer classes with the members the callers read or set.
namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV6/OPUS.DataAccess.Dental.TandenV6.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class CheckPatientResponse5Type : CheckPatientResponseBaseType {
        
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
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV6/OPUS.DataAccess.Dental.TandenV6.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class CheckPatientResponse6Type : CheckPatientResponseBaseType {
        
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
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV7)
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
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV7)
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

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV7/dentalTandenV7.designer.cs (OPUS TandenV7)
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

    }
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV7)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVCheckPatientv5CompletedEventHandler(object sender, FKTVCheckPatientv5CompletedEventArgs e);
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV7)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVCheckPatientv6CompletedEventHandler(object sender, FKTVCheckPatientv6CompletedEventArgs e);
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV7)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVGetMessageCompletedEventHandler(object sender, FKTVGetMessageCompletedEventArgs e);
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV7)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVPreAssessmentClaimv4CompletedEventHandler(object sender, FKTVPreAssessmentClaimv4CompletedEventArgs e);
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV7)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVPreAssessmentSTBv3CompletedEventHandler(object sender, FKTVPreAssessmentSTBv3CompletedEventArgs e);
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV7)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVRegisterPatientCompletedEventHandler(object sender, FKTVRegisterPatientCompletedEventArgs e);
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV7)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVReverseClaimv2CompletedEventHandler(object sender, FKTVReverseClaimv2CompletedEventArgs e);
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV7)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVSendAttachmentv2CompletedEventHandler(object sender, FKTVSendAttachmentv2CompletedEventArgs e);
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV7)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVStatisticalVisitv3CompletedEventHandler(object sender, FKTVStatisticalVisitv3CompletedEventArgs e);
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV7)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVSubmitClaimv4CompletedEventHandler(object sender, FKTVSubmitClaimv4CompletedEventArgs e);
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV7)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVSubmitClaimv5CompletedEventHandler(object sender, FKTVSubmitClaimv5CompletedEventArgs e);
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVSubscriptionDentalCarev4CompletedEventHandler(object sender, FKTVSubscriptionDentalCarev4CompletedEventArgs e);
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVTestConnectivityCompletedEventHandler(object sender, FKTVTestConnectivityCompletedEventArgs e);
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVTestRoundTripCompletedEventHandler(object sender, FKTVTestRoundTripCompletedEventArgs e);
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    public delegate void FKTVValidateClaimv4CompletedEventHandler(object sender, FKTVValidateClaimv4CompletedEventArgs e);
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV6/OPUS.DataAccess.Dental.TandenV6.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class GetMessageResponseType : ResponseType {
        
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
        // this version's own answer kinds (the element names in the form of the others)
        [System.Xml.Serialization.XmlElementAttribute("PaymentSpecificationResponse.v3", typeof(PaymentSpecificationResponse3Type))]
        [System.Xml.Serialization.XmlElementAttribute("PreAssessmentClaimResponse.v5", typeof(PreAssessmentClaimResponse5Type))]
        [System.Xml.Serialization.XmlElementAttribute("PreAssessmentSTBResponse.v4", typeof(PreAssessmentSTBResponse4Type))]
        [System.Xml.Serialization.XmlElementAttribute("SubmitClaimResponse.v5", typeof(SubmitClaimResponse5Type))]
        [System.Xml.Serialization.XmlElementAttribute("SubmitClaimResponse.v6", typeof(SubmitClaimResponse6Type))]
        [System.Xml.Serialization.XmlElementAttribute("SubscriptionDentalCareNotificationResponse.v5", typeof(SubscriptionDentalCareNotificationResponse5Type))]
        public AsyncResponseContentType Item {
            get {
                return this.itemField;
            }
            set {
                this.itemField = value;
            }
        }

    }
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV6)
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
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum PASTBStatusType {
        
        A,
        
        D,
        
        M,
    }
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV6/OPUS.DataAccess.Dental.TandenV6.cs (OPUS TandenV6)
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
    public abstract partial class ResponseType : TandenMessageType {
    }
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV6/OPUS.DataAccess.Dental.TandenV6.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ReverseClaimRequestType : RequestType {
        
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
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV7/dentalTandenV7.designer.cs (OPUS TandenV7)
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

    }
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum ReverseClaimStatusType {
        
        A,
        
        M,
        
        D,
    }
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum RfrStatus {
        
        A,
        
        D,
        
        M,
    }
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV6/OPUS.DataAccess.Dental.TandenV6.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SendAttachmentRequest2Type : RequestType {
        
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
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV6/OPUS.DataAccess.Dental.TandenV6.cs (OPUS TandenV6); its identity kind is an ItemChoiceType7, as TandenFacade.V8.SubmitAndPreAssessmentRequests.cs and GetPatientIdentity_V8 give it
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class StatisticalVisitRequest3Type : RequestType {
        
        private string clinicidField;
        
        private string itemField;
        
        private ItemChoiceType7 itemElementNameField;
        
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
        public ItemChoiceType7 ItemElementName {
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
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from Rallavik/DataAccess/Dental/TandenV6/StatisticalVisitTreatmentType.cs (OPUS TandenV6)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class StatisticalVisitTreatmentType {
        
        private string diagnosisField;
        
        private string treatmentField;
        
        private string toothField;
        
        private string positionField;
        
        private string itemidField;
        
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
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV6/OPUS.DataAccess.Dental.TandenV6.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubscriptionDentalCareNotificationRequest4Type : RequestType {
        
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

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from 033_RALLAVIK/src/RALLAVIK/DataAccess/Dental/TandenV5/TandenMessage-1.8.xsd.cs (RALLAVIK TandenV5)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    [System.Xml.Serialization.XmlRootAttribute("FK.TV.TestRoundTripRequest", Namespace="http://fk.se/SHS/xsd/tanden", IsNullable=false)]
    public partial class TestRoundTripRequestType : RequestType {
        
        private string clinicidField;
        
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
    }
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum ValidateClaimItemStatusType {
        
        S,
        
        R,
        
        N,
        
        D,
    }
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV6/OPUS.DataAccess.Dental.TandenV6.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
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
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV6/OPUS.DataAccess.Dental.TandenV6.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ATBUsageType2 {
        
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
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV6/OPUS.DataAccess.Dental.TandenV6.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class CheckPatientResponse5TypePreassessmentstb {
        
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
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV6/OPUS.DataAccess.Dental.TandenV6.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class CheckPatientResponse6TypePreassessmentstb {
        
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
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum Gender {
        
        K,
        
        X,
        
        // the names TandenFacade.V8.SubmitAndPreAssessmentRequests.cs gives (another version's): Woman is K (kvinna), Man the other one
        [System.Xml.Serialization.XmlIgnore()]
        Woman = K,
        
        [System.Xml.Serialization.XmlIgnore()]
        Man = X,
    }
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from Rallavik/DataAccess/Dental/TandenV6/HighCostDetails2Type.cs (OPUS TandenV6)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class HighCostDetails2Type {
        
        private decimal amountField;
        
        private System.DateTime startdateField;
        
        private System.DateTime enddateField;
        
        private System.DateTime lasttreatmentdateField;
        
        /// <remarks/>
        public decimal amount {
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
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType5 {
        
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType6 {
        
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from Rallavik/DataAccess/Dental/TandenV6/SubscriptionDefinition2Type.cs (OPUS TandenV6)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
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
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from Rallavik/DataAccess/Dental/TandenV6/SubscriptionDefinition4Type.cs (OPUS TandenV6)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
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
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from Rallavik/DataAccess/Dental/TandenV6/SubscriptionPayment4Type.cs (OPUS TandenV6)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubscriptionPayment4Type {
        
        private string contractidField;
        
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
    }
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum ValidateClaimStatusType {
        
        A,
        
        D,
    }
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from Rallavik/DataAccess/Dental/TandenV6/base64Binary.cs (OPUS TandenV6)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.w3.org/2005/05/xmlmime")]
    public partial class base64Binary {
        
        private string contentTypeField;
        
        private byte[] valueField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        public string contentType {
            get {
                return this.contentTypeField;
            }
            set {
                this.contentTypeField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlTextAttribute(DataType="base64Binary")]
        public byte[] Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }
    }
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from Rallavik/DataAccess/Dental/TandenV6/ATBType.cs (OPUS TandenV6)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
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
        public bool used {
            get {
                return this.usedField;
            }
            set {
                this.usedField = value;
            }
        }
    }
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType1 {
        
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV6)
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
        
        // written: the V8 calls of the facade name it; XML name in the form of the others
        [System.Xml.Serialization.XmlEnumAttribute("Check Patient v7")]
        CheckPatientv7,
        
        // written: the V8 calls of the facade name it; XML name in the form of the others
        [System.Xml.Serialization.XmlEnumAttribute("Pre-Assessment Claim v5")]
        PreAssessmentClaimv5,
        
        // written: the V8 calls of the facade name it; XML name in the form of the others
        [System.Xml.Serialization.XmlEnumAttribute("Submit Claim v6")]
        SubmitClaimv6,
        
        // written: the V8 calls of the facade name it; XML name in the form of the others
        [System.Xml.Serialization.XmlEnumAttribute("Validate Claim v6")]
        ValidateClaimv6,
    }
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType {
        
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType3 {
        
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType4 {
        
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
}

namespace OPUS.DataAccess.Dental.TandenV8 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType7 {
        
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }
}

