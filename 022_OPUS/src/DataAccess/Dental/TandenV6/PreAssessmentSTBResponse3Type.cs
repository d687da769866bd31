using System;

namespace OPUS.DataAccess.Dental.TandenV6 {
    
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class PreAssessmentSTBResponse3Type : AsyncResponseContentType {
        
        private string pastbidField;
        
        private PASTBStatusType pastbstatusField;
        
        private System.DateTime validfromField;
        
        private bool validfromFieldSpecified;
        
        private System.DateTime validtoField;
        
        private bool validtoFieldSpecified;
        
        private CommentaryType[] commentaryField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("pa-stb-id", DataType="positiveInteger")]
        public string pastbid {
            get {
                return this.pastbidField;
            }
            set {
                this.pastbidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("pa-stb-status")]
        public PASTBStatusType pastbstatus {
            get {
                return this.pastbstatusField;
            }
            set {
                this.pastbstatusField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("valid-from", DataType="date")]
        public System.DateTime validfrom {
            get {
                return this.validfromField;
            }
            set {
                this.validfromField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool validfromSpecified {
            get {
                return this.validfromFieldSpecified;
            }
            set {
                this.validfromFieldSpecified = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("valid-to", DataType="date")]
        public System.DateTime validto {
            get {
                return this.validtoField;
            }
            set {
                this.validtoField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool validtoSpecified {
            get {
                return this.validtoFieldSpecified;
            }
            set {
                this.validtoFieldSpecified = value;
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
        public static explicit operator OPUS.DataAccess.Dental.TandenV7.PreAssessmentSTBResponse3Type(PreAssessmentSTBResponse3Type msg) {
            OPUS.DataAccess.Dental.TandenV7.PreAssessmentSTBResponse3Type result = new OPUS.DataAccess.Dental.TandenV7.PreAssessmentSTBResponse3Type();
            result.requestid = msg.requestid;
            result.pastbid = msg.pastbid;
            result.pastbstatus = (OPUS.DataAccess.Dental.TandenV7.PASTBStatusType)msg.pastbstatus;
            result.validfrom = msg.validfrom;
            result.validfromSpecified = msg.validfromSpecified;
            result.validto = msg.validto;
            result.validtoSpecified = msg.validtoSpecified;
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
