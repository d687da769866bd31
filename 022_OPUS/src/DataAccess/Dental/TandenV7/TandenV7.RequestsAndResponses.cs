// FK "Tanden" schema classes of this version that stand in no other file, for their callers (the clients, the
// facade): plain XmlSerializer classes in the form of the generated ones around them, holding the members the callers
// read or set, with the element names of the schema's naming (lower-case words joined by "-").
namespace OPUS.DataAccess.Dental.TandenV7 {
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
        /// The clinic number is kept as text. The attribute below gives it the schema type
        /// positiveInteger, so a caller sets it as digits in a string, for example "1234", and not
        /// as an integer.
        /// </summary>
        private string clinicidField;
        
        /// <summary>
        /// Holds the patient's identity number. The value alone does not say which of the two
        /// element names it is written under; ItemElementName decides that.
        /// </summary>
        private string ItemField;
        
        /// <summary>
        /// This is the choice tag for Item. If it is left unset, it keeps ItemChoiceType1's zero
        /// member, and Item is written under that member's element name. A caller that fills Item
        /// should set this field as well.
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
        /// XmlSerializer writes Item as the element whose name matches the XmlEnum name of the
        /// current ItemElementName member. ItemChoiceType1 must therefore map both
        /// "foreign-identity-number" and "social-security-number", or the serializer rejects the
        /// type. For example, the social-security member with Item "123" gives
        /// &lt;social-security-number&gt;123&lt;/social-security-number&gt;. On read, the element
        /// that is found sets both Item and ItemElementName.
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
        /// XmlIgnore keeps the tag itself out of the XML. XmlChoiceIdentifier above finds this
        /// property by the string "ItemElementName", so renaming the property without changing that
        /// string breaks the mapping.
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
    public abstract partial class CheckPatientResponseBaseType : ResponseType {
        /// <summary>
        /// The class is abstract, so XmlSerializer cannot create it directly, and only a derived
        /// class is read or written. These members come before the derived class's own members,
        /// because the serializer writes inherited members first. birthdate is a DateTime value, so
        /// it is always written. Because of DataType date, only the day is written (yyyy-MM-dd) and
        /// any time of day is dropped. An unset value goes out as 0001-01-01.
        /// </summary>
        private System.DateTime birthdateField;
        
        /// <summary>
        /// The wire name comes from the attribute string "eligble", not from the property name. The
        /// property could be renamed, but the string must keep the schema's spelling. As a bool it
        /// is always written, and it is false unless set.
        /// </summary>
        private bool eligbleField;
        
        private ATBType[] atbField;
        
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
        
