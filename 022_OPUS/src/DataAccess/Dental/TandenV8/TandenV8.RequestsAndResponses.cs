// FK "Tanden" schema classes of this version that stand in no other file, for their callers (the clients, the
// facade): plain XmlSerializer classes in the form of the generated ones around them, holding the members the callers
// read or set, with the element names of the schema's naming (lower-case words joined by "-").
namespace OPUS.DataAccess.Dental.TandenV8 {
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class CheckPatientRequest3Type : RequestType {
    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class CheckPatientRequest6Type : RequestType {
        /// <summary>
        /// Kept as a string because that is the .NET type XmlSerializer requires for the schema's
        /// "positiveInteger" type, which accepts only whole numbers above zero. So "12" fits, while
        /// "0", "-3" and "1.5" do not. A null value writes no clinic-id element at all.
        /// </summary>
        private string clinicidField;
        
        /// <summary>
        /// Holds the identity text for whichever of the two element names is chosen. Both names
        /// carry a plain string, so the value alone cannot tell the serializer which element to
        /// write; ItemElementName decides that.
        /// </summary>
        private string ItemField;
        
        /// <summary>
        /// Paired with Item through XmlChoiceIdentifier: when writing, its value picks the element
        /// name, and when reading, the serializer sets it to the name it found. Being a
        /// non-nullable enum, it starts at its enum's first member, so a caller who sets Item but
        /// not this selector gets that first member's element name.
        /// </summary>
        private ItemChoiceType1 ItemElementNameField;
        
        [System.Xml.Serialization.XmlElementAttribute("clinic-id", DataType="positiveInteger")]
        public string clinicid {
            get {
                return this.clinicidField;
            }
            set {
                this.clinicidField = value;
            }
        }
        
        /// <summary>
        /// Two element names share one CLR type here, which is why a choice identifier is needed.
        /// The serializer looks up the member named "ItemElementName" when it is built, and fails
        /// then if that member is missing or its enum has no value for one of these two element
        /// names.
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
        
        /// <summary>
        /// XmlIgnore keeps the selector out of the document, so it never appears as an element of
        /// its own. Its only job is to steer which name Item is written under.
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

    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class CheckPatientRequest7Type : RequestType {
        /// <summary>
        /// Unlike the version-6 check request, the identity here is told apart by runtime type
        /// rather than by a selector. A string is written as social-security-number, and a
        /// ForeignIdentityType is written as foreign-identity, with its birth-date, country and
        /// identity-number children.
        /// </summary>
        private object ItemField;
        
        /// <summary>
        /// Same rules as the clinic-id of the version-6 request: the text must be a whole number
        /// above zero, and null leaves the element out.
        /// </summary>
        private string clinicidField;
        
        /// <summary>
        /// A non-nullable enum with no matching "Specified" member, so the serializer always writes
        /// valid-request-justification. Because X is both the only member and the default, every
        /// serialized request carries the text "X" in that element, whether or not a caller
        /// assigned it.
        /// </summary>
        private ValidRequestJustificationType validrequestjustificationField;
        
        /// <summary>
        /// Assigning any other type, such as an int, makes serialization throw an
        /// InvalidOperationException, because no element name matches it. A null value writes
        /// neither element. After reading, a caller tests "is string" or "is ForeignIdentityType"
        /// to learn which one was sent.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("foreign-identity", typeof(ForeignIdentityType)), System.Xml.Serialization.XmlElementAttribute("social-security-number", typeof(string))]
        public object Item {
            get {
                return this.ItemField;
            }
            set {
                this.ItemField = value;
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
        
        /// <summary>
        /// When reading, element text other than "X" makes deserialization fail, because the
        /// serializer maps enum text only to the declared member names.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("valid-request-justification")]
        public ValidRequestJustificationType validrequestjustification {
            get {
                return this.validrequestjustificationField;
            }
            set {
                this.validrequestjustificationField = value;
            }
        }

    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class CheckPatientResponse7Type : CheckPatientResponseBaseType {
        /// <summary>
        /// Null when the response has no high-cost-details element. The serializer writes, and
        /// reads first, the birth-date, eligble and atb elements inherited from
        /// CheckPatientResponseBaseType, and only then the elements declared in this class.
        /// </summary>
        private HighCostDetails2Type highcostdetailsField;
        
        /// <summary>
        /// Kept as a string for the schema's "nonNegativeInteger" type, so zero is allowed here,
        /// unlike clinic-id: "0" and "1500" fit, "-1" does not. A missing element leaves the
        /// property null rather than "0", so a reader must tell an absent amount apart from a zero
        /// one.
        /// </summary>
        private string stbamountavailableField;
        
        /// <summary>
        /// The content of the pre-assessment-stb element is read into the class named for the
        /// version-6 response. Any change to that class therefore also changes how this response's
        /// element is read. The property stays null when the element is absent.
        /// </summary>
        private CheckPatientResponse6TypePreassessmentstb preassessmentstbField;
        
        /// <summary>
        /// Null when no subscription element arrived. Any children the SubscriptionShow3Type class
        /// does not declare are skipped without error during reading.
        /// </summary>
        private SubscriptionShow3Type subscriptionField;
        
        /// <summary>
        /// XmlElement on an array, rather than XmlArray, gives no wrapping element: each
        /// CommentaryType becomes its own sibling commentary element. For example, two entries
        /// produce two commentary elements directly under the response, and a null array writes
        /// none.
        /// </summary>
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
        
        [System.Xml.Serialization.XmlElementAttribute("subscription")]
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

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public abstract partial class CheckPatientResponseBaseType : ResponseType {
        /// <summary>
        /// DataType "date" makes the serializer write only the calendar part, so any time of day on
        /// the value is dropped. Being a non-nullable DateTime, an unset value is still written, as
        /// the date of DateTime.MinValue.
        /// </summary>
        private System.DateTime birthdateField;
        
        /// <summary>
        /// The element is matched by its exact spelling, "eligble", as written in the attribute. If
        /// a response spells it any other way, the value is not read and stays false, which looks
        /// the same as an explicit answer of not eligible.
        /// </summary>
        private bool eligbleField;
        
        /// <summary>
        /// Each ATBType is read from and written to its own repeated atb element with no wrapper.
        /// The array is null when a response has none.
        /// </summary>
        private ATBType[] atbField;
        
        /// <summary>
        /// The abstract class cannot be created directly, so only a concrete subclass such as
        /// CheckPatientResponse7Type is ever serialized or read. These members ride along inside
        /// it.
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
        
        [System.Xml.Serialization.XmlElementAttribute("eligble")]
        public bool eligble {
            get {
                return this.eligbleField;
            }
            set {
                this.eligbleField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("atb")]
        public ATBType[] atb {
            get {
                return this.atbField;
            }
            set {
                this.atbField = value;
            }
        }

    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class Commentary2Type {
        /// <summary>
        /// Written as a child element, as is commentary below, while id goes on the start tag as an
        /// attribute. A null string for either child element leaves that element out.
        /// </summary>
        private string codeField;
        
        private string commentaryField;
        
        private string idField;
        
        [System.Xml.Serialization.XmlElementAttribute("code")]
        public string code {
            get {
                return this.codeField;
            }
            set {
                this.codeField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("commentary")]
        public string commentary {
            get {
                return this.commentaryField;
            }
            set {
                this.commentaryField = value;
            }
        }
        
        /// <summary>
        /// XmlAttribute puts the id on the element's start tag instead of in a child, as id="3".
        /// The "positiveInteger" rule still applies, so "0" does not fit, and a null value writes
        /// no attribute.
        /// </summary>
        [System.Xml.Serialization.XmlAttributeAttribute("id", DataType="positiveInteger")]
        public string id {
            get {
                return this.idField;
            }
            set {
                this.idField = value;
            }
        }

    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ErrorResponseType : ResponseType {
        /// <summary>
        /// Each ErrorType becomes its own error element. Because the class derives from
        /// ResponseType, an error answer can pass through the same ResponseType-typed code as a
        /// normal answer, and the receiver tests the runtime type to tell the two apart.
        /// </summary>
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

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class FullClaimRequest4Type : RequestType {
    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class FullClaimRequest5Type : RequestType {
    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class GetMessageRequestType : RequestType {
        /// <summary>
        /// Must be a whole number above zero, as for every clinic-id in this file. It is the only
        /// clinic value this request carries.
        /// </summary>
        private string clinicidField;
        
        /// <summary>
        /// Has no DataType, so the schema puts no numeric rule on it: any text, including leading
        /// zeros, is written exactly as given, and null omits the element.
        /// </summary>
        private string messagerequestidField;
        
        [System.Xml.Serialization.XmlElementAttribute("clinic-id", DataType="positiveInteger")]
        public string clinicid {
            get {
                return this.clinicidField;
            }
            set {
                this.clinicidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("message-request-id")]
        public string messagerequestid {
            get {
                return this.messagerequestidField;
            }
            set {
                this.messagerequestidField = value;
            }
        }

    }

    /// <summary>
    /// The XmlEnum names below map each member to a hyphenated element name. IncludeInSchema=false
    /// keeps the enum out of any schema exported from these classes, since it only steers a choice
    /// and is not document content.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType8 {
        
        /// <summary>
        /// The first member, so it is the default value (0) of a new ItemChoiceType8 field, and an
        /// unset selector of this type would pick the foreign-identity-number element.
        /// </summary>
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        /// <summary>
        /// Written and read as "social-security-number". Renaming the member itself is harmless, as
        /// long as the XmlEnum text stays the same.
        /// </summary>
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }

    /// <summary>
    /// Has the same two names as ItemChoiceType8 but is a separate type. Each choice-identified
    /// member points at its own enum, and the serializer checks only that the enum's XmlEnum names
    /// cover the element names of that member.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType9 {
        
        /// <summary>
        /// Likewise the default (0) member, so an unset selector of this type picks
        /// foreign-identity-number.
        /// </summary>
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PreAssessmentClaimRequest4Type : RequestType {
    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PreAssessmentClaimRequest5Type : RequestType {
        /// <summary>
        /// Has no DataType, so any text is allowed. A null value leaves external-id out of the
        /// request.
        /// </summary>
        private string externalidField;
        
        /// <summary>
        /// Chosen by runtime type, as in the version-7 check request: string means
        /// social-security-number and ForeignIdentityType means foreign-identity. Anything else
        /// fails serialization, and null writes neither element.
        /// </summary>
        private object ItemField;
        
        private string clinicidField;
        
        /// <summary>
        /// Plain text, not bound to a numeric type, unlike clinic-id. Null omits dentist-id.
        /// </summary>
        private string dentistidField;
        
        /// <summary>
        /// Free text with no DataType. Null leaves out the reason element.
        /// </summary>
        private string reasonField;
        
        /// <summary>
        /// Each row becomes its own treatment element carrying item-id, treatment, tooth, position,
        /// diagnosis and price, with no wrapper. For example, three rows make three sibling
        /// treatment elements, in array order.
        /// </summary>
        private PreAssessmentClaimRequest5TypeTreatment[] treatmentField;
        
        [System.Xml.Serialization.XmlElementAttribute("external-id")]
        public string externalid {
            get {
                return this.externalidField;
            }
            set {
                this.externalidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("foreign-identity", typeof(ForeignIdentityType)), System.Xml.Serialization.XmlElementAttribute("social-security-number", typeof(string))]
        public object Item {
            get {
                return this.ItemField;
            }
            set {
                this.ItemField = value;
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
        
        [System.Xml.Serialization.XmlElementAttribute("dentist-id")]
        public string dentistid {
            get {
                return this.dentistidField;
            }
            set {
                this.dentistidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("reason")]
        public string reason {
            get {
                return this.reasonField;
            }
            set {
                this.reasonField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("treatment")]
        public PreAssessmentClaimRequest5TypeTreatment[] treatment {
            get {
                return this.treatmentField;
            }
            set {
                this.treatmentField = value;
            }
        }

    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PreAssessmentSTBRequest3Type : RequestType {
    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PreAssessmentSTBRequest4Type : RequestType {
        /// <summary>
        /// Plain text with no DataType; null omits external-id.
        /// </summary>
        private string externalidField;
        
        /// <summary>
        /// Same runtime-type choice between social-security-number and foreign-identity as the
        /// other requests here, with the same failure for any other type.
        /// </summary>
        private object ItemField;
        
        private string clinicidField;
        
        /// <summary>
        /// Held as a string for "positiveInteger", so the cause must be a whole number above zero,
        /// such as "2". Null omits stb-cause.
        /// </summary>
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
        
        [System.Xml.Serialization.XmlElementAttribute("foreign-identity", typeof(ForeignIdentityType)), System.Xml.Serialization.XmlElementAttribute("social-security-number", typeof(string))]
        public object Item {
            get {
                return this.ItemField;
            }
            set {
                this.ItemField = value;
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

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ReceiptType : ResponseType {
    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class RegisterPatientRequestType : RequestType {
        /// <summary>
        /// The foreign identity travels here as flat surname, name, birth-date, country and
        /// foreign-identity-number elements, rather than through a ForeignIdentityType object.
        /// </summary>
        private string surnameField;
        
        private string nameField;
        
        /// <summary>
        /// Written with its date part only, because of DataType "date". Non-nullable, so even an
        /// unset value is written, as the date of DateTime.MinValue.
        /// </summary>
        private System.DateTime birthdateField;
        
        private string countryField;
        
        /// <summary>
        /// A plain string element of its own. It is not the choice-identified Item used by the
        /// check requests, so it always writes under this one name when set.
        /// </summary>
        private string foreignidentitynumberField;
        
        [System.Xml.Serialization.XmlElementAttribute("surname")]
        public string surname {
            get {
                return this.surnameField;
            }
            set {
                this.surnameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("name")]
        public string name {
            get {
                return this.nameField;
            }
            set {
                this.nameField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("birth-date", DataType="date")]
        public System.DateTime birthdate {
            get {
                return this.birthdateField;
            }
            set {
                this.birthdateField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("country")]
        public string country {
            get {
                return this.countryField;
            }
            set {
                this.countryField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("foreign-identity-number")]
        public string foreignidentitynumber {
            get {
                return this.foreignidentitynumberField;
            }
            set {
                this.foreignidentitynumberField = value;
            }
        }

    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class RegisterPatientResponseType : ResponseType {
    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ReimbursementType {
        /// <summary>
        /// Held as a string for "positiveInteger": the item number must be above zero, such as "1",
        /// and null omits the element.
        /// </summary>
        private string itemidField;
        
        /// <summary>
        /// Free text with no DataType. Null leaves reimbursement-comment out.
        /// </summary>
        private string reimbursementcommentField;
        
        [System.Xml.Serialization.XmlElementAttribute("item-id", DataType="positiveInteger")]
        public string itemid {
            get {
                return this.itemidField;
            }
            set {
                this.itemidField = value;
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

    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class StatisticalVisitRequest3TypeTreatment {
        /// <summary>
        /// Has the same five row elements as the claim treatment classes, but no price. item-id
        /// must be a whole number above zero.
        /// </summary>
        private string itemidField;
        
        private string treatmentField;
        
        /// <summary>
        /// Plain text with no DataType, so no numeric rule is placed on tooth or position by this
        /// class. Null omits the element.
        /// </summary>
        private string toothField;
        
        private string positionField;
        
        private string diagnosisField;
        
        [System.Xml.Serialization.XmlElementAttribute("item-id", DataType="positiveInteger")]
        public string itemid {
            get {
                return this.itemidField;
            }
            set {
                this.itemidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("treatment")]
        public string treatment {
            get {
                return this.treatmentField;
            }
            set {
                this.treatmentField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("tooth")]
        public string tooth {
            get {
                return this.toothField;
            }
            set {
                this.toothField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("position")]
        public string position {
            get {
                return this.positionField;
            }
            set {
                this.positionField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("diagnosis")]
        public string diagnosis {
            get {
                return this.diagnosisField;
            }
            set {
                this.diagnosisField = value;
            }
        }

    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubmitClaimRequest6Type : RequestType {
        /// <summary>
        /// Plain text with no DataType; null omits external-id.
        /// </summary>
        private string externalidField;
        
        /// <summary>
        /// Same runtime-type choice as the other requests: a string writes social-security-number
        /// and a ForeignIdentityType writes foreign-identity.
        /// </summary>
        private object ItemField;
        
        private string clinicidField;
        
        /// <summary>
        /// Plain text, not bound to a number. Null omits claim-id.
        /// </summary>
        private string claimidField;
        
        private string dentistidField;
        
        /// <summary>
        /// Non-nullable with DataType "date", so a date element is always written, even if never
        /// set. Any time of day is dropped.
        /// </summary>
        private System.DateTime dateField;
        
        /// <summary>
        /// A bool with no "Specified" partner, so high-cost-reset is always written and sends
        /// "false" when a caller never sets it. On reading, an absent element also gives false.
        /// </summary>
        private bool highcostresetField;
        
        /// <summary>
        /// Free text. A null value omits late-sending-reason, which is how a claim sent in time
        /// leaves it out.
        /// </summary>
        private string latesendingreasonField;
        
        /// <summary>
        /// A reference type, so null omits atb-usage entirely, with no empty element written.
        /// </summary>
        private ATBUsageType2 atbusageField;
        
        /// <summary>
        /// Null omits stb-usage. When set, it writes stb-amount-claimed and stb-cause as its
        /// children.
        /// </summary>
        private SubmitClaimRequest6TypeStbusage stbusageField;
        
        /// <summary>
        /// Written only when temporarilydisregardsubscriptionSpecified is true, under the
        /// serializer's "Specified" naming rule.
        /// </summary>
        private bool temporarilydisregardsubscriptionField;
        
        /// <summary>
        /// Backs the flag that switches the optional temporarily-disregard-subscription element on
        /// or off.
        /// </summary>
        private bool temporarilydisregardsubscriptionSpecifiedField;
        
        /// <summary>
        /// Each row becomes its own treatment element, in array order, with no wrapper. A null
        /// array writes none.
        /// </summary>
        private SubmitClaimRequest6TypeTreatment[] treatmentField;
        
        [System.Xml.Serialization.XmlElementAttribute("external-id")]
        public string externalid {
            get {
                return this.externalidField;
            }
            set {
                this.externalidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("foreign-identity", typeof(ForeignIdentityType)), System.Xml.Serialization.XmlElementAttribute("social-security-number", typeof(string))]
        public object Item {
            get {
                return this.ItemField;
            }
            set {
                this.ItemField = value;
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
        
        [System.Xml.Serialization.XmlElementAttribute("claim-id")]
        public string claimid {
            get {
                return this.claimidField;
            }
            set {
                this.claimidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("dentist-id")]
        public string dentistid {
            get {
                return this.dentistidField;
            }
            set {
                this.dentistidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("date", DataType="date")]
        public System.DateTime date {
            get {
                return this.dateField;
            }
            set {
                this.dateField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("high-cost-reset")]
        public bool highcostreset {
            get {
                return this.highcostresetField;
            }
            set {
                this.highcostresetField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("late-sending-reason")]
        public string latesendingreason {
            get {
                return this.latesendingreasonField;
            }
            set {
                this.latesendingreasonField = value;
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
        
        [System.Xml.Serialization.XmlElementAttribute("stb-usage")]
        public SubmitClaimRequest6TypeStbusage stbusage {
            get {
                return this.stbusageField;
            }
            set {
                this.stbusageField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("temporarily-disregard-subscription")]
        public bool temporarilydisregardsubscription {
            get {
                return this.temporarilydisregardsubscriptionField;
            }
            set {
                this.temporarilydisregardsubscriptionField = value;
            }
        }
        
        /// <summary>
        /// The serializer pairs this with temporarilydisregardsubscription by name. If it is false,
        /// the element is left out whatever the value is; so setting the value to true but leaving
        /// this false sends nothing. When reading, the serializer sets it to true when the element
        /// is present.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool temporarilydisregardsubscriptionSpecified {
            get {
                return this.temporarilydisregardsubscriptionSpecifiedField;
            }
            set {
                this.temporarilydisregardsubscriptionSpecifiedField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("treatment")]
        public SubmitClaimRequest6TypeTreatment[] treatment {
            get {
                return this.treatmentField;
            }
            set {
                this.treatmentField = value;
            }
        }

    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubscriptionDentalCareNotificationRequest5Type : RequestType {
        /// <summary>
        /// Plain text with no DataType; null omits external-id.
        /// </summary>
        private string externalidField;
        
        /// <summary>
        /// The first of the two choice members in this request, holding the identity by runtime
        /// type as in the other requests.
        /// </summary>
        private object ItemField;
        
        private string clinicidField;
        
        /// <summary>
        /// A second choice member, separate from Item, so the identity and the contract part are
        /// chosen independently of each other.
        /// </summary>
        private object Item1Field;
        
        /// <summary>
        /// A reference type, so null omits atb-usage.
        /// </summary>
        private ATBUsageType2 atbusageField;
        
        /// <summary>
        /// Held as a string for "positiveInteger", so it must be a whole number above zero when
        /// set. Null omits stb-cause.
        /// </summary>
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
        
        [System.Xml.Serialization.XmlElementAttribute("foreign-identity", typeof(ForeignIdentityType)), System.Xml.Serialization.XmlElementAttribute("social-security-number", typeof(string))]
        public object Item {
            get {
                return this.ItemField;
            }
            set {
                this.ItemField = value;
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
        
        /// <summary>
        /// The runtime type picks the element: SubscriptionPayment4Type writes contract-payment,
        /// SubscriptionDefinition4Type writes modify-contract, and SubscriptionDefinition2Type
        /// writes new-contract. A single object field allows only one of the three per request, any
        /// other type fails serialization, and null writes none of them.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("contract-payment", typeof(SubscriptionPayment4Type)), System.Xml.Serialization.XmlElementAttribute("modify-contract", typeof(SubscriptionDefinition4Type)), System.Xml.Serialization.XmlElementAttribute("new-contract", typeof(SubscriptionDefinition2Type))]
        public object Item1 {
            get {
                return this.Item1Field;
            }
            set {
                this.Item1Field = value;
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

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class TestConnectivityResponseType : ReceiptType { // a receipt, as in the V3 schema (TandenV3.Types.cs); the facade reads it as ReceiptType
    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class TreatmentCombination4Type {
    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ValidateClaimRequest6Type : RequestType {
        /// <summary>
        /// Has the same element names and rules as the claim submit request, but uses its own
        /// stbusage and treatment classes.
        /// </summary>
        private string externalidField;
        
        private object ItemField;
        
        private string clinicidField;
        
        private string claimidField;
        
        private string dentistidField;
        
        /// <summary>
        /// Non-nullable date: always written as the date part only, even when never set.
        /// </summary>
        private System.DateTime dateField;
        
        /// <summary>
        /// Always written, and "false" unless set, as it has no "Specified" partner.
        /// </summary>
        private bool highcostresetField;
        
        private string latesendingreasonField;
        
        private ATBUsageType2 atbusageField;
        
        private ValidateClaimRequest6TypeStbusage stbusageField;
        
        /// <summary>
        /// Written only while temporarilydisregardsubscriptionSpecified is true. Otherwise the
        /// element is left out whatever its value.
        /// </summary>
        private bool temporarilydisregardsubscriptionField;
        
        private bool temporarilydisregardsubscriptionSpecifiedField;
        
        private ValidateClaimRequest6TypeTreatment[] treatmentField;
        
        [System.Xml.Serialization.XmlElementAttribute("external-id")]
        public string externalid {
            get {
                return this.externalidField;
            }
            set {
                this.externalidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("foreign-identity", typeof(ForeignIdentityType)), System.Xml.Serialization.XmlElementAttribute("social-security-number", typeof(string))]
        public object Item {
            get {
                return this.ItemField;
            }
            set {
                this.ItemField = value;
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
        
        [System.Xml.Serialization.XmlElementAttribute("claim-id")]
        public string claimid {
            get {
                return this.claimidField;
            }
            set {
                this.claimidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("dentist-id")]
        public string dentistid {
            get {
                return this.dentistidField;
            }
            set {
                this.dentistidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("date", DataType="date")]
        public System.DateTime date {
            get {
                return this.dateField;
            }
            set {
                this.dateField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("high-cost-reset")]
        public bool highcostreset {
            get {
                return this.highcostresetField;
            }
            set {
                this.highcostresetField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("late-sending-reason")]
        public string latesendingreason {
            get {
                return this.latesendingreasonField;
            }
            set {
                this.latesendingreasonField = value;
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
        
        [System.Xml.Serialization.XmlElementAttribute("stb-usage")]
        public ValidateClaimRequest6TypeStbusage stbusage {
            get {
                return this.stbusageField;
            }
            set {
                this.stbusageField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("temporarily-disregard-subscription")]
        public bool temporarilydisregardsubscription {
            get {
                return this.temporarilydisregardsubscriptionField;
            }
            set {
                this.temporarilydisregardsubscriptionField = value;
            }
        }
        
        /// <summary>
        /// The serializer's "Specified" switch for the flag above. When reading, it is set to true
        /// only if the element arrived.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool temporarilydisregardsubscriptionSpecified {
            get {
                return this.temporarilydisregardsubscriptionSpecifiedField;
            }
            set {
                this.temporarilydisregardsubscriptionSpecifiedField = value;
            }
        }
        
        /// <summary>
        /// Each ValidateClaimRequest6TypeTreatment becomes its own treatment element, in array
        /// order, with no wrapper.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("treatment")]
        public ValidateClaimRequest6TypeTreatment[] treatment {
            get {
                return this.treatmentField;
            }
            set {
                this.treatmentField = value;
            }
        }

    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ValidateClaimResponse5Type : ResponseType {
        /// <summary>
        /// A non-nullable decimal, so claim-amount is always written. If a response lacks the
        /// element, reading leaves it at 0, which cannot be told apart from a real zero amount.
        /// </summary>
        private decimal claimamountField;
        
        /// <summary>
        /// One item-result element per entry, with no wrapper. Null when the response carries none.
        /// </summary>
        private ValidateClaimItemResult5Type[] itemresultField;
        
        [System.Xml.Serialization.XmlElementAttribute("claim-amount")]
        public decimal claimamount {
            get {
                return this.claimamountField;
            }
            set {
                this.claimamountField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("item-result")]
        public ValidateClaimItemResult5Type[] itemresult {
            get {
                return this.itemresultField;
            }
            set {
                this.itemresultField = value;
            }
        }

    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ValidateClaimResponse6Type : ResponseType {
        /// <summary>
        /// A bool with no "Specified" partner, so the element is always written, and a response
        /// without it reads as false.
        /// </summary>
        private bool preassessmentflagField;

        // set by 018 frmTVR2008's empty responses (GetEmptyResponseType_V7/_V8), as in the V6 schema
        [System.Xml.Serialization.XmlElementAttribute("pre-assessment-flag")]
        public bool preassessmentflag {
            get {
                return this.preassessmentflagField;
            }
            set {
                this.preassessmentflagField = value;
            }
        }

        /// <summary>
        /// Read and written as xs:decimal text with a "." separator whatever the current culture,
        /// so "1234.50" becomes 1234.50m on any machine.
        /// </summary>
        private decimal claimamountField;
        
        /// <summary>
        /// Entries are ValidateClaimItemResult6Type, one per item-result element, with no wrapper.
        /// </summary>
        private ValidateClaimItemResult6Type[] itemresultField;
        
        [System.Xml.Serialization.XmlElementAttribute("claim-amount")]
        public decimal claimamount {
            get {
                return this.claimamountField;
            }
            set {
                this.claimamountField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("item-result")]
        public ValidateClaimItemResult6Type[] itemresult {
            get {
                return this.itemresultField;
            }
            set {
                this.itemresultField = value;
            }
        }

    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ForeignIdentityType {
        /// <summary>
        /// Written as the date part only. This class is also what the foreign-identity element of
        /// the requests above is read into.
        /// </summary>
        private System.DateTime birthdateField;
        
        /// <summary>
        /// Plain text with no DataType; null omits country.
        /// </summary>
        private string countryField;
        
        /// <summary>
        /// Plain text. Together with birth-date and country, it fills the three children of a
        /// foreign-identity element.
        /// </summary>
        private string identitynumberField;
        
        [System.Xml.Serialization.XmlElementAttribute("birth-date", DataType="date")]
        public System.DateTime birthdate {
            get {
                return this.birthdateField;
            }
            set {
                this.birthdateField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("country")]
        public string country {
            get {
                return this.countryField;
            }
            set {
                this.countryField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("identity-number")]
        public string identitynumber {
            get {
                return this.identitynumberField;
            }
            set {
                this.identitynumberField = value;
            }
        }

    }

    /// <summary>
    /// With no XmlEnum on the member, the serializer uses the member name itself as the element
    /// text, so renaming it changes what is sent and read.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum ValidRequestJustificationType {
        
        /// <summary>
        /// The only and therefore default member, written as "X". Any other incoming text fails
        /// deserialization.
        /// </summary>
        X,
    }
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PreAssessmentClaimRequest5TypeTreatment {
        /// <summary>
        /// Must be a whole number above zero, such as "1". It numbers this row within the request.
        /// </summary>
        private string itemidField;
        
        private string treatmentField;
        
        /// <summary>
        /// Plain text with no DataType, as are position and diagnosis. Null omits the element.
        /// </summary>
        private string toothField;
        
        private string positionField;
        
        private string diagnosisField;
        
        /// <summary>
        /// Held as a string for "nonNegativeInteger", so "0" is allowed but a fraction such as
        /// "99.50" is not. Null omits price.
        /// </summary>
        private string priceField;
        
        [System.Xml.Serialization.XmlElementAttribute("item-id", DataType="positiveInteger")]
        public string itemid {
            get {
                return this.itemidField;
            }
            set {
                this.itemidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("treatment")]
        public string treatment {
            get {
                return this.treatmentField;
            }
            set {
                this.treatmentField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("tooth")]
        public string tooth {
            get {
                return this.toothField;
            }
            set {
                this.toothField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("position")]
        public string position {
            get {
                return this.positionField;
            }
            set {
                this.positionField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("diagnosis")]
        public string diagnosis {
            get {
                return this.diagnosisField;
            }
            set {
                this.diagnosisField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("price", DataType="nonNegativeInteger")]
        public string price {
            get {
                return this.priceField;
            }
            set {
                this.priceField = value;
            }
        }

    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubmitClaimRequest6TypeStbusage {
        /// <summary>
        /// Held as a string for "nonNegativeInteger", so "0" and "850" fit, while "-1" and "12.5"
        /// do not.
        /// </summary>
        private string stbamountclaimedField;
        
        /// <summary>
        /// Unlike the amount, it must be above zero ("positiveInteger"), so "0" does not fit here.
        /// </summary>
        private string stbcauseField;
        
        [System.Xml.Serialization.XmlElementAttribute("stb-amount-claimed", DataType="nonNegativeInteger")]
        public string stbamountclaimed {
            get {
                return this.stbamountclaimedField;
            }
            set {
                this.stbamountclaimedField = value;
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

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubmitClaimRequest6TypeTreatment {
        /// <summary>
        /// Written as a referral element only while referralSpecified is true. Otherwise the row
        /// goes out without it.
        /// </summary>
        private bool referralField;
        
        /// <summary>
        /// The serializer's "Specified" switch for referral, matched by name. Setting referral to
        /// true but leaving this false sends no referral element.
        /// </summary>
        private bool referralSpecifiedField;
        private string itemidField;
        
        private string treatmentField;
        
        private string toothField;
        
        private string positionField;
        
        private string diagnosisField;
        
        /// <summary>
        /// Held as a string for "nonNegativeInteger": a whole price such as "0" or "1200" fits,
        /// while "1200.00" does not.
        /// </summary>
        private string priceField;
        
        [System.Xml.Serialization.XmlElementAttribute("item-id", DataType="positiveInteger")]
        public string itemid {
            get {
                return this.itemidField;
            }
            set {
                this.itemidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("treatment")]
        public string treatment {
            get {
                return this.treatmentField;
            }
            set {
                this.treatmentField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("tooth")]
        public string tooth {
            get {
                return this.toothField;
            }
            set {
                this.toothField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("position")]
        public string position {
            get {
                return this.positionField;
            }
            set {
                this.positionField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("diagnosis")]
        public string diagnosis {
            get {
                return this.diagnosisField;
            }
            set {
                this.diagnosisField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("price", DataType="nonNegativeInteger")]
        public string price {
            get {
                return this.priceField;
            }
            set {
                this.priceField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("referral")]
        public bool referral {
            get {
                return this.referralField;
            }
            set {
                this.referralField = value;
            }
        }
        
        /// <summary>
        /// XmlIgnore keeps the switch itself out of the document. When reading, the serializer sets
        /// it to true only if a referral element was present.
        /// </summary>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool referralSpecified {
            get {
                return this.referralSpecifiedField;
            }
            set {
                this.referralSpecifiedField = value;
            }
        }

    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ValidateClaimRequest6TypeStbusage {
        /// <summary>
        /// Held as a string for "nonNegativeInteger", so zero is allowed; null omits the element.
        /// </summary>
        private string stbamountclaimedField;
        
        /// <summary>
        /// Must be a whole number above zero when set.
        /// </summary>
        private string stbcauseField;
        
        [System.Xml.Serialization.XmlElementAttribute("stb-amount-claimed", DataType="nonNegativeInteger")]
        public string stbamountclaimed {
            get {
                return this.stbamountclaimedField;
            }
            set {
                this.stbamountclaimedField = value;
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

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ValidateClaimRequest6TypeTreatment {
        /// <summary>
        /// Written only while referralSpecified is true, just as in the submit request's treatment
        /// rows.
        /// </summary>
        private bool referralField;
        
        /// <summary>
        /// The "Specified" switch for referral. If it stays false, the element is left out even
        /// when referral is true.
        /// </summary>
        private bool referralSpecifiedField;
        private string itemidField;
        
        private string treatmentField;
        
        private string toothField;
        
        private string positionField;
        
        private string diagnosisField;
        
        /// <summary>
        /// Held as a string for "nonNegativeInteger", so "0" fits but fractions do not.
        /// </summary>
        private string priceField;
        
        [System.Xml.Serialization.XmlElementAttribute("item-id", DataType="positiveInteger")]
        public string itemid {
            get {
                return this.itemidField;
            }
            set {
                this.itemidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("treatment")]
        public string treatment {
            get {
                return this.treatmentField;
            }
            set {
                this.treatmentField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("tooth")]
        public string tooth {
            get {
                return this.toothField;
            }
            set {
                this.toothField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("position")]
        public string position {
            get {
                return this.positionField;
            }
            set {
                this.positionField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("diagnosis")]
        public string diagnosis {
            get {
                return this.diagnosisField;
            }
            set {
                this.diagnosisField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("price", DataType="nonNegativeInteger")]
        public string price {
            get {
                return this.priceField;
            }
            set {
                this.priceField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("referral")]
        public bool referral {
            get {
                return this.referralField;
            }
            set {
                this.referralField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool referralSpecified {
            get {
                return this.referralSpecifiedField;
            }
            set {
                this.referralSpecifiedField = value;
            }
        }

    }

    // The responsible-treatment and dentist-role members that TandenSubmitAndSaveClaimRequest_V8 sets and
    // 018's UISeTVR2008.SetV8Parameters/009's DentalWebService pass; the enums carry the member
    // names of the built copy (UISeTVR2008.TandenV7V8: the stored TreatmentPerformed 1-3 and ProviderRole 1-4 in order).
    public partial class SubmitClaimRequest6Type {
        /// <summary>
        /// A non-nullable enum with no "Specified" partner, so treatment-performed is always
        /// written. If it is never set, it sends the first member, Kontroll.
        /// </summary>
        private TreatmentPerformedType treatmentperformedField;
        
        /// <summary>
        /// Likewise always written, and Behörig_tandläkare when never set.
        /// </summary>
        private DentistRoleType dentistroleField;
        
        /// <summary>
        /// Example: a stored TreatmentPerformed of 2 is the second member, Akut_behandling, whose
        /// underlying value is 1, so a mapping from the stored number subtracts one.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("treatment-performed")]
        public TreatmentPerformedType treatmentperformed {
            get {
                return this.treatmentperformedField;
            }
            set {
                this.treatmentperformedField = value;
            }
        }
        
        /// <summary>
        /// Example: a stored ProviderRole of 4 is the fourth member, Student, with an underlying
        /// value of 3.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("dentist-role")]
        public DentistRoleType dentistrole {
            get {
                return this.dentistroleField;
            }
            set {
                this.dentistroleField = value;
            }
        }
    }

    /// <summary>
    /// With no XmlEnum attributes, each member's name, underscores and non-ASCII letters included,
    /// is the exact element text, so renaming a member changes what is sent.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum TreatmentPerformedType {
        
        /// <summary>
        /// Underlying value 0, and so the default of any unset TreatmentPerformedType field.
        /// </summary>
        Kontroll,
        
        /// <summary>
        /// Underlying value 1, and written as "Akut_behandling".
        /// </summary>
        Akut_behandling,
        
        /// <summary>
        /// Underlying value 2. Its text contains "ö", which the XML writer's encoding carries
        /// as-is.
        /// </summary>
        Ej_undersökning_behandling_provtagning,
    }

    /// <summary>
    /// As with TreatmentPerformedType, the member names are the element text, and the declaration
    /// order fixes the underlying values 0 to 3.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum DentistRoleType {
        
        /// <summary>
        /// Underlying value 0, and so the default of any unset DentistRoleType field.
        /// </summary>
        Behörig_tandläkare,
        
        /// <summary>
        /// Underlying value 1.
        /// </summary>
        Specialisttandläkare,
        
        /// <summary>
        /// Underlying value 2.
        /// </summary>
        Legitimerad_tandhygienist,
        
        /// <summary>
        /// Underlying value 3, the last of the four members.
        /// </summary>
        Student,
    }
}
