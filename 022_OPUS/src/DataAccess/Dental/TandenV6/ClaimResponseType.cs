using System;

namespace OPUS.DataAccess.Dental.TandenV6 {
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class ClaimResponseType : AsyncResponseContentType {
        
        private string claimidField;
        
        private string claimamountField;
        
        private ReimbursementType[] failedreimbursementField;
        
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
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("claim-amount", DataType="nonNegativeInteger")]
        public string claimamount {
            get {
                return this.claimamountField;
            }
            set {
                this.claimamountField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("failed-reimbursement")]
        public ReimbursementType[] failedreimbursement {
            get {
                return this.failedreimbursementField;
            }
            set {
                this.failedreimbursementField = value;
            }
        }
        
        /// <remarks/>
        public static explicit operator OPUS.DataAccess.Dental.TandenV7.ClaimResponseType(ClaimResponseType msg) {
            OPUS.DataAccess.Dental.TandenV7.ClaimResponseType result = new OPUS.DataAccess.Dental.TandenV7.ClaimResponseType();
            result.claimamount = msg.claimamount;
            result.claimid = msg.claimid;
            result.requestid = msg.requestid;
            if (msg.failedreimbursement != null) {
                result.failedreimbursement = new OPUS.DataAccess.Dental.TandenV7.ReimbursementType[msg.failedreimbursement.Length];
                for (int i = 0; i < msg.failedreimbursement.Length; i++) {
                    OPUS.DataAccess.Dental.TandenV7.ReimbursementType reimbursement = new OPUS.DataAccess.Dental.TandenV7.ReimbursementType();
                    reimbursement.itemid = msg.failedreimbursement[i].itemid;
                    reimbursement.reimbursementcomment = msg.failedreimbursement[i].reimbursementcomment;
                    result.failedreimbursement[i] = reimbursement;
                }
            }
            return result;
        }
    }
}