        /// <summary>
        /// Each entry is written as its own &lt;atb&gt; element side by side, with no wrapping
        /// element around the list. A null array writes no atb element at all.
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

    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ErrorResponseType : ResponseType {
        /// <summary>
        /// Each error is a separate &lt;error&gt; element directly under the response, with no
        /// wrapper. A null array writes none.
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
        /// <summary>
        /// Field order here does not affect the XML. The serializer follows the order of the
        /// properties below, so moving a property changes where its element appears on the wire.
        /// </summary>
        private string externalidField;
        
        /// <summary>
        /// This is the identity number, written under the element name chosen by ItemElementName
        /// (ItemChoiceType3). It works like the same pair in CheckPatientRequest6Type.
        /// </summary>
        private string ItemField;
        
        /// <summary>
        /// An unset tag is ItemChoiceType3's zero member, so Item would go out under that member's
        /// element name.
        /// </summary>
        private ItemChoiceType3 ItemElementNameField;
        
        private string clinicidField;
        
        private string claimidField;
        
        private string dentistidField;
        
        /// <summary>
        /// Because of DataType date, only the day is sent. Being a value type, the date is always
        /// written; an unset date goes out as 0001-01-01.
        /// </summary>
        private System.DateTime dateField;
        
        /// <summary>
        /// There is no Specified partner for this flag, so &lt;high-cost-reset&gt; is always
        /// written, and it reads false unless a caller sets it.
        /// </summary>
        private bool highcostresetField;
        
        /// <summary>
        /// A null reason leaves the late-sending-reason element out. An empty string still writes
        /// an empty element.
        /// </summary>
        private string latesendingreasonField;
        
        private ATBUsageType2 atbusageField;
        
        /// <summary>
        /// This is a nested object that holds the STB amount and cause. When it is null, the whole
        /// stb-usage element is left out.
        /// </summary>
        private FullClaimRequest5TypeStbusage stbusageField;
        
        /// <summary>
        /// The value only reaches the XML when temporarilydisregardsubscriptionSpecified is true.
        /// </summary>
        private bool temporarilydisregardsubscriptionField;
        
        /// <summary>
        /// This is the serializer's Specified pattern. For example, setting
        /// temporarilydisregardsubscription = true but leaving this false writes no element at all.
        /// Setting both writes
        /// &lt;temporarily-disregard-subscription&gt;true&lt;/temporarily-disregard-subscription&gt;.
        /// On read, the serializer sets this flag when the element is present.
        /// </summary>
        private bool temporarilydisregardsubscriptionSpecifiedField;
        
        /// <summary>
        /// Each treatment line becomes its own &lt;treatment&gt; element, in array order.
        /// </summary>
        private FullClaimRequest5TypeTreatment[] treatmentField;
        
        [System.Xml.Serialization.XmlElementAttribute("external-id")]
        public string externalid {
            get {
                return this.externalidField;
            }
            set {
                this.externalidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("foreign-identity-number", typeof(string)), System.Xml.Serialization.XmlElementAttribute("social-security-number", typeof(string)), System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")]
        public string Item {
            get {
                return this.ItemField;
            }
            set {
                this.ItemField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public ItemChoiceType3 ItemElementName {
            get {
                return this.ItemElementNameField;
            }
            set {
                this.ItemElementNameField = value;
            }
        }
        
        /// <summary>
        /// The clinic number comes after the identity element here, whereas
        /// CheckPatientRequest6Type writes clinic-id first. Each class keeps its own element order.
        /// </summary>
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
        public FullClaimRequest5TypeStbusage stbusage {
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
        /// XmlIgnore keeps the flag off the wire. The serializer ties it to
        /// temporarilydisregardsubscription by its name, property name plus "Specified", so both
        /// names must change together.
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
        public FullClaimRequest5TypeTreatment[] treatment {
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
    public partial class GetMessageRequestType : RequestType {
        /// <summary>
        /// The clinic number is text under the schema type positiveInteger, as in the other
        /// requests.
        /// </summary>
        private string clinicidField;
        
        /// <summary>
        /// message-request-id has no DataType, so any string is written as it is given.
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
    /// IncludeInSchema=false keeps this enum out of any schema the serializer exports. It serves
    /// only as a choice tag. Each XmlEnum string must equal an XmlElement name on the choice
    /// property that uses it, character for character. foreignidentitynumber is declared first, so
    /// it is value 0 and the default.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType8 {
        
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }

    /// <summary>
    /// This enum has the same members and strings as ItemChoiceType8, but it is a separate type. A
    /// value of one cannot be assigned to a property typed as the other without a cast.
    /// </summary>
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden", IncludeInSchema=false)]
    public enum ItemChoiceType9 {
        
        [System.Xml.Serialization.XmlEnumAttribute("foreign-identity-number")]
        foreignidentitynumber,
        
        [System.Xml.Serialization.XmlEnumAttribute("social-security-number")]
        socialsecuritynumber,
    }

    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    // its members copied from the same generated class of TandenV4 (TandenV4/TandenV4.Types.cs), the identity choice as
    // ItemChoiceType4, which this version's pre-assessment send (TandenPreAssessmentClaimRequest_V7) sets
    public partial class PreAssessmentClaimRequest4Type : RequestType {

        
        private string externalidField;
        
        private string clinicidField;
        
        private string dentistidField;
        
        private string ItemField;
        
        /// <summary>
        /// This field is typed ItemChoiceType4, as the existing class comment says. Left unset, it
        /// is that enum's zero member.
        /// </summary>
        private ItemChoiceType4 ItemElementNameField;
        
        /// <summary>
        /// The reason property has no XmlElement attribute, so its element name is taken from the
        /// property name, "reason". Renaming the property changes the XML.
        /// </summary>
        private string reasonField;
        
        /// <summary>
        /// Each entry is written as a &lt;treatment&gt; element with the layout of
        /// PreAssessmentClaimRequest4TypeTreatment.
        /// </summary>
        private PreAssessmentClaimRequest4TypeTreatment[] treatmentField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("external-id")]
        public string externalid {
            get {
                return this.externalidField;
            }
            set {
                this.externalidField = value;
            }
        }
        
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
        [System.Xml.Serialization.XmlElementAttribute("dentist-id")]
        public string dentistid {
            get {
                return this.dentistidField;
            }
            set {
                this.dentistidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("foreign-identity-number", typeof(string))]
        [System.Xml.Serialization.XmlElementAttribute("social-security-number", typeof(string))]
        [System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")]
        public string Item {
            get {
                return this.ItemField;
            }
            set {
                this.ItemField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public ItemChoiceType4 ItemElementName {
            get {
                return this.ItemElementNameField;
            }
            set {
                this.ItemElementNameField = value;
            }
        }
        
        /// <remarks/>
        public string reason {
            get {
                return this.reasonField;
            }
            set {
                this.reasonField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("treatment")]
        public PreAssessmentClaimRequest4TypeTreatment[] treatment {
            get {
                return this.treatmentField;
            }
            set {
                this.treatmentField = value;
            }
        }
        
    }

    // copied from TandenV4 (TandenV4/TandenV4.Types.cs)
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PreAssessmentClaimRequest4TypeTreatment {

        
        /// <summary>
        /// Here item-id is an XML attribute on the &lt;treatment&gt; element, for example
        /// &lt;treatment item-id="1"&gt;. In FullClaimRequest5TypeTreatment and
        /// StatisticalVisitRequest3TypeTreatment, item-id is a child element instead.
        /// </summary>
        private string itemidField;
        
        /// <summary>
        /// diagnosis, tooth and position carry no attribute, so their element names are their
        /// property names. In this class, diagnosis is written before the treatment code.
        /// </summary>
        private string diagnosisField;
        
        /// <summary>
        /// This gives a &lt;treatment&gt; child inside the &lt;treatment&gt; line element. The
        /// inner element carries the treatment code.
        /// </summary>
        private string treatmentField;
        
        private string toothField;
        
        private string positionField;
        
        /// <summary>
        /// Under nonNegativeInteger the schema allows "0", unlike the positiveInteger ids. The
        /// price is still passed as text.
        /// </summary>
        private string priceField;
        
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
        [System.Xml.Serialization.XmlElementAttribute("treatment")]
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
    // its members copied from the same generated class of TandenV4 (TandenV4/TandenV4.Types.cs), the identity choice as
    // ItemChoiceType5, which this version's STB pre-assessment send (TandenPreAssessmentSTBRequest_V7) sets
    public partial class PreAssessmentSTBRequest3Type : RequestType {

        
        private string externalidField;
        
        private string clinicidField;
        
        private string ItemField;
        
        /// <summary>
        /// The identity choice tag is typed ItemChoiceType5, as the class comment says. Unset, it
        /// is that enum's zero member.
        /// </summary>
        private ItemChoiceType5 ItemElementNameField;
        
        /// <summary>
        /// Here stb-cause has no DataType and is written as plain text. In
        /// FullClaimRequest5TypeStbusage, the same element name is declared positiveInteger. Both
        /// are held as strings.
        /// </summary>
        private string stbcauseField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("external-id")]
        public string externalid {
            get {
                return this.externalidField;
            }
            set {
                this.externalidField = value;
            }
        }
        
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
        [System.Xml.Serialization.XmlElementAttribute("foreign-identity-number", typeof(string))]
        [System.Xml.Serialization.XmlElementAttribute("social-security-number", typeof(string))]
        [System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemElementName")]
        public string Item {
            get {
                return this.ItemField;
            }
            set {
                this.ItemField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public ItemChoiceType5 ItemElementName {
            get {
                return this.ItemElementNameField;
            }
            set {
                this.ItemElementNameField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("stb-cause")]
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
        /// The elements go out in the order surname, name, birth-date, country,
        /// foreign-identity-number.
        /// </summary>
        private string surnameField;
        
        private string nameField;
        
        /// <summary>
        /// birthdate is a value type, so it is always written; an unset date gives 0001-01-01.
        /// </summary>
        private System.DateTime birthdateField;
        
        private string countryField;
        
        /// <summary>
        /// The foreign number is a fixed element of its own here, not an Item choice, so no choice
        /// tag is needed to name it.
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
        /// This class derives from neither RequestType nor ResponseType. It carries only the two
        /// elements below.
        /// </summary>
        private string itemidField;
        
        private string reimbursementcommentField;
        
        /// <summary>
        /// item-id is a child element here, holding text under positiveInteger.
        /// </summary>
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
        /// This line has no price. Its element order is item-id, treatment, tooth, position,
        /// diagnosis. That differs from PreAssessmentClaimRequest4TypeTreatment, which puts
        /// diagnosis first.
        /// </summary>
        private string itemidField;
        
        private string treatmentField;
        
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
    public partial class ValidateClaimResponse5Type : ResponseType {
        /// <summary>
        /// The flag's property is declared before the others, so pre-assessment-flag is written
        /// before claim-amount, item-result and commentary. All of them follow ResponseType's own
        /// members. As a bool it is always written.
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
        /// claim-amount is a decimal, so it is always written. When the element is absent on read,
        /// it stays 0.
        /// </summary>
        private decimal claimamountField;
        
        /// <summary>
        /// Each item result is its own &lt;item-result&gt; element, with no wrapper.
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


        /// <summary>
        /// Each &lt;commentary&gt; child of the response becomes one
        /// ValidateClaimResponse5TypeCommentary in this array, in document order.
        /// </summary>
        private ValidateClaimResponse5TypeCommentary[] commentaryField;

        // read by 022's TandenValidateClaimRequest_V7 (TandenFacade.cs): each FK commentary with its int id, code and text
        [System.Xml.Serialization.XmlElementAttribute("commentary")]
        public ValidateClaimResponse5TypeCommentary[] commentary {
            get {
                return this.commentaryField;
            }
            set {
                this.commentaryField = value;
            }
        }

    }

    // the commentary the same caller reads (id as an int, code, text)
    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(AnonymousType=true, Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ValidateClaimResponse5TypeCommentary {
        /// <summary>
        /// The id is read from an attribute as an int. This differs from the V6 CommentaryType,
        /// which keeps id as positiveInteger text. Text that is not an int in range makes
        /// deserialization throw InvalidOperationException; for example, "3000000000" exceeds
        /// 2147483647. A missing attribute leaves 0.
        /// </summary>
        private int idField;

        /// <summary>
        /// code has no attribute, so its element is named "code" after the property.
        /// </summary>
        private string codeField;

        /// <summary>
        /// This gives a &lt;commentary&gt; child inside the &lt;commentary&gt; element, for example
        /// &lt;commentary
        /// id="1"&gt;&lt;code&gt;…&lt;/code&gt;&lt;commentary&gt;…&lt;/commentary&gt;&lt;/commentary&gt;.
        /// The property name is also the inner element's name.
        /// </summary>
        private string commentaryField;

        [System.Xml.Serialization.XmlAttributeAttribute()]
        public int id {
            get {
                return this.idField;
            }
            set {
                this.idField = value;
            }
        }

        public string code {
            get {
                return this.codeField;
            }
            set {
                this.codeField = value;
            }
        }

        public string commentary {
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
    public partial class FullClaimRequest5TypeStbusage {
        /// <summary>
        /// The amount is text under nonNegativeInteger, so "0" is allowed.
        /// </summary>
        private string stbamountclaimedField;
        
        /// <summary>
        /// The cause is text under positiveInteger. Unlike the amount, "0" is outside that schema
        /// type.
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
    public partial class FullClaimRequest5TypeTreatment {
        /// <summary>
        /// This field is declared first, but the referral property is declared last. Since the
        /// serializer follows property order, &lt;referral&gt; is written after &lt;price&gt;.
        /// </summary>
        private bool referralField;
        
        /// <summary>
        /// referral reaches the XML only when this is true. Setting referral alone writes nothing.
        /// </summary>
        private bool referralSpecifiedField;
        /// <summary>
        /// In this class item-id is a child element, not an attribute as in
        /// PreAssessmentClaimRequest4TypeTreatment.
        /// </summary>
        private string itemidField;
        
        private string treatmentField;
        
        private string toothField;
        
        private string positionField;
        
        private string diagnosisField;
        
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
        
        /// <summary>
        /// The price is text under nonNegativeInteger and comes after diagnosis.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("price", DataType="nonNegativeInteger")]
        public string price {
            get {
                return this.priceField;
            }
            set {
                this.priceField = value;
            }
        }
        
        /// <summary>
        /// referral is written only when referralSpecified is true. Then it gives
        /// &lt;referral&gt;true&lt;/referral&gt; or &lt;referral&gt;false&lt;/referral&gt;.
        /// </summary>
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
        /// XmlIgnore keeps the flag off the wire. The serializer pairs it with referral by the name
        /// "referralSpecified". On read, it is set when a referral element is present.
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
}
