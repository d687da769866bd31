using System;
namespace OPUS.DataAccess.Dental.TandenV6 {
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class HighCostDetails2Type {
        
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
