using System;

namespace OPUS.DataAccess.Dental.TandenV6 {
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class SubmitClaimResponse3Type : AsyncResponseContentType {
        
        private string claimidField;
        
        private ClaimStatusType claimstatusField;
        
        private decimal claimamountField;
        
        private bool claimamountFieldSpecified;
        
        private ClaimItemResultType[] itemresultField;
        
        private CommentaryType[] commentaryField;
        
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
        [System.Xml.Serialization.XmlElementAttribute("claim-status")]
        public ClaimStatusType claimstatus {
            get {
                return this.claimstatusField;
            }
            set {
                this.claimstatusField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("claim-amount")]
        public decimal claimamount {
            get {
                return this.claimamountField;
            }
            set {
                this.claimamountField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool claimamountSpecified {
            get {
                return this.claimamountFieldSpecified;
            }
            set {
                this.claimamountFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("item-result")]
        public ClaimItemResultType[] itemresult {
            get {
                return this.itemresultField;
            }
            set {
                this.itemresultField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("commentary")]
        public CommentaryType[] commentary {
            get {
                return this.commentaryField;
            }
            set {
                this.commentaryField = value;
            }
        }
        
        /// <remarks/>
        public static explicit operator OPUS.DataAccess.Dental.TandenV7.SubmitClaimResponse3Type(SubmitClaimResponse3Type msg) {
            OPUS.DataAccess.Dental.TandenV7.SubmitClaimResponse3Type result = new OPUS.DataAccess.Dental.TandenV7.SubmitClaimResponse3Type();
            result.requestid = msg.requestid;
            result.claimid = msg.claimid;
            result.claimstatus = (OPUS.DataAccess.Dental.TandenV7.ClaimStatusType)msg.claimstatus;
            result.claimamount = msg.claimamount;
            result.claimamountSpecified = msg.claimamountSpecified;
            if (msg.itemresult != null) {
                result.itemresult = new OPUS.DataAccess.Dental.TandenV7.ClaimItemResultType[msg.itemresult.Length];
                for (int i = 0; i < msg.itemresult.Length; i++) {
                    OPUS.DataAccess.Dental.TandenV7.ClaimItemResultType item = new OPUS.DataAccess.Dental.TandenV7.ClaimItemResultType();
                    item.itemid = msg.itemresult[i].itemid;
                    item.reimbursementcomment = msg.itemresult[i].reimbursementcomment;
                    item.status = (OPUS.DataAccess.Dental.TandenV7.ClaimItemStatusType)msg.itemresult[i].status;
                    result.itemresult[i] = item;
                }
            }
            if (msg.commentary != null) {
                result.commentary = new OPUS.DataAccess.Dental.TandenV7.CommentaryType[msg.commentary.Length];
                for (int i = 0; i < msg.commentary.Length; i++) {
                    OPUS.DataAccess.Dental.TandenV7.CommentaryType comment = new OPUS.DataAccess.Dental.TandenV7.CommentaryType();
                    comment.code = msg.commentary[i].code;
                    comment.commentary = msg.commentary[i].commentary;
                    comment.id = msg.commentary[i].id;
                    result.commentary[i] = comment;
                }
            }
            return result;
        }
    }
}
