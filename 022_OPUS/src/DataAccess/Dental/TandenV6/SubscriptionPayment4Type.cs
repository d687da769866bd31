using System;

namespace OPUS.DataAccess.Dental.TandenV6 {
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class SubscriptionPayment4Type {
        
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
