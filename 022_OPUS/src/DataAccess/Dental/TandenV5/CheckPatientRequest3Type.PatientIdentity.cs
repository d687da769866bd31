// The patient identity of the FK "Tanden" V5 check-patient request, which no other file holds for this version:
// written as TandenV4's CheckPatientRequest3Type has it (the facade's TandenCheckPatient_V5 sets both).
namespace OPUS.DataAccess.Dental.TandenV5 {
    public partial class CheckPatientRequest3Type {

        private string ItemField;

        private ItemChoiceType ItemElementNameField;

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
        public ItemChoiceType ItemElementName {
            get {
                return this.ItemElementNameField;
            }
            set {
                this.ItemElementNameField = value;
            }
        }
    }
}
