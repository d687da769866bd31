namespace OPUS.DataAccess.Dental.TandenV4 {
    using System.Xml.Serialization;
    
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class SubscriptionDentalCareNotificationResponse3Type : AsyncResponseContentType {
        
        private string contractidField;
        
        private string totalreimbursementamountField;
        
        private string rfridField;
        
        private RfrStatus rfrstatusField;
        
        private bool rfrstatusFieldSpecified;
        
        private CommentaryType[] commentaryField;
        
        [System.Xml.Serialization.XmlElementAttribute("contract-id", DataType="positiveInteger")]
        public string contractid {
            get {
                return this.contractidField;
            }
            set {
                this.contractidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("total-reimbursement-amount", DataType="nonNegativeInteger")]
        public string totalreimbursementamount {
            get {
                return this.totalreimbursementamountField;
            }
            set {
                this.totalreimbursementamountField = value;
            }
        }

        [System.Xml.Serialization.XmlElementAttribute("rfr-id", DataType="positiveInteger")]
        public string rfrid {
            get {
                return this.rfridField;
            }
            set {
                this.rfridField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("rfr-status")]
        public RfrStatus rfrstatus {
            get {
                return this.rfrstatusField;
            }
            set {
                this.rfrstatusField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool rfrstatusSpecified {
            get {
                return this.rfrstatusFieldSpecified;
            }
            set {
                this.rfrstatusFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("commentary")]
        public CommentaryType[] commentary {
            get {
                return this.commentaryField;
            }
            set {
                this.commentaryField = value;
            }
        }

        public static explicit operator TandenV5.SubscriptionDentalCareNotificationResponse4Type(SubscriptionDentalCareNotificationResponse3Type msg)
        {
            var t = new TandenV5.SubscriptionDentalCareNotificationResponse4Type
            {
                requestid = msg.requestid,
                contractid = msg.contractid,
                totalreimbursementamount = msg.totalreimbursementamount,
                rfrid = msg.rfrid,
                rfrstatus = (TandenV5.RfrStatus)msg.rfrstatus,
                rfrstatusSpecified = msg.rfrstatusSpecified,
            };

            if (msg.commentary != null)
            {
                t.commentary = new TandenV5.CommentaryType[msg.commentary.Length];
                for (var i = 0; i < msg.commentary.Length; i++)
                {
                    t.commentary[i] = new TandenV5.CommentaryType
                    {
                        code = msg.commentary[i].code,
                        commentary = msg.commentary[i].commentary,
                        id = msg.commentary[i].id,
                    };
                }
            }

            return t;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class SendAttachmentResponse2Type : AsyncResponseContentType {

        public static explicit operator TandenV5.SendAttachmentResponse2Type(SendAttachmentResponse2Type msg)
        {
            var t = new TandenV5.SendAttachmentResponse2Type
            {
                requestid = msg.requestid,
            };

            return t;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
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
        
        [System.Xml.Serialization.XmlElementAttribute("pa-stb-id", DataType="positiveInteger")]
        public string pastbid {
            get {
                return this.pastbidField;
            }
            set {
                this.pastbidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("pa-stb-status")]
        public PASTBStatusType pastbstatus {
            get {
                return this.pastbstatusField;
            }
            set {
                this.pastbstatusField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("valid-from", DataType="date")]
        public System.DateTime validfrom {
            get {
                return this.validfromField;
            }
            set {
                this.validfromField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool validfromSpecified {
            get {
                return this.validfromFieldSpecified;
            }
            set {
                this.validfromFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("valid-to", DataType="date")]
        public System.DateTime validto {
            get {
                return this.validtoField;
            }
            set {
                this.validtoField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool validtoSpecified {
            get {
                return this.validtoFieldSpecified;
            }
            set {
                this.validtoFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("commentary")]
        public CommentaryType[] commentary {
            get {
                return this.commentaryField;
            }
            set {
                this.commentaryField = value;
            }
        }

        public static explicit operator TandenV5.PreAssessmentSTBResponse3Type(PreAssessmentSTBResponse3Type msg)
        {
            var t = new TandenV5.PreAssessmentSTBResponse3Type
            {
                requestid = msg.requestid,
                pastbid = msg.pastbid,
                pastbstatus = (TandenV5.PASTBStatusType)msg.pastbstatus,
                validfrom = msg.validfrom,
                validfromSpecified = msg.validfromSpecified,
                validto = msg.validto,
                validtoSpecified = msg.validtoSpecified,
            };

            if (msg.commentary != null)
            {
                t.commentary = new TandenV5.CommentaryType[msg.commentary.Length];
                for (var i = 0; i < msg.commentary.Length; i++)
                {
                    t.commentary[i] = new TandenV5.CommentaryType
                    {
                        code = msg.commentary[i].code,
                        commentary = msg.commentary[i].commentary,
                        id = msg.commentary[i].id,
                    };
                }
            }

            return t;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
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
        
        [System.Xml.Serialization.XmlElementAttribute("claim-id", DataType="positiveInteger")]
        public string claimid {
            get {
                return this.claimidField;
            }
            set {
                this.claimidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("claim-status")]
        public ClaimStatusType claimstatus {
            get {
                return this.claimstatusField;
            }
            set {
                this.claimstatusField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("item-result")]
        public PAClaimItemResultType[] itemresult {
            get {
                return this.itemresultField;
            }
            set {
                this.itemresultField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("obsolete-claim-id", DataType="positiveInteger")]
        public string obsoleteclaimid {
            get {
                return this.obsoleteclaimidField;
            }
            set {
                this.obsoleteclaimidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("commentary")]
        public CommentaryType[] commentary {
            get {
                return this.commentaryField;
            }
            set {
                this.commentaryField = value;
            }
        }

        public static explicit operator TandenV5.PreAssessmentClaimResponse4Type(PreAssessmentClaimResponse4Type msg)
        {
            var t = new TandenV5.PreAssessmentClaimResponse4Type
            {
                requestid = msg.requestid,
                claimid = msg.claimid,
                claimstatus = (TandenV5.ClaimStatusType)msg.claimstatus,
                obsoleteclaimid = msg.obsoleteclaimid,
            };

            t.itemresult = new TandenV5.PAClaimItemResultType[msg.itemresult.Length];
            for (var i = 0; i < msg.itemresult.Length; i++)
            {
                t.itemresult[i] = new TandenV5.PAClaimItemResultType
                {
                    status = (TandenV5.PAClaimItemStatusType)msg.itemresult[i].status,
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
                t.commentary = new TandenV5.CommentaryType[msg.commentary.Length];
                for (var i = 0; i < msg.commentary.Length; i++)
                {
                    t.commentary[i] = new TandenV5.CommentaryType
                    {
                        code = msg.commentary[i].code,
                        commentary = msg.commentary[i].commentary,
                        id = msg.commentary[i].id,
                    };
                }
            }

            return t;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class PreAssessmentClaimResponse3Type : AsyncResponseContentType {
        
        private string claimidField;
        
        private ClaimStatusType claimstatusField;
        
        private PAClaimItemResultType[] itemresultField;
        
        private string obsoleteclaimidField;
        
        private CommentaryType[] commentaryField;
        
        [System.Xml.Serialization.XmlElementAttribute("claim-id", DataType="positiveInteger")]
        public string claimid {
            get {
                return this.claimidField;
            }
            set {
                this.claimidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("claim-status")]
        public ClaimStatusType claimstatus {
            get {
                return this.claimstatusField;
            }
            set {
                this.claimstatusField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("item-result")]
        public PAClaimItemResultType[] itemresult {
            get {
                return this.itemresultField;
            }
            set {
                this.itemresultField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("obsolete-claim-id", DataType="positiveInteger")]
        public string obsoleteclaimid {
            get {
                return this.obsoleteclaimidField;
            }
            set {
                this.obsoleteclaimidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("commentary")]
        public CommentaryType[] commentary {
            get {
                return this.commentaryField;
            }
            set {
                this.commentaryField = value;
            }
        }

        public static explicit operator TandenV5.PreAssessmentClaimResponse3Type(PreAssessmentClaimResponse3Type msg)
        {
            var t = new TandenV5.PreAssessmentClaimResponse3Type
            {
                requestid = msg.requestid,
                claimid = msg.claimid,
                claimstatus = (TandenV5.ClaimStatusType)msg.claimstatus,
                obsoleteclaimid = msg.obsoleteclaimid,
            };

            t.itemresult = new TandenV5.PAClaimItemResultType[msg.itemresult.Length];
            for (var i = 0; i < msg.itemresult.Length; i++)
            {
                t.itemresult[i] = new TandenV5.PAClaimItemResultType
                {
                    status = (TandenV5.PAClaimItemStatusType)msg.itemresult[i].status,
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
                t.commentary = new TandenV5.CommentaryType[msg.commentary.Length];
                for (var i = 0; i < msg.commentary.Length; i++)
                {
                    t.commentary[i] = new TandenV5.CommentaryType
                    {
                        code = msg.commentary[i].code,
                        commentary = msg.commentary[i].commentary,
                        id = msg.commentary[i].id,
                    };
                }
            }

            return t;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class SubmitClaimResponse4Type : AsyncResponseContentType {
        
        private string claimidField;
        
        private ClaimStatusType claimstatusField;
        
        private decimal claimamountField;
        
        private bool claimamountFieldSpecified;
        
        private ClaimItemResultType[] itemresultField;
        
        private CommentaryType[] commentaryField;
        
        [System.Xml.Serialization.XmlElementAttribute("claim-id", DataType="positiveInteger")]
        public string claimid {
            get {
                return this.claimidField;
            }
            set {
                this.claimidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("claim-status")]
        public ClaimStatusType claimstatus {
            get {
                return this.claimstatusField;
            }
            set {
                this.claimstatusField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("claim-amount")]
        public decimal claimamount {
            get {
                return this.claimamountField;
            }
            set {
                this.claimamountField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool claimamountSpecified {
            get {
                return this.claimamountFieldSpecified;
            }
            set {
                this.claimamountFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("item-result")]
        public ClaimItemResultType[] itemresult {
            get {
                return this.itemresultField;
            }
            set {
                this.itemresultField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("commentary")]
        public CommentaryType[] commentary {
            get {
                return this.commentaryField;
            }
            set {
                this.commentaryField = value;
            }
        }

        public static explicit operator TandenV5.SubmitClaimResponse4Type(SubmitClaimResponse4Type msg)
        {
            var t = new TandenV5.SubmitClaimResponse4Type
            {
                requestid = msg.requestid,
                claimid = msg.claimid,
                claimstatus = (TandenV5.ClaimStatusType)msg.claimstatus,
                claimamount = msg.claimamount,
                claimamountSpecified = msg.claimamountFieldSpecified,
            };

            t.itemresult = new TandenV5.ClaimItemResultType[msg.itemresult.Length];
            for (var i = 0; i < msg.itemresult.Length; i++)
            {
                t.itemresult[i] = new TandenV5.ClaimItemResultType
                {
                    itemid = msg.itemresult[i].itemid,
                    reimbursementcomment = msg.itemresult[i].reimbursementcomment,
                    status = (TandenV5.ClaimItemStatusType)msg.itemresult[i].status,
                };
            }

            if (msg.commentary != null)
            {
                t.commentary = new TandenV5.CommentaryType[msg.commentary.Length];
                for (var i = 0; i < msg.commentary.Length; i++)
                {
                    t.commentary[i] = new TandenV5.CommentaryType
                    {
                        code = msg.commentary[i].code,
                        commentary = msg.commentary[i].commentary,
                        id = msg.commentary[i].id,
                    };
                }
            }

            return t;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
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
        
        [System.Xml.Serialization.XmlElementAttribute("claim-id", DataType="positiveInteger")]
        public string claimid {
            get {
                return this.claimidField;
            }
            set {
                this.claimidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("claim-status")]
        public ClaimStatusType claimstatus {
            get {
                return this.claimstatusField;
            }
            set {
                this.claimstatusField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("claim-amount")]
        public decimal claimamount {
            get {
                return this.claimamountField;
            }
            set {
                this.claimamountField = value;
            }
        }
        
        [System.Xml.Serialization.XmlIgnoreAttribute()]
        public bool claimamountSpecified {
            get {
                return this.claimamountFieldSpecified;
            }
            set {
                this.claimamountFieldSpecified = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("item-result")]
        public ClaimItemResultType[] itemresult {
            get {
                return this.itemresultField;
            }
            set {
                this.itemresultField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("commentary")]
        public CommentaryType[] commentary {
            get {
                return this.commentaryField;
            }
            set {
                this.commentaryField = value;
            }
        }

        public static explicit operator TandenV5.SubmitClaimResponse3Type(SubmitClaimResponse3Type msg)
        {
            var t = new TandenV5.SubmitClaimResponse3Type
            {
                requestid = msg.requestid,
                claimid = msg.claimid,
                claimstatus = (TandenV5.ClaimStatusType)msg.claimstatus,
                claimamount = msg.claimamount,
                claimamountSpecified = msg.claimamountFieldSpecified,
            };

            t.itemresult = new TandenV5.ClaimItemResultType[msg.itemresult.Length];
            for (var i = 0; i < msg.itemresult.Length; i++)
            {
                t.itemresult[i] = new TandenV5.ClaimItemResultType
                {
                    itemid = msg.itemresult[i].itemid,
                    reimbursementcomment = msg.itemresult[i].reimbursementcomment,
                    status = (TandenV5.ClaimItemStatusType)msg.itemresult[i].status,
                };
            }

            if (msg.commentary != null)
            {
                t.commentary = new TandenV5.CommentaryType[msg.commentary.Length];
                for (var i = 0; i < msg.commentary.Length; i++)
                {
                    t.commentary[i] = new TandenV5.CommentaryType
                    {
                        code = msg.commentary[i].code,
                        commentary = msg.commentary[i].commentary,
                        id = msg.commentary[i].id,
                    };
                }
            }

            return t;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class ClaimResponseType : AsyncResponseContentType {
        
        private string claimidField;
        
        private string claimamountField;
        
        private ReimbursementType[] failedreimbursementField;
        
        [System.Xml.Serialization.XmlElementAttribute("claim-id", DataType="positiveInteger")]
        public string claimid {
            get {
                return this.claimidField;
            }
            set {
                this.claimidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("claim-amount", DataType="nonNegativeInteger")]
        public string claimamount {
            get {
                return this.claimamountField;
            }
            set {
                this.claimamountField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("failed-reimbursement")]
        public ReimbursementType[] failedreimbursement {
            get {
                return this.failedreimbursementField;
            }
            set {
                this.failedreimbursementField = value;
            }
        }

        public static explicit operator TandenV5.ClaimResponseType(ClaimResponseType msg)
        {
            var t = new TandenV5.ClaimResponseType
            {
                claimamount = msg.claimamount,
                claimid = msg.claimid,
                requestid = msg.requestid,
            };

            if (msg.failedreimbursement != null)
            {
                t.failedreimbursement = new TandenV5.ReimbursementType[msg.failedreimbursement.Length];
                for (var i = 0; i < msg.failedreimbursement.Length; i++)
                {
                    t.failedreimbursement[i] = new TandenV5.ReimbursementType
                    {
                        itemid = msg.failedreimbursement[i].itemid,
                        reimbursementcomment = msg.failedreimbursement[i].reimbursementcomment,
                    };
                }
            }

            return t;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class TestRoundTripResponseType : AsyncResponseContentType {
        public static explicit operator TandenV5.TestRoundTripResponseType(TestRoundTripResponseType msg)
        {
            var t = new TandenV5.TestRoundTripResponseType
            {
                requestid = msg.requestid,
            };

            return t;
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class QueueEmptyResponseType : AsyncResponseContentType {
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class ValidateClaimItemResultType {
        
        private ValidateClaimItemStatusType statusField;
        
        private string reimbursementcommentField;
        
        private string itemidField;
        
        public ValidateClaimItemStatusType status {
            get {
                return this.statusField;
            }
            set {
                this.statusField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("reimbursement-comment")]
        public string reimbursementcomment {
            get {
                return this.reimbursementcommentField;
            }
            set {
                this.reimbursementcommentField = value;
            }
        }
        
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class SubscriptionShow2Type {
        
        private string contractidField;
        
        private string careprovideridField;
        
        private string priceField;
        
        private System.DateTime startdateField;
        
        private System.DateTime enddateField;
        
        private string[] diagnosisField;

        [System.Xml.Serialization.XmlElementAttribute("contract-id", DataType="positiveInteger")]
        public string contractid {
            get {
                return this.contractidField;
            }
            set {
                this.contractidField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("care-provider-id", DataType="positiveInteger")]
        public string careproviderid {
            get {
                return this.careprovideridField;
            }
            set {
                this.careprovideridField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="nonNegativeInteger")]
        public string price {
            get {
                return this.priceField;
            }
            set {
                this.priceField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("start-date", DataType="date")]
        public System.DateTime startdate {
            get {
                return this.startdateField;
            }
            set {
                this.startdateField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("end-date", DataType="date")]
        public System.DateTime enddate {
            get {
                return this.enddateField;
            }
            set {
                this.enddateField = value;
            }
        }
        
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class HighCostDetails2Type {
        
        private decimal amountField;
        
        private System.DateTime startdateField;
        
        private System.DateTime enddateField;
        
        private System.DateTime lasttreatmentdateField;
        
        public decimal amount {
            get {
                return this.amountField;
            }
            set {
                this.amountField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("start-date", DataType="date")]
        public System.DateTime startdate {
            get {
                return this.startdateField;
            }
            set {
                this.startdateField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("end-date", DataType="date")]
        public System.DateTime enddate {
            get {
                return this.enddateField;
            }
            set {
                this.enddateField = value;
            }
        }
        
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
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class ATBType {
        
        private string amountField;
        
        private System.DateTime startdateField;
        
        private System.DateTime enddateField;
        
        private bool usedField;
        
        [System.Xml.Serialization.XmlElementAttribute(DataType="nonNegativeInteger")]
        public string amount {
            get {
                return this.amountField;
            }
            set {
                this.amountField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("start-date", DataType="date")]
        public System.DateTime startdate {
            get {
                return this.startdateField;
            }
            set {
                this.startdateField = value;
            }
        }
        
        [System.Xml.Serialization.XmlElementAttribute("end-date", DataType="date")]
        public System.DateTime enddate {
            get {
                return this.enddateField;
            }
            set {
                this.enddateField = value;
            }
        }
        
        public bool used {
            get {
                return this.usedField;
            }
            set {
                this.usedField = value;
            }
        }
    }
    
    [System.CodeDom.Compiler.GeneratedCodeAttribute("wsdl", "4.0.30319.17929")]
    [System.SerializableAttribute()]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Xml.Serialization.XmlTypeAttribute(Namespace="http://fk.se/SHS/xsd/tanden")]
    public class StatisticalVisitTreatmentType {
        
        private string diagnosisField;
        
        private string treatmentField;
        
        private string toothField;
        
        private string positionField;
        
        private string itemidField;
        
        public string diagnosis {
            get {
                return this.diagnosisField;
            }
            set {
                this.diagnosisField = value;
            }
        }
        
        public string treatment {
            get {
                return this.treatmentField;
            }
            set {
                this.treatmentField = value;
            }
        }
        
        public string tooth {
            get {
                return this.toothField;
            }
            set {
                this.toothField = value;
            }
        }
        
        public string position {
            get {
                return this.positionField;
            }
            set {
                this.positionField = value;
            }
        }
        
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
