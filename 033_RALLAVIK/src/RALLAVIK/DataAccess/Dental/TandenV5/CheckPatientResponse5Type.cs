// The answer of the Social Insurance Office's CheckPatient v5 contract, with the fields the backend reads.
// The other generated TandenMessage-1.8 classes stay out of the build.
namespace RALLAVIK.DataAccess.Dental.TandenV5 {

    [System.SerializableAttribute()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class CheckPatientResponse5Type {
        /// <summary>
        /// Each property is read from the child element of the same name, so names such as eligble
        /// and stbamountavailable must stay spelled exactly as they are.
        /// </summary>
        public bool eligble { get; set; }
        public string stbamountavailable { get; set; }
        /// <summary>
        /// XmlElement on an array makes each atb element a direct child of the response, with no
        /// wrapping list element.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("atb")]
        public ATBUsageType[] atb { get; set; }
        public HighCostDetailsType highcostdetails { get; set; }
        [System.Xml.Serialization.XmlElementAttribute("commentary")]
        public CommentaryType[] commentary { get; set; }
        public PreAssessmentSTBType preassessmentstb { get; set; }
        public SubscriptionType subscription { get; set; }
    }

    [System.SerializableAttribute()]
    public partial class ATBUsageType {
        /// <summary>
        /// A missing date element leaves DateTime's default value; of these date fields, only
        /// lasttreatmentdate is nullable.
        /// </summary>
        public System.DateTime startdate { get; set; }
        public System.DateTime enddate { get; set; }
        /// <summary>
        /// This amount, stbamountavailable and price are kept as text, while the high-cost amount
        /// is parsed into a decimal, so only that one can make deserialization fail on a malformed
        /// number.
        /// </summary>
        public string amount { get; set; }
        public bool used { get; set; }
    }

    [System.SerializableAttribute()]
    public partial class HighCostDetailsType {
        public decimal amount { get; set; }
        public System.DateTime startdate { get; set; }
        public System.DateTime enddate { get; set; }
        /// <summary>
        /// Nullable, so an absent last treatment date reads as null instead of a default date.
        /// </summary>
        public System.DateTime? lasttreatmentdate { get; set; }
    }

    [System.SerializableAttribute()]
    public partial class CommentaryType {
        /// <summary>
        /// Holds the text of an inner commentary element, so each note arrives as commentary nested
        /// inside commentary.
        /// </summary>
        public string commentary { get; set; }
    }

    [System.SerializableAttribute()]
    public partial class PreAssessmentSTBType {
        public System.DateTime validfrom { get; set; }
        public System.DateTime validto { get; set; }
        public string pastbid { get; set; }
    }

    [System.SerializableAttribute()]
    public partial class SubscriptionType {
        public System.DateTime startdate { get; set; }
        public System.DateTime enddate { get; set; }
        public string price { get; set; }
        public string contractid { get; set; }
        public string careproviderid { get; set; }
        /// <summary>
        /// Each diagnosis is a repeated element read straight into the string array, again with no
        /// wrapping element.
        /// </summary>
        [System.Xml.Serialization.XmlElementAttribute("diagnosis")]
        public string[] diagnosis { get; set; }
    }
}
