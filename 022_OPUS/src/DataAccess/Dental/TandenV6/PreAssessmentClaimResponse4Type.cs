using System;

namespace OPUS.DataAccess.Dental.TandenV6 {
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class PreAssessmentClaimResponse4Type : AsyncResponseContentType {
        
        private string claimidField;
        
        private ClaimStatusType claimstatusField;
        
        private PAClaimItemResultType[] itemresultField;
        
        private string obsoleteclaimidField;
        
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
        [System.Xml.Serialization.XmlElementAttribute("item-result")]
        public PAClaimItemResultType[] itemresult {
            get {
                return this.itemresultField;
            }
            set {
                this.itemresultField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("obsolete-claim-id", DataType="positiveInteger")]
        public string obsoleteclaimid {
            get {
                return this.obsoleteclaimidField;
            }
            set {
                this.obsoleteclaimidField = value;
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
        public static explicit operator OPUS.DataAccess.Dental.TandenV7.PreAssessmentClaimResponse4Type(PreAssessmentClaimResponse4Type msg) {
            OPUS.DataAccess.Dental.TandenV7.PreAssessmentClaimResponse4Type result = new OPUS.DataAccess.Dental.TandenV7.PreAssessmentClaimResponse4Type();
            result.requestid = msg.requestid;
            result.claimid = msg.claimid;
            result.claimstatus = (OPUS.DataAccess.Dental.TandenV7.ClaimStatusType)msg.claimstatus;
            result.obsoleteclaimid = msg.obsoleteclaimid;
            if (msg.itemresult != null) {
                result.itemresult = new OPUS.DataAccess.Dental.TandenV7.PAClaimItemResultType[msg.itemresult.Length];
                for (int i = 0; i < msg.itemresult.Length; i++) {
                    OPUS.DataAccess.Dental.TandenV7.PAClaimItemResultType item = new OPUS.DataAccess.Dental.TandenV7.PAClaimItemResultType();
                    item.status = (OPUS.DataAccess.Dental.TandenV7.PAClaimItemStatusType)msg.itemresult[i].status;
                    item.reimbursementcomment = msg.itemresult[i].reimbursementcomment;
                    item.diagnosis = msg.itemresult[i].diagnosis;
                    item.treatment = msg.itemresult[i].treatment;
                    item.tooth = msg.itemresult[i].tooth;
                    item.position = msg.itemresult[i].position;
                    item.itemid = msg.itemresult[i].itemid;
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
