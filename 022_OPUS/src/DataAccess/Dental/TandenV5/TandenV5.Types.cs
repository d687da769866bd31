// FK "Tanden" schema classes of this version that the clients and the facade use and that stand in no file of
// this namespace: copied from the same generated class of another version where it stands there (source named
// above each), else plain XmlSerializer classes with the members the callers read or set.
namespace OPUS.DataAccess.Dental.TandenV5 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum ClaimItemStatusType {
        
        A,
        
        S,
        
        R,
        
        N,
        
        D,
    }
}

namespace OPUS.DataAccess.Dental.TandenV5 {
    // from Rallavik/DataAccess/Dental/TandenV6/ClaimResponseType.cs (OPUS TandenV6)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ClaimResponseType : AsyncResponseContentType {
        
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
        public static explicit operator OPUS.DataAccess.Dental.TandenV6.ClaimResponseType(ClaimResponseType msg) {
            OPUS.DataAccess.Dental.TandenV6.ClaimResponseType result = new OPUS.DataAccess.Dental.TandenV6.ClaimResponseType();
            result.claimamount = msg.claimamount;
            result.claimid = msg.claimid;
            result.requestid = msg.requestid;
            if (msg.failedreimbursement != null) {
                result.failedreimbursement = new OPUS.DataAccess.Dental.TandenV6.ReimbursementType[msg.failedreimbursement.Length];
                for (int i = 0; i < msg.failedreimbursement.Length; i++) {
                    OPUS.DataAccess.Dental.TandenV6.ReimbursementType reimbursement = new OPUS.DataAccess.Dental.TandenV6.ReimbursementType();
                    reimbursement.itemid = msg.failedreimbursement[i].itemid;
                    reimbursement.reimbursementcomment = msg.failedreimbursement[i].reimbursementcomment;
                    result.failedreimbursement[i] = reimbursement;
                }
            }
            return result;
        }
    }
}

namespace OPUS.DataAccess.Dental.TandenV5 {
    // from DataAccess/Dental/TandenV8/TandenV8.designer.cs (OPUS TandenV8)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.8.3928.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class CommentaryType {
        
        private string codeField;
        
        private string commentaryField;
        
        private string idField;
        
        /// <remarks/>
        public string code {
            get {
                return this.codeField;
            }
            set {
                this.codeField = value;
            }
        }
        
        /// <remarks/>
        public string commentary {
            get {
                return this.commentaryField;
            }
            set {
                this.commentaryField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute(DataType="positiveInteger")]
        public string id {
            get {
                return this.idField;
            }
            set {
                this.idField = value;
            }
        }
    }
}

