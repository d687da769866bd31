// FK "Tanden" first schema (namespace TandenV1): what its service client (Forsakringskassan.Tandvardsstod.cs) and the
// first-generation facade (TandenFacade.FirstGeneration.*.cs) use and no file of it holds, as the
// TandenV2/V3 siblings have them: the completion delegates of the client's asynchronous calls, the invoked-interface and
// identity-choice enums, the treatment fields that ClaimTypeTreatment (SchemaV10-0.cs) inherits, and the request and
// answer members the facade sets and reads (the XML names as the TandenV2/V3 siblings give them).
namespace OPUS.DataAccess.Dental.TandenV1 {

    /// <summary>
    /// Each member carries the exact text that the XML serializer writes and accepts, spaces
    /// included, so CheckPatient is written as "Check Patient". Renaming a member is harmless, but
    /// changing an XmlEnum string changes the value on the wire. AnonymousType=true marks this as
    /// an inline schema type with no name of its own. Members take the values 0 to 8 in declaration
    /// order, so an unset field of this type reads as RegisterPatient.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum RequestTypeShsinvokedinterface {
        /// <summary>
        /// When reading, text that matches none of these nine strings makes the XmlSerializer throw
        /// instead of falling back to a default member.
        /// </summary>
        [System.Xml.Serialization.XmlEnumAttribute("Register Patient")]
        RegisterPatient,
        [System.Xml.Serialization.XmlEnumAttribute("Check Patient")]
        CheckPatient,
        [System.Xml.Serialization.XmlEnumAttribute("Validate Claim")]
        ValidateClaim,
        [System.Xml.Serialization.XmlEnumAttribute("Get Message")]
        GetMessage,
        [System.Xml.Serialization.XmlEnumAttribute("Pre-Assessment Claim")]
        PreAssessmentClaim,
        [System.Xml.Serialization.XmlEnumAttribute("Submit Claim")]
        SubmitClaim,
        [System.Xml.Serialization.XmlEnumAttribute("Subscription Dental Care")]
        SubscriptionDentalCare,
        [System.Xml.Serialization.XmlEnumAttribute("Test Connectivity")]
        TestConnectivity,
        [System.Xml.Serialization.XmlEnumAttribute("Test Round-Trip")]
        TestRoundTrip,
    }

    // the patient-identity choice (foreign identity number or Swedish social security number) of an Item
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType {
        /// <summary>
        /// These XmlEnum strings must equal the element names in the XmlElement attributes on
        /// CheckPatientRequestType.Item, because XmlChoiceIdentifier picks the element by matching
        /// them. foreignidentitynumber has the value 0, so a request that sets Item but leaves
        /// ItemElementName untouched is written as foreign-identity-number.
        /// </summary>
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }

    /// <summary>
    /// Holds the same two names as ItemChoiceType but is a separate type, used by
    /// ClaimType.ItemElementName, so the two choices cannot be assigned to each other without a
    /// cast. IncludeInSchema=false keeps it out of any exported schema, since it only steers
    /// serialization.
    /// </summary>
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType1 {
        /// <summary>
        /// As in ItemChoiceType, this member has the value 0 and is therefore the choice a new
        /// ClaimType starts with.
        /// </summary>
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class TreatmentCombinationType {

        /// <summary>
        /// These are backing fields only; the serializer reads and writes through the public
        /// properties below.
        /// </summary>
        private string itemidField;

        private string diagnosisField;

        private string treatmentField;

        /// <summary>
        /// The item id is written as an XML attribute named item-id, not as an element. It is held
        /// as a string typed positiveInteger, so a value with more digits than a long cannot
        /// overflow here, and any numeric parsing is left to whoever reads it.
        /// </summary>
        [System.Xml.Serialization.XmlAttributeAttribute("item-id", DataType="positiveInteger")]
        public string itemid {
            get {
                return this.itemidField;
            }
            set {
                this.itemidField = value;
            }
        }

        /// <summary>
        /// With no XmlElement attribute, the element name is the property name itself, diagnosis,
        /// and the same holds for treatment below; renaming either property changes the XML.
        /// </summary>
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
    }

    /// <summary>
    /// A handler of this type receives the completion of the RegisterPatient call through the
    /// arguments class below; the same delegate-and-arguments pair repeats for each operation
    /// further down.
    /// </summary>
    public delegate void FKTVRegisterPatientCompletedEventHandler(object sender, FKTVRegisterPatientCompletedEventArgs e);

    public partial class FKTVRegisterPatientCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {

        /// <summary>
        /// Holds the decoded reply parts as plain objects; only element 0 is ever read, and only by
        /// Result.
        /// </summary>
        private object[] results;

        /// <summary>
        /// Internal, so only code in this assembly can build these arguments; exception and
        /// cancelled go to the base class, which Result consults before it touches results.
        /// </summary>
        internal FKTVRegisterPatientCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public RegisterPatientResponseType Result {
            get {
                // Throws a TargetInvocationException wrapping Error when the call failed, or an
                // InvalidOperationException when it was cancelled, so a handler that reads Result
                // first sees failures as exceptions; checking Error and Cancelled beforehand
                // avoids the throw.
                this.RaiseExceptionIfNecessary();
                // The cast succeeds only if element 0 is a RegisterPatientResponseType or null; a
                // null entry comes back as a null Result, not as an exception.
                return ((RegisterPatientResponseType)(this.results[0]));
            }
        }
    }

    public delegate void FKTVCheckPatientCompletedEventHandler(object sender, FKTVCheckPatientCompletedEventArgs e);

    public partial class FKTVCheckPatientCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal FKTVCheckPatientCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public CheckPatientResponseType Result {
            get {
                this.RaiseExceptionIfNecessary();
                // As with RegisterPatient, a failed or cancelled call throws before this cast is
                // reached.
                return ((CheckPatientResponseType)(this.results[0]));
            }
        }
    }

    public delegate void FKTVValidateClaimCompletedEventHandler(object sender, FKTVValidateClaimCompletedEventArgs e);

    public partial class FKTVValidateClaimCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal FKTVValidateClaimCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public ValidateClaimResponseType Result {
            get {
                this.RaiseExceptionIfNecessary();
                // ValidateClaim answers with its own response type, unlike pre-assessment,
                // submission, subscription and round trip below, which all answer with a
                // ReceiptType.
                return ((ValidateClaimResponseType)(this.results[0]));
            }
        }
    }

    public delegate void FKTVGetMessageCompletedEventHandler(object sender, FKTVGetMessageCompletedEventArgs e);

    public partial class FKTVGetMessageCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal FKTVGetMessageCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public GetMessageResponseType Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((GetMessageResponseType)(this.results[0]));
            }
        }
    }

    public delegate void FKTVPreAssessmentClaimCompletedEventHandler(object sender, FKTVPreAssessmentClaimCompletedEventArgs e);

    public partial class FKTVPreAssessmentClaimCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal FKTVPreAssessmentClaimCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public ReceiptType Result {
            get {
                this.RaiseExceptionIfNecessary();
                // Because these four operations share ReceiptType as Result, a handler for any of
                // them can reuse the same receipt-reading code.
                return ((ReceiptType)(this.results[0]));
            }
        }
    }

    public delegate void FKTVSubmitClaimCompletedEventHandler(object sender, FKTVSubmitClaimCompletedEventArgs e);

    public partial class FKTVSubmitClaimCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal FKTVSubmitClaimCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public ReceiptType Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((ReceiptType)(this.results[0]));
            }
        }
    }

    public delegate void FKTVSubscriptionDentalCareCompletedEventHandler(object sender, FKTVSubscriptionDentalCareCompletedEventArgs e);

    public partial class FKTVSubscriptionDentalCareCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal FKTVSubscriptionDentalCareCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public ReceiptType Result {
            get {
                this.RaiseExceptionIfNecessary();
                return ((ReceiptType)(this.results[0]));
            }
        }
    }

    public delegate void FKTVTestConnectivityCompletedEventHandler(object sender, FKTVTestConnectivityCompletedEventArgs e);

    public partial class FKTVTestConnectivityCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal FKTVTestConnectivityCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public TestConnectivityResponseType Result {
            get {
                this.RaiseExceptionIfNecessary();
                // TestConnectivityResponseType derives from ReceiptType (see TandenV1.Types.cs),
                // so this Result can also be handled as a receipt.
                return ((TestConnectivityResponseType)(this.results[0]));
            }
        }
    }

    public delegate void FKTVTestRoundTripCompletedEventHandler(object sender, FKTVTestRoundTripCompletedEventArgs e);

    public partial class FKTVTestRoundTripCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs {

        private object[] results;

        internal FKTVTestRoundTripCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState) :
                base(exception, cancelled, userState) {
            this.results = results;
        }

        public ReceiptType Result {
            get {
                this.RaiseExceptionIfNecessary();
                // The round trip's Result is a plain ReceiptType, not the
                // TestRoundTripResponseType in TandenV1.Types.cs, which derives from
                // AsyncResponseContentType instead.
                return ((ReceiptType)(this.results[0]));
            }
        }
    }
    // the claim the facade fills for a pre-assessment and (through SubmitClaimRequestType) a validation or submission
    public partial class ClaimType {

        private string clinicidField;

        /// <summary>
        /// Members here carry hyphenated XML names, so clinicid is written as clinic-id; ClaimType
        /// derives from RequestType, so RequestType's members are serialized with it.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("clinic-id")]
        public string clinicid {
            get {
                return this.clinicidField;
            }
            set {
                this.clinicidField = value;
            }
        }

        private string dentistidField;

        [System.Xml.Serialization.XmlElementAttribute("dentist-id")]
        public string dentistid {
            get {
                return this.dentistidField;
            }
            set {
                this.dentistidField = value;
            }
        }

        private string ItemField;

        /// <summary>
        /// One string, written under either foreign-identity-number or social-security-number, with
        /// the tag chosen at write time from ItemElementName. Set both together, for example Item
        /// to the number and ItemElementName to ItemChoiceType1.socialsecuritynumber, or the
        /// default foreign-identity-number tag is used. On reading, the serializer fills
        /// ItemElementName from the tag it found.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("foreign-identity-number", typeof(string)), System.Xml.Serialization.XmlElementAttribute("social-security-number", typeof(string)), System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")]
        public string Item {
            get {
                return this.ItemField;
            }
            set {
                this.ItemField = value;
            }
        }

        private ItemChoiceType1 ItemElementNameField;

        /// <summary>
        /// XmlIgnore keeps the selector itself out of the XML; it only decides which tag Item gets.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public ItemChoiceType1 ItemElementName {
            get {
                return this.ItemElementNameField;
            }
            set {
                this.ItemElementNameField = value;
            }
        }

        private string claimidField;

        /// <summary>
        /// Also a positiveInteger held as a string, so "0" or "-1" breaks the schema even though
        /// the property accepts any string.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("claim-id", DataType="positiveInteger")]
        public string claimid {
            get {
                return this.claimidField;
            }
            set {
                this.claimidField = value;
            }
        }

        private ClaimTypeTreatment[] treatmentField;

        /// <summary>
        /// XmlElement on an array writes each entry as its own treatment element directly inside
        /// the claim, with no wrapping list element; a null array writes no treatment elements at
        /// all.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("treatment")]
        public ClaimTypeTreatment[] treatment {
            get {
                return this.treatmentField;
            }
            set {
                this.treatmentField = value;
            }
        }
    }

    // the high-cost reset flag and the ATB usage a validation/submission adds
    public partial class SubmitClaimRequestType {

        private bool highcostresetField;

        /// <summary>
        /// A plain bool, so an unset flag is false and is sent as false.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("high-cost-reset")]
        public bool highcostreset {
            get {
                return this.highcostresetField;
            }
            set {
                this.highcostresetField = value;
            }
        }

        private SubmitClaimRequestTypeAtbusage atbusageField;

        /// <summary>
        /// A null reference writes no atb-usage element.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("atb-usage")]
        public SubmitClaimRequestTypeAtbusage atbusage {
            get {
                return this.atbusageField;
            }
            set {
                this.atbusageField = value;
            }
        }
    }

    // the patient a check asks for
    public partial class CheckPatientRequestType {

        private string ItemField;

        /// <summary>
        /// Same choice pattern as ClaimType.Item, but selected through ItemChoiceType instead of
        /// ItemChoiceType1.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("foreign-identity-number", typeof(string)), System.Xml.Serialization.XmlElementAttribute("social-security-number", typeof(string)), System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")]
        public string Item {
            get {
                return this.ItemField;
            }
            set {
                this.ItemField = value;
            }
        }

        private ItemChoiceType ItemElementNameField;

        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public ItemChoiceType ItemElementName {
            get {
                return this.ItemElementNameField;
            }
            set {
                this.ItemElementNameField = value;
            }
        }
    }

    // the patient check's answer as CheckPatient stores it
    public partial class CheckPatientResponseType {

        private bool eligbleField;

        /// <summary>
        /// With no XmlElement attribute, the element name is the property name exactly as spelled,
        /// eligble; renaming the property would stop it from binding to the reply.
        /// </summary>
        public bool eligble {
            get {
                return this.eligbleField;
            }
            set {
                this.eligbleField = value;
            }
        }

        private System.DateTime birthdateField;

        /// <summary>
        /// DataType date makes the serializer write only the calendar part, as yyyy-MM-dd, and read
        /// it back as a DateTime at midnight; if the element is absent, the field keeps
        /// DateTime.MinValue.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("birth-date", DataType="date")]
        public System.DateTime birthdate {
            get {
                return this.birthdateField;
            }
            set {
                this.birthdateField = value;
            }
        }

        private HighCostDetailsType highcostdetailsField;

        [System.Xml.Serialization.XmlElementAttribute("high-cost-details")]
        public HighCostDetailsType highcostdetails {
            get {
                return this.highcostdetailsField;
            }
            set {
                this.highcostdetailsField = value;
            }
        }

        private ATBType[] atbField;

        /// <summary>
        /// Each repeated atb element becomes one ATBType entry, kept in document order.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("atb")]
        public ATBType[] atb {
            get {
                return this.atbField;
            }
            set {
                this.atbField = value;
            }
        }

        private SubscriptionShowType subscriptionField;

        /// <summary>
        /// The element name is the property name, subscription, since no attribute overrides it.
        /// </summary>
        public SubscriptionShowType subscription {
            get {
                return this.subscriptionField;
            }
            set {
                this.subscriptionField = value;
            }
        }
    }

    // the clinic whose answers are fetched
    public partial class GetMessageRequestType {

        private string clinicidField;

        /// <summary>
        /// Only the clinic is sent; its reply arrives through the GetMessage completion arguments
        /// above.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("clinic-id")]
        public string clinicid {
            get {
                return this.clinicidField;
            }
            set {
                this.clinicidField = value;
            }
        }
    }

    // the clinic the round trip is sent for
    public partial class TestRoundTripRequestType {

        private string clinicidField;

        /// <summary>
        /// Same clinic-id element name as in ClaimType and GetMessageRequestType.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("clinic-id")]
        public string clinicid {
            get {
                return this.clinicidField;
            }
            set {
                this.clinicidField = value;
            }
        }
    }

    // the errors of FK's error answer
    public partial class ErrorResponseType {

        private ErrorType[] errorField;

        /// <summary>
        /// Each error element becomes one ErrorType entry, kept in document order.
        /// </summary>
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
