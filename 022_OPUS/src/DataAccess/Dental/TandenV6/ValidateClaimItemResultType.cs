using System;

namespace OPUS.DataAccess.Dental.TandenV6 {
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class ValidateClaimItemResultType {
        
        private ValidateClaimItemStatusType statusField;
        
        private string reimbursementcommentField;
        
        private string itemidField;
        
        /// <remarks/>
        public ValidateClaimItemStatusType status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("reimbursement-comment")]
        public string reimbursementcomment {
            get {
                return this.reimbursementcommentField;
            }
            set {
                this.reimbursementcommentField = value;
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
