namespace OPUS.DataAccess.Dental.TandenV3 {
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://fk.se/SHS/xsd/tanden")]
    public class PreAssessmentSTBResponse3Type : AsyncResponseContentType {
        
        private string pastbidField;
        
        private PASTBStatusType pastbstatusField;
        
        private System.DateTime validfromField;
        
        private bool validfromFieldSpecified;
        
        private System.DateTime validtoField;
        
        private bool validtoFieldSpecified;
        
        private CommentaryType[] commentaryField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("pa-stb-id", DataType = "positiveInteger")]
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
        [System.Xml.Serialization.XmlElementAttribute("valid-from", DataType = "date")]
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
        [System.Xml.Serialization.XmlElementAttribute("valid-to", DataType = "date")]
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

        public static explicit operator OPUS.DataAccess.Dental.TandenV4.PreAssessmentSTBResponse3Type(PreAssessmentSTBResponse3Type msg)
        {
            OPUS.DataAccess.Dental.TandenV4.PreAssessmentSTBResponse3Type ret = new OPUS.DataAccess.Dental.TandenV4.PreAssessmentSTBResponse3Type()
            {
                requestid = msg.requestid,
                pastbid = msg.pastbid,
                pastbstatus = (OPUS.DataAccess.Dental.TandenV4.PASTBStatusType)msg.pastbstatus,
                validfrom = msg.validfrom,
                validfromSpecified = msg.validfromSpecified,
                validto = msg.validto,
                validtoSpecified = msg.validtoSpecified,
            };
            if (msg.commentary != null)
            {
                ret.commentary = new OPUS.DataAccess.Dental.TandenV4.CommentaryType[msg.commentary.Length];
                for (int i = 0; i < msg.commentary.Length; i++)
                    ret.commentary[i] = new OPUS.DataAccess.Dental.TandenV4.CommentaryType()
                    {
                        code = msg.commentary[i].code,
                        commentary = msg.commentary[i].commentary,
                        id = msg.commentary[i].id,
                    };
            }
            return ret;
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://fk.se/SHS/xsd/tanden")]
    public class PreAssessmentClaimResponse3Type : AsyncResponseContentType {
        
        private string claimidField;
        
        private ClaimStatusType claimstatusField;
        
        private PAClaimItemResultType[] itemresultField;
        
        private string obsoleteclaimidField;
        
        private CommentaryType[] commentaryField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("claim-id", DataType = "positiveInteger")]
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
        [System.Xml.Serialization.XmlElementAttribute("obsolete-claim-id", DataType = "positiveInteger")]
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

        public static explicit operator OPUS.DataAccess.Dental.TandenV4.PreAssessmentClaimResponse3Type(PreAssessmentClaimResponse3Type msg)
        {
            OPUS.DataAccess.Dental.TandenV4.PreAssessmentClaimResponse3Type ret = new OPUS.DataAccess.Dental.TandenV4.PreAssessmentClaimResponse3Type()
            {
                requestid = msg.requestid,
                claimid = msg.claimid,
                claimstatus = (OPUS.DataAccess.Dental.TandenV4.ClaimStatusType)msg.claimstatus,
                obsoleteclaimid = msg.obsoleteclaimid,
            };
            if (msg.itemresult != null)
            {
                ret.itemresult = new OPUS.DataAccess.Dental.TandenV4.PAClaimItemResultType[msg.itemresult.Length];
                for (int i = 0; i < msg.itemresult.Length; i++)
                    ret.itemresult[i] = new OPUS.DataAccess.Dental.TandenV4.PAClaimItemResultType()
                    {
                        status = (OPUS.DataAccess.Dental.TandenV4.PAClaimItemStatusType)msg.itemresult[i].status,
                        reimbursementcomment = msg.itemresult[i].reimbursementcomment,
                        diagnosis = msg.itemresult[i].diagnosis,
                        treatment = msg.itemresult[i].treatment,
                        tooth = msg.itemresult[i].tooth,
                        position = msg.itemresult[i].position,
                        itemid = msg.itemresult[i].itemid,
                    };
            }
            if (msg.commentary != null)
            {
                ret.commentary = new OPUS.DataAccess.Dental.TandenV4.CommentaryType[msg.commentary.Length];
                for (int i = 0; i < msg.commentary.Length; i++)
                    ret.commentary[i] = new OPUS.DataAccess.Dental.TandenV4.CommentaryType()
                    {
                        code = msg.commentary[i].code,
                        commentary = msg.commentary[i].commentary,
                        id = msg.commentary[i].id,
                    };
            }
            return ret;
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://fk.se/SHS/xsd/tanden")]
    public class PreAssessmentClaimResponse2Type : AsyncResponseContentType {
        
        private string claimidField;
        
        private ClaimStatusType claimstatusField;
        
        private ClaimItemResultType[] itemresultField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("claim-id", DataType = "positiveInteger")]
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
        public ClaimItemResultType[] itemresult {
            get {
                return this.itemresultField;
            }
            set {
                this.itemresultField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://fk.se/SHS/xsd/tanden")]
    public class ClaimItemResultType {
        
        private ClaimItemStatusType statusField;
        
        private string reimbursementcommentField;
        
        private string itemidField;
        
        /// <remarks/>
        public ClaimItemStatusType status {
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
        [System.Xml.Serialization.XmlAttributeAttribute("item-id", DataType = "positiveInteger")]
        public string itemid {
            get {
                return this.itemidField;
            }
            set {
                this.itemidField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://fk.se/SHS/xsd/tanden")]
    public class SubmitClaimResponse3Type : AsyncResponseContentType {
        
        private string claimidField;
        
        private ClaimStatusType claimstatusField;
        
        private decimal claimamountField;
        
        private bool claimamountFieldSpecified;
        
        private ClaimItemResultType[] itemresultField;
        
        private CommentaryType[] commentaryField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("claim-id", DataType = "positiveInteger")]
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
        public static explicit operator OPUS.DataAccess.Dental.TandenV4.SubmitClaimResponse3Type(SubmitClaimResponse3Type msg)
        {
            OPUS.DataAccess.Dental.TandenV4.SubmitClaimResponse3Type ret = new OPUS.DataAccess.Dental.TandenV4.SubmitClaimResponse3Type()
            {
                requestid = msg.requestid,
                claimid = msg.claimid,
                claimstatus = (OPUS.DataAccess.Dental.TandenV4.ClaimStatusType)msg.claimstatus,
                claimamount = msg.claimamount,
                claimamountSpecified = msg.claimamountFieldSpecified,
            };
            if (msg.itemresult != null)
            {
                ret.itemresult = new OPUS.DataAccess.Dental.TandenV4.ClaimItemResultType[msg.itemresult.Length];
                for (int i = 0; i < msg.itemresult.Length; i++)
                    ret.itemresult[i] = new OPUS.DataAccess.Dental.TandenV4.ClaimItemResultType()
                    {
                        itemid = msg.itemresult[i].itemid,
                        reimbursementcomment = msg.itemresult[i].reimbursementcomment,
                        status = (OPUS.DataAccess.Dental.TandenV4.ClaimItemStatusType)msg.itemresult[i].status,
                    };
            }
            if (msg.commentary != null)
            {
                ret.commentary = new OPUS.DataAccess.Dental.TandenV4.CommentaryType[msg.commentary.Length];
                for (int i = 0; i < msg.commentary.Length; i++)
                    ret.commentary[i] = new OPUS.DataAccess.Dental.TandenV4.CommentaryType()
                    {
                        code = msg.commentary[i].code,
                        commentary = msg.commentary[i].commentary,
                        id = msg.commentary[i].id,
                    };
            }
            return ret;
        }
    }
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://fk.se/SHS/xsd/tanden")]
    public class SubmitClaimResponse2Type : AsyncResponseContentType {
        
        private string claimidField;
        
        private ClaimStatusType claimstatusField;
        
        private decimal claimamountField;
        
        private bool claimamountFieldSpecified;
        
        private ClaimItemResultType[] itemresultField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("claim-id", DataType = "positiveInteger")]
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
        public static explicit operator OPUS.DataAccess.Dental.TandenV4.SubmitClaimResponse3Type(SubmitClaimResponse2Type msg)
        {
            OPUS.DataAccess.Dental.TandenV4.SubmitClaimResponse3Type ret =  new OPUS.DataAccess.Dental.TandenV4.SubmitClaimResponse3Type()
            {
                requestid = msg.requestid,
                claimid = msg.claimid,
                claimstatus = (OPUS.DataAccess.Dental.TandenV4.ClaimStatusType)msg.claimstatus,
                claimamount = msg.claimamount,
                claimamountSpecified = msg.claimamountSpecified,
            };
            if (msg.itemresult != null)
            {
                ret.itemresult = new OPUS.DataAccess.Dental.TandenV4.ClaimItemResultType[msg.itemresult.Length];
                for (int i = 0; i < msg.itemresult.Length; i++)
                    ret.itemresult[i] = new OPUS.DataAccess.Dental.TandenV4.ClaimItemResultType()
                    {
                        itemid = msg.itemresult[i].itemid,
                        reimbursementcomment = msg.itemresult[i].reimbursementcomment,
                        status = (OPUS.DataAccess.Dental.TandenV4.ClaimItemStatusType)msg.itemresult[i].status,
                    };
            }
            return ret;
        }
    }
    
    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://fk.se/SHS/xsd/tanden")]
    public class ClaimResponseType : AsyncResponseContentType {
        
        private string claimidField;
        
        private string claimamountField;
        
        private ReimbursementType[] failedreimbursementField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("claim-id", DataType = "positiveInteger")]
        public string claimid {
            get {
                return this.claimidField;
            }
            set {
                this.claimidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("claim-amount", DataType = "nonNegativeInteger")]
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

        public static explicit operator OPUS.DataAccess.Dental.TandenV4.ClaimResponseType(ClaimResponseType msg)
        {
            OPUS.DataAccess.Dental.TandenV4.ClaimResponseType ret = new OPUS.DataAccess.Dental.TandenV4.ClaimResponseType()
            {
                claimamount = msg.claimamount,
                claimid = msg.claimid,
                requestid = msg.requestid,
            };
            if (msg.failedreimbursement != null)
            {
                ret.failedreimbursement = new OPUS.DataAccess.Dental.TandenV4.ReimbursementType[msg.failedreimbursement.Length];
                for (int i = 0; i < msg.failedreimbursement.Length; i++)
                    ret.failedreimbursement[i] = new OPUS.DataAccess.Dental.TandenV4.ReimbursementType()
                    {
                        itemid = msg.failedreimbursement[i].itemid,
                        reimbursementcomment = msg.failedreimbursement[i].reimbursementcomment,
                    };
            }
            return ret;
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://fk.se/SHS/xsd/tanden")]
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
        [System.Xml.Serialization.XmlAttributeAttribute("item-id", DataType = "positiveInteger")]
        public string itemid {
            get {
                return this.itemidField;
            }
            set {
                this.itemidField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://fk.se/SHS/xsd/tanden")]
    public class SubscriptionShow2Type {
        
        private string contractidField;
        
        private string careprovideridField;
        
        private string priceField;
        
        private System.DateTime startdateField;
        
        private System.DateTime enddateField;
        
        private string[] diagnosisField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("contract-id", DataType = "positiveInteger")]
        public string contractid {
            get {
                return this.contractidField;
            }
            set {
                this.contractidField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("care-provider-id", DataType = "positiveInteger")]
        public string careproviderid {
            get {
                return this.careprovideridField;
            }
            set {
                this.careprovideridField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType = "nonNegativeInteger")]
        public string price {
            get {
                return this.priceField;
            }
            set {
                this.priceField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("start-date", DataType = "date")]
        public System.DateTime startdate {
            get {
                return this.startdateField;
            }
            set {
                this.startdateField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("end-date", DataType = "date")]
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

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://fk.se/SHS/xsd/tanden")]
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
        [System.Xml.Serialization.XmlElementAttribute("start-date", DataType = "date")]
        public System.DateTime startdate {
            get {
                return this.startdateField;
            }
            set {
                this.startdateField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("end-date", DataType = "date")]
        public System.DateTime enddate {
            get {
                return this.enddateField;
            }
            set {
                this.enddateField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("last-treatment-date", DataType = "date")]
        public System.DateTime lasttreatmentdate {
            get {
                return this.lasttreatmentdateField;
            }
            set {
                this.lasttreatmentdateField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://fk.se/SHS/xsd/tanden")]
    public class ATBType {
        
        private string amountField;
        
        private System.DateTime startdateField;
        
        private System.DateTime enddateField;
        
        private bool usedField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType = "nonNegativeInteger")]
        public string amount {
            get {
                return this.amountField;
            }
            set {
                this.amountField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("start-date", DataType = "date")]
        public System.DateTime startdate {
            get {
                return this.startdateField;
            }
            set {
                this.startdateField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("end-date", DataType = "date")]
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

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://fk.se/SHS/xsd/tanden")]
    public class StatisticalVisitTreatmentType {
        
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
        [System.Xml.Serialization.XmlAttributeAttribute("item-id", DataType = "positiveInteger")]
        public string itemid {
            get {
                return this.itemidField;
            }
            set {
                this.itemidField = value;
            }
        }
    }

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://fk.se/SHS/xsd/tanden")]
    public class SubscriptionDefinition2Type {
        
        private System.DateTime startdateField;
        
        private System.DateTime enddateField;
        
        private string priceField;
        
        private string[] diagnosisField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("start-date", DataType = "date")]
        public System.DateTime startdate {
            get {
                return this.startdateField;
            }
            set {
                this.startdateField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("end-date", DataType = "date")]
        public System.DateTime enddate {
            get {
                return this.enddateField;
            }
            set {
                this.enddateField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute(DataType = "nonNegativeInteger")]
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

    /// <remarks/>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace = "http://fk.se/SHS/xsd/tanden")]
    public class ATBUsageType {
        
        private string atbusagecountField;
        
        private string teethcountField;
        
        private string untreatedteethcountField;
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("atb-usage-count", DataType = "positiveInteger")]
        public string atbusagecount {
            get {
                return this.atbusagecountField;
            }
            set {
                this.atbusagecountField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("teeth-count", DataType = "nonNegativeInteger")]
        public string teethcount {
            get {
                return this.teethcountField;
            }
            set {
                this.teethcountField = value;
            }
        }
        
        /// <remarks/>
        [System.Xml.Serialization.XmlElementAttribute("untreated-teeth-count", DataType = "nonNegativeInteger")]
        public string untreatedteethcount {
            get {
                return this.untreatedteethcountField;
            }
            set {
                this.untreatedteethcountField = value;
            }
        }
    }
}