namespace OPUS.DataAccess.Dental.TandenV5 {
    // from Rallavik/DataAccess/Dental/TandenV6/HighCostDetails2Type.cs (OPUS TandenV6)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class HighCostDetails2Type {
        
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

namespace OPUS.DataAccess.Dental.TandenV5 {
    // from Rallavik/DataAccess/Dental/TandenV6/PreAssessmentClaimResponse3Type.cs (OPUS TandenV6)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PreAssessmentClaimResponse3Type : AsyncResponseContentType {
        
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
        public static explicit operator OPUS.DataAccess.Dental.TandenV6.PreAssessmentClaimResponse3Type(PreAssessmentClaimResponse3Type msg) {
            OPUS.DataAccess.Dental.TandenV6.PreAssessmentClaimResponse3Type result = new OPUS.DataAccess.Dental.TandenV6.PreAssessmentClaimResponse3Type();
            result.requestid = msg.requestid;
            result.claimid = msg.claimid;
            result.claimstatus = (OPUS.DataAccess.Dental.TandenV6.ClaimStatusType)msg.claimstatus;
            result.obsoleteclaimid = msg.obsoleteclaimid;
            if (msg.itemresult != null) {
                result.itemresult = new OPUS.DataAccess.Dental.TandenV6.PAClaimItemResultType[msg.itemresult.Length];
                for (int i = 0; i < msg.itemresult.Length; i++) {
                    OPUS.DataAccess.Dental.TandenV6.PAClaimItemResultType item = new OPUS.DataAccess.Dental.TandenV6.PAClaimItemResultType();
                    item.status = (OPUS.DataAccess.Dental.TandenV6.PAClaimItemStatusType)msg.itemresult[i].status;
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
                result.commentary = new OPUS.DataAccess.Dental.TandenV6.CommentaryType[msg.commentary.Length];
                for (int i = 0; i < msg.commentary.Length; i++) {
                    OPUS.DataAccess.Dental.TandenV6.CommentaryType comment = new OPUS.DataAccess.Dental.TandenV6.CommentaryType();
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

namespace OPUS.DataAccess.Dental.TandenV5 {
    // from Rallavik/DataAccess/Dental/TandenV6/PreAssessmentClaimResponse4Type.cs (OPUS TandenV6)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PreAssessmentClaimResponse4Type : AsyncResponseContentType {
        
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
        public static explicit operator OPUS.DataAccess.Dental.TandenV6.PreAssessmentClaimResponse4Type(PreAssessmentClaimResponse4Type msg) {
            OPUS.DataAccess.Dental.TandenV6.PreAssessmentClaimResponse4Type result = new OPUS.DataAccess.Dental.TandenV6.PreAssessmentClaimResponse4Type();
            result.requestid = msg.requestid;
            result.claimid = msg.claimid;
            result.claimstatus = (OPUS.DataAccess.Dental.TandenV6.ClaimStatusType)msg.claimstatus;
            result.obsoleteclaimid = msg.obsoleteclaimid;
            if (msg.itemresult != null) {
                result.itemresult = new OPUS.DataAccess.Dental.TandenV6.PAClaimItemResultType[msg.itemresult.Length];
                for (int i = 0; i < msg.itemresult.Length; i++) {
                    OPUS.DataAccess.Dental.TandenV6.PAClaimItemResultType item = new OPUS.DataAccess.Dental.TandenV6.PAClaimItemResultType();
                    item.status = (OPUS.DataAccess.Dental.TandenV6.PAClaimItemStatusType)msg.itemresult[i].status;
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
                result.commentary = new OPUS.DataAccess.Dental.TandenV6.CommentaryType[msg.commentary.Length];
                for (int i = 0; i < msg.commentary.Length; i++) {
                    OPUS.DataAccess.Dental.TandenV6.CommentaryType comment = new OPUS.DataAccess.Dental.TandenV6.CommentaryType();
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

namespace OPUS.DataAccess.Dental.TandenV5 {
    // from Rallavik/DataAccess/Dental/TandenV6/PreAssessmentSTBResponse3Type.cs (OPUS TandenV6)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class PreAssessmentSTBResponse3Type : AsyncResponseContentType {
        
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
        public static explicit operator OPUS.DataAccess.Dental.TandenV6.PreAssessmentSTBResponse3Type(PreAssessmentSTBResponse3Type msg) {
            OPUS.DataAccess.Dental.TandenV6.PreAssessmentSTBResponse3Type result = new OPUS.DataAccess.Dental.TandenV6.PreAssessmentSTBResponse3Type();
            result.requestid = msg.requestid;
            result.pastbid = msg.pastbid;
            result.pastbstatus = (OPUS.DataAccess.Dental.TandenV6.PASTBStatusType)msg.pastbstatus;
            result.validfrom = msg.validfrom;
            result.validfromSpecified = msg.validfromSpecified;
            result.validto = msg.validto;
            result.validtoSpecified = msg.validtoSpecified;
            if (msg.commentary != null) {
                result.commentary = new OPUS.DataAccess.Dental.TandenV6.CommentaryType[msg.commentary.Length];
                for (int i = 0; i < msg.commentary.Length; i++) {
                    OPUS.DataAccess.Dental.TandenV6.CommentaryType comment = new OPUS.DataAccess.Dental.TandenV6.CommentaryType();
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

namespace OPUS.DataAccess.Dental.TandenV5 {
    // from Rallavik/DataAccess/Dental/TandenV6/QueueEmptyResponseType.cs (OPUS TandenV6)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class QueueEmptyResponseType : AsyncResponseContentType {
    }
}

namespace OPUS.DataAccess.Dental.TandenV5 {
    // from DataAccess/Dental/TandenV4/API_V4_Model.cs (OPUS TandenV4)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SendAttachmentResponse2Type : AsyncResponseContentType {

        public static explicit operator TandenV6.SendAttachmentResponse2Type(SendAttachmentResponse2Type msg)
        {
            var t = new TandenV6.SendAttachmentResponse2Type
            {
                requestid = msg.requestid,
            };

            return t;
        }
    }
}

namespace OPUS.DataAccess.Dental.TandenV5 {
    // from Rallavik/DataAccess/Dental/TandenV6/StatisticalVisitTreatmentType.cs (OPUS TandenV6)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class StatisticalVisitTreatmentType {
        
        private string diagnosisField;
        
        private string treatmentField;
        
        private string toothField;
        
        private string positionField;
        
        private string itemidField;
        
        /// <remarks/>
        public string diagnosis {
            get {
                return this.diagnosisField;
            }
            set {
                this.diagnosisField = value;
            }
        }
        
        /// <remarks/>
        public string treatment {
            get {
                return this.treatmentField;
            }
            set {
                this.treatmentField = value;
            }
        }
        
        /// <remarks/>
        public string tooth {
            get {
                return this.toothField;
            }
            set {
                this.toothField = value;
            }
        }
        
        /// <remarks/>
        public string position {
            get {
                return this.positionField;
            }
            set {
                this.positionField = value;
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

namespace OPUS.DataAccess.Dental.TandenV5 {
    // from Rallavik/DataAccess/Dental/TandenV6/SubmitClaimResponse3Type.cs (OPUS TandenV6)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubmitClaimResponse3Type : AsyncResponseContentType {
        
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
        public static explicit operator OPUS.DataAccess.Dental.TandenV6.SubmitClaimResponse3Type(SubmitClaimResponse3Type msg) {
            OPUS.DataAccess.Dental.TandenV6.SubmitClaimResponse3Type result = new OPUS.DataAccess.Dental.TandenV6.SubmitClaimResponse3Type();
            result.requestid = msg.requestid;
            result.claimid = msg.claimid;
            result.claimstatus = (OPUS.DataAccess.Dental.TandenV6.ClaimStatusType)msg.claimstatus;
            result.claimamount = msg.claimamount;
            result.claimamountSpecified = msg.claimamountSpecified;
            if (msg.itemresult != null) {
                result.itemresult = new OPUS.DataAccess.Dental.TandenV6.ClaimItemResultType[msg.itemresult.Length];
                for (int i = 0; i < msg.itemresult.Length; i++) {
                    OPUS.DataAccess.Dental.TandenV6.ClaimItemResultType item = new OPUS.DataAccess.Dental.TandenV6.ClaimItemResultType();
                    item.itemid = msg.itemresult[i].itemid;
                    item.reimbursementcomment = msg.itemresult[i].reimbursementcomment;
                    item.status = (OPUS.DataAccess.Dental.TandenV6.ClaimItemStatusType)msg.itemresult[i].status;
                    result.itemresult[i] = item;
                }
            }
            if (msg.commentary != null) {
                result.commentary = new OPUS.DataAccess.Dental.TandenV6.CommentaryType[msg.commentary.Length];
                for (int i = 0; i < msg.commentary.Length; i++) {
                    OPUS.DataAccess.Dental.TandenV6.CommentaryType comment = new OPUS.DataAccess.Dental.TandenV6.CommentaryType();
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

namespace OPUS.DataAccess.Dental.TandenV5 {
    // from Rallavik/DataAccess/Dental/TandenV6/SubmitClaimResponse4Type.cs (OPUS TandenV6)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubmitClaimResponse4Type : AsyncResponseContentType {
        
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
        public static explicit operator OPUS.DataAccess.Dental.TandenV6.SubmitClaimResponse4Type(SubmitClaimResponse4Type msg) {
            OPUS.DataAccess.Dental.TandenV6.SubmitClaimResponse4Type result = new OPUS.DataAccess.Dental.TandenV6.SubmitClaimResponse4Type();
            result.requestid = msg.requestid;
            result.claimid = msg.claimid;
            result.claimstatus = (OPUS.DataAccess.Dental.TandenV6.ClaimStatusType)msg.claimstatus;
            result.claimamount = msg.claimamount;
            result.claimamountSpecified = msg.claimamountSpecified;
            if (msg.itemresult != null) {
                result.itemresult = new OPUS.DataAccess.Dental.TandenV6.ClaimItemResultType[msg.itemresult.Length];
                for (int i = 0; i < msg.itemresult.Length; i++) {
                    OPUS.DataAccess.Dental.TandenV6.ClaimItemResultType item = new OPUS.DataAccess.Dental.TandenV6.ClaimItemResultType();
                    item.itemid = msg.itemresult[i].itemid;
                    item.reimbursementcomment = msg.itemresult[i].reimbursementcomment;
                    item.status = (OPUS.DataAccess.Dental.TandenV6.ClaimItemStatusType)msg.itemresult[i].status;
                    result.itemresult[i] = item;
                }
            }
            if (msg.commentary != null) {
                result.commentary = new OPUS.DataAccess.Dental.TandenV6.CommentaryType[msg.commentary.Length];
                for (int i = 0; i < msg.commentary.Length; i++) {
                    OPUS.DataAccess.Dental.TandenV6.CommentaryType comment = new OPUS.DataAccess.Dental.TandenV6.CommentaryType();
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

namespace OPUS.DataAccess.Dental.TandenV5 {
    // from Rallavik/DataAccess/Dental/TandenV6/SubscriptionDefinition2Type.cs (OPUS TandenV6)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubscriptionDefinition2Type {
        
        private System.DateTime startdateField;
        
        private System.DateTime enddateField;
        
        private string priceField;
        
        private string[] diagnosisField;
        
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
        [System.Xml.Serialization.XmlElementAttribute(DataType="nonNegativeInteger")]
        public string price {
            get {
                return this.priceField;
            }
            set {
                this.priceField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("diagnosis")]
        public string[] diagnosis {
            get {
                return this.diagnosisField;
            }
            set {
                this.diagnosisField = value;
            }
        }
    }
}

namespace OPUS.DataAccess.Dental.TandenV5 {
    // from Rallavik/DataAccess/Dental/TandenV6/SubscriptionDefinition4Type.cs (OPUS TandenV6)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubscriptionDefinition4Type {
        
        private string contractidField;
        
        private object itemField;
        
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
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("cancel", typeof(bool))]
        [System.Xml.Serialization.XmlElementAttribute("end-date", typeof(System.DateTime), DataType="date")]
        public object Item {
            get {
                return this.itemField;
            }
            set {
                this.itemField = value;
            }
        }
    }
}

namespace OPUS.DataAccess.Dental.TandenV5 {
    // from Rallavik/DataAccess/Dental/TandenV6/SubscriptionPayment4Type.cs (OPUS TandenV6)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubscriptionPayment4Type {
        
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

namespace OPUS.DataAccess.Dental.TandenV5 {
    // from Rallavik/DataAccess/Dental/TandenV6/SubscriptionShow3Type.cs (OPUS TandenV6)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class SubscriptionShow3Type {
        
        private string contractidField;
        
        private string careprovideridField;
        
        private string priceField;
        
        private System.DateTime startdateField;
        
        private System.DateTime enddateField;
        
        private string[] diagnosisField;
        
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
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("care-provider-id", DataType="positiveInteger")]
        public string careproviderid {
            get {
                return this.careprovideridField;
            }
            set {
                this.careprovideridField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="nonNegativeInteger")]
        public string price {
            get {
                return this.priceField;
            }
            set {
                this.priceField = value;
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
        [System.Xml.Serialization.XmlElementAttribute("diagnosis")]
        public string[] diagnosis {
            get {
                return this.diagnosisField;
            }
            set {
                this.diagnosisField = value;
            }
        }
    }
}

namespace OPUS.DataAccess.Dental.TandenV5 {
    // from 033_RALLAVIK/src/RALLAVIK/DataAccess/Dental/TandenV5/TandenMessage-1.8.xsd.cs (RALLAVIK TandenV5)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("xsd", "4.6.1055.0")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    [System.Xml.Serialization.XmlRootAttribute("FK.TV.TestRoundTripRequest", Namespace="http://fk.se/SHS/xsd/tanden", IsNullable=false)]
    public partial class TestRoundTripRequestType : RequestType {
        
        private string clinicidField;
        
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
    }
}

namespace OPUS.DataAccess.Dental.TandenV5 {
    // from Rallavik/DataAccess/Dental/TandenV6/TestRoundTripResponseType.cs (OPUS TandenV6)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class TestRoundTripResponseType : AsyncResponseContentType {
        
        /// <remarks/>
        public static explicit operator OPUS.DataAccess.Dental.TandenV6.TestRoundTripResponseType(TestRoundTripResponseType msg) {
            OPUS.DataAccess.Dental.TandenV6.TestRoundTripResponseType result = new OPUS.DataAccess.Dental.TandenV6.TestRoundTripResponseType();
            result.requestid = msg.requestid;
            return result;
        }
    }
}

namespace OPUS.DataAccess.Dental.TandenV5 {
    // from Rallavik/DataAccess/Dental/TandenV6/ValidateClaimItemResultType.cs (OPUS TandenV6)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ValidateClaimItemResultType {
        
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

namespace OPUS.DataAccess.Dental.TandenV5 {
    // from Rallavik/DataAccess/Dental/TandenV6/base64Binary.cs (OPUS TandenV6)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://www.w3.org/2005/05/xmlmime")]
    public partial class base64Binary {
        
        private string contentTypeField;
        
        private byte[] valueField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlAttributeAttribute(Form=System.Xml.Schema.XmlSchemaForm.Qualified)]
        public string contentType {
            get {
                return this.contentTypeField;
            }
            set {
                this.contentTypeField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlTextAttribute(DataType="base64Binary")]
        public byte[] Value {
            get {
                return this.valueField;
            }
            set {
                this.valueField = value;
            }
        }
    }
}

namespace OPUS.DataAccess.Dental.TandenV5 {
    // from DataAccess/Dental/TandenV5/dentalWEbServices.cs (OPUS TandenV6)
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.Serializable()]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public enum ClaimStatusType {
        
        A,
        
        M,
        
        P,
        
        D,
        
        L,
    }
}

namespace OPUS.DataAccess.Dental.TandenV5 {
    // from Rallavik/DataAccess/Dental/TandenV6/ATBType.cs (OPUS TandenV6)
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "2.0.50727.3038")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public partial class ATBType {
        
        private string amountField;
        
        private System.DateTime startdateField;
        
        private System.DateTime enddateField;
        
        private bool usedField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType="nonNegativeInteger")]
        public string amount {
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
        public bool used {
            get {
                return this.usedField;
            }
            set {
                this.usedField = value;
            }
        }
    }
}

