namespace OPUS.DataAccess.Dental.TandenV3 {
    using System.Xml.Serialization;
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ReverseClaimRequestType : RequestType {
        
        private string clinicidField;
        
        private string claimidField;
        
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
